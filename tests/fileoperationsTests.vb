''' <summary>
''' The tests round-trip values through files in the program folder: the access keys, language.cfg,
''' and the settings that hold the grid column widths. Each test clears the matching Form1 fields
''' before reading, so the values seen come from the file.
''' </summary>
Public Class fileoperationsTests
    <Fact>
    Public Sub AccessKeysNeedBothKeys()
        fileoperations.writekey("company", "import")
        MainForm.rtikey = "" : MainForm.rti_import_key = ""
        ' With both keys written, readkey returns True and fills both fields. An empty import key
        ' makes it return False.
        Assert.True(fileoperations.readkey())
        Assert.Equal("company", MainForm.rtikey)
        Assert.Equal("import", MainForm.rti_import_key)

        fileoperations.writekey("company", "")
        MainForm.rtikey = "" : MainForm.rti_import_key = ""
        Assert.False(fileoperations.readkey())
    End Sub

    <Fact>
    Public Sub LanguageIsKeptAndGermanForMissingOrEmptyFile()
        fileoperations.SetLanguage("ENG")
        Assert.Equal("ENG", fileoperations.GetLanguage())

        ' A missing file gives DE and is written anew as "language=DE"; an empty file also gives
        ' DE.
        File.Delete(ProgramFile("language.cfg"))
        Assert.Equal("DE", fileoperations.GetLanguage())
        Assert.Equal("language=DE", File.ReadAllText(ProgramFile("language.cfg")).Trim())

        File.WriteAllText(ProgramFile("language.cfg"), "")
        Assert.Equal("DE", fileoperations.GetLanguage())
    End Sub

    <Fact>
    Public Sub ColumnWidthsAreSavedAndReadBack()
        For i As Integer = 0 To Form1.highfieldingrid
            MainForm.gridcols(i) = 50 + i
        Next
        fileoperations.writesettings()
        ' After clearing, the widths 50 to 50+highfieldingrid can only come back from the file.
        Array.Clear(MainForm.gridcols, 0, MainForm.gridcols.Length)

        fileoperations.readsettings()
        For i As Integer = 0 To Form1.highfieldingrid
            Assert.Equal(50 + i, MainForm.gridcols(i))
        Next
    End Sub
End Class
