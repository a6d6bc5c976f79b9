''' <summary>
''' Drives the program's dialogs through their handlers and checks what they leave behind. It covers
''' the project file and window title after newDBDialog, and the overwrite question with both
''' answers. It covers the project list and the choice in openDialog, the 32-character rule for both
''' keys in keyDialog with key.cfg and MainForm's key, and the About window. All tests share
''' MainForm and the files in the program folder, so each first removes or makes the files it relies
''' on.
''' </summary>
Public Class DialogTests
    <Fact>
    Public Sub NewProjectIsMadeAndOpened()
        Dim file As String = ProgramFile("Neu.yfg")
        ' Deleted first, so the dialog makes the file instead of asking about an existing one.
        IO.File.Delete(file)
        Dim dialog As newDBDialog = ProgramForms.newDBDialog
        dialog.TextBox1.Text = "Neu"
        Handle(dialog, "OK_Button_Click")

        Assert.True(IO.File.Exists(file))
        Assert.Equal(file, MainForm.loadedDBs)
        Assert.Equal(Form1.programName & " - " & file, MainForm.Text)
        ' checktable and checkDB made table daten with all its columns: a record reads back whole.
        Dim id As Integer = Store("Alpha")
        Assert.Equal("Alpha", localDB.readrowDB(id).firma)
    End Sub

    <Fact>
    Public Sub NewProjectAsksBeforeOverwriting()
        Dim file As String = NewProject("Alt")
        Store("Alpha")

        Dim dialog As newDBDialog = ProgramForms.newDBDialog
        dialog.TextBox1.Text = "Alt"
        Using answers As New Answers(DialogResult.No)
            Handle(dialog, "OK_Button_Click")
            Assert.Equal(1, answers.Shown.Count)
        End Using
        ' No leaves the old file in place and no project loaded.
        Assert.Equal("", MainForm.loadedDBs)
        Assert.True(IO.File.Exists(file))

        dialog = ProgramForms.newDBDialog
        dialog.TextBox1.Text = "Alt"
        Using New Answers(DialogResult.Yes)
            Handle(dialog, "OK_Button_Click")
        End Using
        Assert.Equal(file, MainForm.loadedDBs)
        ' After Yes the file is made anew: the record stored as id 1 before is gone, so reading id
        ' 1 gives the error result.
        Assert.Equal(Form1.resultcode.error, CType(localDB.readrowDB(1).result, Form1.resultcode))
    End Sub

    <Fact>
    Public Sub OpenProjectListsProjectsAndOpensTheChosenOne()
        Dim file As String = NewProject("Offen")
        MainForm.loadedDB("")
        Dim dialog As openDialog = ProgramForms.openDialog
        Handle(dialog, "openDialog_Load")
        Assert.Contains("Offen.yfg", dialog.cmbprojekte.Items.Cast(Of String)())

        ' OK with no project chosen keeps the dialog open and loads nothing.
        Handle(dialog, "OK_Button_Click")
        Assert.Equal(DialogResult.None, dialog.DialogResult)
        Assert.Equal("", MainForm.loadedDBs)

        dialog.cmbprojekte.Text = "Offen.yfg"
        Handle(dialog, "OK_Button_Click")
        Assert.Equal(file, MainForm.loadedDBs)

        ' Cancel on a fresh dialog leaves no project loaded, although one was open before.
        Handle(ProgramForms.openDialog, "Cancel_Button_Click")
        Assert.Equal("", MainForm.loadedDBs)
    End Sub

    <Fact>
    Public Sub AccessKeysNeedBothWith32Characters()
        IO.File.Delete(ProgramFile("key.cfg"))
        Dim dialog As keyDialog = ProgramForms.keyDialog
        dialog.TB_rti_company.Text = New String("c"c, 32)
        dialog.TB_rti_import.Text = ""
        ' One OK answer for each refused entry: first an empty import key, then one of 31
        ' characters.
        Using answers As New Answers(DialogResult.OK, DialogResult.OK)
            Handle(dialog, "OK_Button_Click")
            dialog.TB_rti_import.Text = New String("i"c, 31)
            Handle(dialog, "OK_Button_Click")
            Assert.Equal({MainForm.tr.GetTrans(146), MainForm.tr.GetTrans(148)}, answers.Shown)
        End Using
        Assert.False(IO.File.Exists(ProgramFile("key.cfg")))

        ' With both keys at 32 characters no message is expected, key.cfg gets one line for each,
        ' and the import key reaches MainForm.
        dialog.TB_rti_import.Text = New String("i"c, 32)
        Handle(dialog, "OK_Button_Click")
        Assert.Equal({"key_company=" & New String("c"c, 32), "key_import=" & New String("i"c, 32)}, IO.File.ReadAllLines(ProgramFile("key.cfg")))
        Assert.Equal(New String("i"c, 32), MainForm.rti_import_key)
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndAnyKeyClosesIt()
        Dim about As About = ProgramForms.About
        about.Show()
        Assert.Equal(MainForm.version, about.LB_Version.Text)
        Handle(about, "About_KeyUp", New KeyEventArgs(Keys.A))
        Assert.True(about.IsDisposed)
    End Sub
End Class
