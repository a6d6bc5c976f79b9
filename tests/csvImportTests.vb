''' <summary>
''' The tests drive the csvImport dialog through its own handlers, each on a new project, and then
''' read the stored records back through localDB. Prepare writes the CSV into the program folder and
''' sets the file, the separator and the column mapping. Import then presses start while an Answers
''' object replies to each message box in turn and keeps their texts. The shared Csv holds a header,
''' three firms and a repeat of the first row, so the handling of duplicates shows in the counts.
''' Gamma's street is empty because two separators stand together.
''' </summary>
Public Class csvImportTests
    Private Const Csv As String =
        """Firma"";""Strasse"";""Nr"";""PLZ"";""Ort"";""Land""" & vbCrLf &
        """Alpha GmbH"";""Hauptstr."";""5"";""10115"";""Berlin"";""DE""" & vbCrLf &
        """Beta AG"";""Marktplatz"";""1"";""80331"";""München"";""DEU""" & vbCrLf &
        """Gamma KG"";;""7"";""50667"";""Köln"";""D""" & vbCrLf &
        """Alpha GmbH"";""Hauptstr."";""5"";""10115"";""Berlin"";""DE""" & vbCrLf

    ''' <summary>
    ''' Opens the file in the import dialog with ";" as separator, checks it and maps the columns
    ''' by their names, as a user would.
    ''' </summary>
    Private Function Prepare(ByVal content As String) As csvImport
        Dim file As String = ProgramFile("import.csv")
        IO.File.WriteAllText(file, content)
        Dim dialog As csvImport = ProgramForms.csvImport
        ' The load handler runs first, as when the dialog opens. The check handler runs after the
        ' file and separator are set; the header names looked up below are then in the combo
        ' boxes' items.
        Handle(dialog, "csvImport_Load")
        dialog.filebox.Text = file
        dialog.cmb_trenner.SelectedItem = ";"
        Handle(dialog, "btn_importcheck_Click")
        Dim mapping As New Dictionary(Of ComboBox, String) From {
            {dialog.cmb_in_firma1, "Firma"}, {dialog.cmb_in_strasse, "Strasse"}, {dialog.cmb_in_hausnummer, "Nr"},
            {dialog.cmb_in_plz, "PLZ"}, {dialog.cmb_in_ort, "Ort"}, {dialog.cmb_in_land, "Land"}}
        For Each field In mapping
            ' IndexOf gives -1 for a name that is not in the list, which leaves that box with no
            ' selection.
            field.Key.SelectedIndex = field.Key.Items.IndexOf(field.Value)
        Next
        Return dialog
    End Function

    Private Function Import(ByVal dialog As csvImport, ByVal ParamArray answers As Object()) As List(Of String)
        ' The Using disposes the timer once the start handler returns, so later dialogs in the
        ' test get no answer from this queue; the Shown list can still be read afterwards.
        Using shown As New Answers(answers)
            Handle(dialog, "btn_importstart_Click")
            Return shown.Shown
        End Using
    End Function

    <Fact>
    Public Sub ImportStoresRecordsAndAsksAboutADuplicate()
        NewProject("Import")
        ' No goes to the duplicate question, whose text starts with translation 157, and OK closes
        ' the closing message. The repeated Alpha row is not stored, which leaves three records.
        Dim shown As List(Of String) = Import(Prepare(Csv), DialogResult.No, DialogResult.OK)

        Assert.StartsWith(MainForm.tr.GetTrans(157), shown(0))
        ' The closing message puts the number of stored records between texts 106 and 107, here 3.
        Assert.Equal(MainForm.tr.GetTrans(106) & "3" & MainForm.tr.GetTrans(107), shown(1))
        localDB.readDB()
        Assert.Equal({"Alpha GmbH", "Beta AG", "Gamma KG"}, GridNames())
        ' Record ids follow the file order from 1, so id 2 is Beta and id 3 is Gamma.
        Dim beta As Form1.g_address = localDB.readrowDB(2)
        Assert.Equal({"Marktplatz", "1", "80331", "München", "DEU"}, {beta.strasse, beta.hausnummer, beta.plz, beta.ort, beta.land})
        ' Gamma's empty street stays empty rather than taking the value of the next column.
        Assert.Equal("", localDB.readrowDB(3).strasse)
    End Sub

    <Fact>
    Public Sub AShortLastRowWithoutLineEndIsImported()
        NewProject("Kurz")
        ' Only the header and the Alpha row are kept, then a Gamma row with three fields and no
        ' line end is added. Two records are stored, only one message box opens, and the missing
        ' PLZ and Land read back as empty.
        Dim shown As List(Of String) = Import(Prepare(Csv.Substring(0, Csv.IndexOf("""Beta")) & """Gamma KG"";;""7"""), DialogResult.OK)
        Assert.Equal({MainForm.tr.GetTrans(106) & "2" & MainForm.tr.GetTrans(107)}, shown)
        Dim gamma As Form1.g_address = localDB.readrowDB(2)
        Assert.Equal({"Gamma KG", "", "7", "", ""}, {gamma.firma, gamma.strasse, gamma.hausnummer, gamma.plz, gamma.land})
    End Sub

    <Fact>
    Public Sub DuplicatesAreAddedOrDiscardedAsChosen()
        ' Each case sets the duplicates box index, the first answer and the expected count.
        ' Indexes 0 (answered Yes) and 1 keep the repeated row, giving 4; index 2 drops it, giving
        ' 3.
        For Each choice In {New With {.Index = 0, .Answer = DialogResult.Yes, .Count = 4},
                            New With {.Index = 1, .Answer = DialogResult.OK, .Count = 4},
                            New With {.Index = 2, .Answer = DialogResult.OK, .Count = 3}}
            ' A new project for each case makes every count start from an empty table.
            NewProject("Dubletten")
            Dim dialog As csvImport = Prepare(Csv)
            dialog.cmb_duplicates.SelectedIndex = choice.Index
            Import(dialog, choice.Answer, DialogResult.OK)
            localDB.readDB()
            Assert.Equal(choice.Count, GridNames().Length)
        Next
    End Sub

    <Fact>
    Public Sub DefaultTextsFillEmptyFieldsOrEveryField()
        NewProject("Vorgaben")
        Dim dialog As csvImport = Prepare(Csv)
        dialog.cmb_duplicates.SelectedIndex = 2
        dialog.tb_def_strasse.Text = "unbekannt"
        ' The assertions show that the street default fills only Gamma's empty street and leaves
        ' Alpha's. The position text, for which no column is mapped, lands on all three records.
        dialog.chk_def_Strasse.Checked = True
        dialog.tb_def_posdesc.Text = "Zentrale"
        Import(dialog, DialogResult.OK)

        Assert.Equal("Hauptstr.", localDB.readrowDB(1).strasse)
        Assert.Equal("unbekannt", localDB.readrowDB(3).strasse)
        Assert.Equal({"Zentrale", "Zentrale", "Zentrale"}, {localDB.readrowDB(1).posdesc, localDB.readrowDB(2).posdesc, localDB.readrowDB(3).posdesc})
    End Sub

    <Fact>
    Public Sub DeleteBeforeImportReplacesTheRecords()
        NewProject("Ersetzen")
        ' The stored "Alt" record is removed by the delete option, so only the imported names
        ' remain.
        Store("Alt")
        Dim dialog As csvImport = Prepare(Csv)
        dialog.rb_delete.Checked = True
        dialog.cmb_duplicates.SelectedIndex = 2
        Import(dialog, DialogResult.OK)
        localDB.readDB()
        Assert.Equal({"Alpha GmbH", "Beta AG", "Gamma KG"}, GridNames())
    End Sub

    <Fact>
    Public Sub CriticalStringsAreRefusedOrEndTheImport()
        ' Beta's street is turned into "drop table". In the first run, No to the warning refuses
        ' that row and the import goes on, so 2 are stored. In the second run, Yes ends the import
        ' after Alpha.
        Dim bad As String = Csv.Replace("""Marktplatz""", """drop table""")
        NewProject("Kritisch")
        Dim dialog As csvImport = Prepare(bad)
        dialog.cmb_duplicates.SelectedIndex = 2
        Dim shown As List(Of String) = Import(dialog, DialogResult.No, DialogResult.OK)
        Assert.Contains("drop ", shown(0))
        Assert.Equal(MainForm.tr.GetTrans(106) & "2" & MainForm.tr.GetTrans(107), shown(1))
        localDB.readDB()
        Assert.Equal({"Alpha GmbH", "Gamma KG"}, GridNames())

        NewProject("Abbruch")
        dialog = Prepare(bad)
        Import(dialog, DialogResult.Yes, DialogResult.OK)
        localDB.readDB()
        Assert.Equal({"Alpha GmbH"}, GridNames())
    End Sub
End Class
