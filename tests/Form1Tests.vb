''' <summary>
''' Exercises the main window as a user would use it. It covers the start that reads settings, asks
''' for keys and reopens the last project, as well as closing a project, the filter list, the free
''' search, names typed into the grid, deletion, language, the debug file and column widths. Most
''' tests call handlers directly. The grid-editing tests instead send real mouse and key input with
''' xdotool, which is why ShowTable shows and focuses the window and Xdotool keeps a message loop
''' running until each command ends. All tests share MainForm and the files in the program folder.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' The free search in a field, given by its place in the field list, as a user runs it.
    ''' </summary>
    Private Shared Sub Search(ByVal field As Integer, ByVal text As String)
        ' Index -1 leaves no field chosen, which the search refuses with a message.
        MainForm.cmb_feldname.SelectedIndex = field
        MainForm.TextBox1.Text = text
        Handle(MainForm, "btn_OK_Click")
    End Sub

    ''' <summary>
    ''' Focus and keys given as a user gives them, with xdotool on this display, while the
    ''' program's message loop runs (DoEvents leaves out the grid's handling of Enter and Tab).
    ''' </summary>
    Private Shared Sub Xdotool(ByVal command As String)
        Dim run As Process = Process.Start("xdotool", command)
        ' Application.Run on this context pumps messages on the test thread, so the input xdotool
        ' sends is handled as in the running program. The timer, ticking every 300 ms on that
        ' loop, ends it at the first tick after xdotool has exited, so each call lasts at least
        ' one tick.
        Dim messageloop As New ApplicationContext()
        Dim ticker As New Timer() With {.Interval = 300}
        AddHandler ticker.Tick, Sub() If run.HasExited Then messageloop.ExitThread()
        ticker.Start()
        Application.Run(messageloop)
        ' Disposed so that this timer no longer ticks inside the loop of a later call.
        ticker.Dispose()
    End Sub

    ''' <summary>
    ''' A click on a cell of the grid, as a user clicks it.
    ''' </summary>
    Private Shared Sub ClickCell(ByVal column As Integer, ByVal row As Integer)
        ' With cutOverflow False the rectangle is the whole cell in grid coordinates. Its centre
        ' by integer halves (X 40 and width 150 give 40 + 75 = 115) is turned into screen
        ' coordinates, because xdotool moves the pointer on the screen.
        Dim cell As Drawing.Rectangle = MainForm.grid.GetCellDisplayRectangle(column, row, False)
        Dim point As Drawing.Point = MainForm.grid.PointToScreen(New Drawing.Point(cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2))
        ' --sync waits until the pointer has arrived before the click is sent.
        Xdotool("mousemove --sync " & point.X & " " & point.Y & " click 1")
    End Sub

    ''' <summary>
    ''' The window shown with its table as after the start (whose loading is left out).
    ''' </summary>
    Private Shared Sub ShowTable()
        localDB.readDB()
        MainForm.Show()
        ' Timer1 is stopped so that its tick, which asks for keys and reopens the last project as
        ' the start test shows, does not run in the middle of the typing.
        MainForm.Timer1.Enabled = False
        MainForm.frm_grpbox1.Visible = True
        ' Focus on the window, so that xdotool's keys go to it.
        Xdotool("windowfocus --sync " & MainForm.Handle.ToString)
    End Sub

    <Fact>
    Public Sub StartReadsSettingsAsksForKeysAndReopensTheLastProject()
        Dim file As String = NewProject("Start")
        IO.File.WriteAllText(ProgramFile("language.cfg"), "language=ENG")
        IO.File.WriteAllText(ProgramFile("grid.cfg"), "gridcols=41,151,152,71,101,153,42,51,61,154")
        ' Without key.cfg the start asks for the keys; that dialog is answered Cancel.
        IO.File.Delete(ProgramFile("key.cfg"))

        ' Cleared so that MainForm below is a new window, on which Form1_Load runs from the
        ' beginning.
        ProgramForms.Form1 = Nothing
        Using answers As New Answers(DialogResult.OK, DialogResult.Cancel)
            Handle(MainForm, "Form1_Load")
            Handle(MainForm, "Timer1_Tick")
            ' In order: the message with text 52, answered OK, then keyDialog, cancelled.
            Assert.Equal({MainForm.tr.GetTrans(52), "keyDialog"}, answers.Shown)
        End Using
        Assert.Equal("ENG", MainForm.language)
        Assert.Equal("reload table", MainForm.btn_ReloadTable.Text)
        ' The list in grid.cfg counts from 0, so index 1 is its second value, 151.
        Assert.Equal(151, MainForm.gridcols(1))
        Assert.Equal(file, MainForm.loadedDBs)
        Assert.True(MainForm.btn_DeleteDisplayed.Enabled)
    End Sub

    <Fact>
    Public Sub CloseProjectForgetsIt()
        NewProject("Schliessen")
        Handle(MainForm, "ProjektSchließenToolStripMenuItem_Click")
        Assert.Equal(Form1.programName, MainForm.Text)
        Assert.False(MainForm.btn_GeocodeDisplayed.Enabled)
        ' After closing, db.cfg names no project.
        Assert.Equal("db=", IO.File.ReadAllText(ProgramFile("db.cfg")).Trim())
    End Sub

    <Fact>
    Public Sub FilterEntriesSelectByGeocodingAndTransmission()
        NewProject("Filter")
        ' One record for each state: exact, near, several places, not found, never queried and
        ' transmitted. The transmitted one is also geocoded exact.
        localDB.store_geodata(Store("Exakt"), "52,5", "13,4", "1", "2", 1, Form1.isgeocoded.queried_exact)
        localDB.store_geodata(Store("Nah"), "52,5", "13,4", "1", "2", 1, Form1.isgeocoded.queried_unexact)
        localDB.store_geodata_multiple(Store("Mehrere"), "4~a~b~")
        localDB.store_geodata(Store("Fehler"), "0", "0", "0", "0", 0, Form1.isgeocoded.queried_notfound)
        Store("Offen")
        Dim online As Integer = Store("Online")
        localDB.store_geodata(online, "52,5", "13,4", "1", "2", 1, Form1.isgeocoded.queried_exact)
        localDB.store_import(online)
        Handle(MainForm, "DeutschToolStripMenuItem_Click")

        ' Entry 0 is not checked. The transmitted record, though geocoded exact, shows only under
        ' entries 1, 6 and 8. Entries 4 and 5 differ only in the record never queried.
        Dim expected As String()() = {
            Nothing,
            New String() {"Exakt", "Fehler", "Mehrere", "Nah", "Offen", "Online"},
            New String() {"Exakt", "Nah"},
            New String() {"Mehrere"},
            New String() {"Fehler", "Offen"},
            New String() {"Fehler"},
            New String() {"Online"},
            New String() {"Exakt", "Fehler", "Mehrere", "Nah", "Offen"},
            New String() {"Exakt", "Fehler", "Mehrere", "Nah", "Offen", "Online"}}
        For entry As Integer = 1 To 8
            MainForm.cmb_filter.SelectedIndex = entry
            Assert.Equal(expected(entry), GridNames())
        Next
    End Sub

    <Fact>
    Public Sub FreeSearchFindsTextOrEmptyFieldsAndRefusesAMissingField()
        NewProject("Suche")
        ' Alpha is stored with an empty street, which the search in field 4 below finds by an
        ' empty text.
        Store("Alpha", strasse:="")
        Store("Beta")
        Handle(MainForm, "DeutschToolStripMenuItem_Click")
        MainForm.cmb_filter.SelectedIndex = 8

        ' Field 0 with "et" finds Beta only, as Alpha does not contain it.
        Search(0, "et")
        Assert.Equal({"Beta"}, GridNames())
        Search(4, "")
        Assert.Equal({"Alpha"}, GridNames())
        Using answers As New Answers(DialogResult.OK)
            Search(-1, "")
            Assert.Equal({MainForm.tr.GetTrans(56)}, answers.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub NamesTypedIntoTheGridGetTheNextIdAndEscapeKeepsTheOldValue()
        NewProject("Bearbeiten")
        ShowTable()

        ' The first record of an empty project, typed into the row to type into and left by Enter.
        ClickCell(1, 0)
        Xdotool("type Alpha")
        Xdotool("key Return")
        ' The next one after the last record was current, left by a click on another row.
        ClickCell(1, 0)
        ClickCell(1, 1)
        Xdotool("type Beta")
        ClickCell(1, 0)
        ' The ids follow one another from 1, the first record of an empty project taking 1.
        Assert.Equal({"1", "2"}, From row In RecordRows() Select CStr(row.Cells(0).Value))
        Assert.Equal("Beta", localDB.readrowDB(2).firma)

        ' An edit cancelled by Escape; the next cell clicked and typed into is stored.
        ClickCell(4, 0)
        Xdotool("type Xanten")
        Xdotool("key Escape")
        ClickCell(4, 1)
        Xdotool("type Potsdam")
        Xdotool("key Return")
        ' Escape dropped Xanten, so record 1 keeps an empty place; Potsdam went to record 2
        ' through column 4.
        Assert.Equal("", localDB.readrowDB(1).ort)
        Assert.Equal("Potsdam", localDB.readrowDB(2).ort)

        localDB.readDB()
        Assert.Equal({"Alpha", "Beta"}, GridNames())
        ' Two records and the row to type into.
        Assert.Equal(3, MainForm.grid.RowCount)
    End Sub

    <Fact>
    Public Sub NamesTypedIntoASortedGridChangeOnlyTheirOwnRecord()
        NewProject("Sortiert")
        Store("Alpha")
        Store("Beta")
        ShowTable()
        MainForm.grid.Sort(MainForm.grid.Columns(1), ComponentModel.ListSortDirection.Ascending)

        ' Sorted by name, the row to type into stands first; the new name sorts last.
        ClickCell(1, 0)
        Xdotool("type Zora")
        Xdotool("key Return")
        ' Alpha renamed so that its place moves.
        ClickCell(1, 1)
        Xdotool("type Zeta")
        Xdotool("key Tab")
        ' Each name went to the record of its own id, not to whichever record stood at that row's
        ' place: Alpha (id 1) became Zeta, and Zora is the new id 3.
        Assert.Equal({"Zeta", "Beta", "Zora"}, From id In {1, 2, 3} Select localDB.readrowDB(id).firma)
        ' The grid stays sorted by name, and with the row to type into there are four rows.
        Assert.Equal({"Beta", "Zeta", "Zora"}, GridNames())
        Assert.Equal(4, MainForm.grid.RowCount)
    End Sub

    <Fact>
    Public Sub DeleteRecordAsksFirst()
        NewProject("Loeschen")
        Store("Alpha")
        Store("Beta")
        localDB.readDB()
        ' A right click on the first row selects it and offers deletion.
        Handle(MainForm, "grid_CellMouseDown", New DataGridViewCellMouseEventArgs(1, 0, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)))
        Handle(MainForm, "grid_rightclickmenu_Opening", New ComponentModel.CancelEventArgs())
        Assert.True(MainForm.DatensatzLöschenToolStripMenuItem.Enabled)

        Using New Answers(DialogResult.No)
            Handle(MainForm, "DatensatzLöschenToolStripMenuItem_Click")
        End Using
        ' No keeps both records.
        Assert.Equal({"Alpha", "Beta"}, GridNames())

        Using New Answers(DialogResult.Yes)
            Handle(MainForm, "DatensatzLöschenToolStripMenuItem_Click")
        End Using
        Assert.Equal({"Beta"}, GridNames())
    End Sub

    <Fact>
    Public Sub DeleteDisplayedDeletesOnlyTheShownRecords()
        NewProject("Angezeigt")
        Store("Alpha")
        Store("Beta")
        Store("Gamma")
        Handle(MainForm, "DeutschToolStripMenuItem_Click")
        MainForm.cmb_filter.SelectedIndex = 8
        ' "mm" matches Gamma only, so only Gamma is displayed and then deleted after the question.
        Search(0, "mm")

        Using answers As New Answers(DialogResult.Yes)
            Handle(MainForm, "btn_DeleteDisplayed_Click")
            Assert.Equal({MainForm.tr.GetTrans(58)}, answers.Shown)
        End Using
        MainForm.cmb_filter.SelectedIndex = 1
        ' Filter 1 shows all records again: only Gamma is gone.
        Assert.Equal({"Alpha", "Beta"}, GridNames())
    End Sub

    <Fact>
    Public Sub LanguageSwitchesTextsAndGridHeadersAndIsKept()
        NewProject("Sprache")
        Handle(MainForm, "EnglischToolStripMenuItem_Click")
        ' The choice is written to language.cfg, so that a later start reads it.
        Assert.Equal("language=ENG", IO.File.ReadAllText(ProgramFile("language.cfg")).Trim())
        Assert.Equal("delete displayed", MainForm.btn_DeleteDisplayed.Text)
        Assert.Equal("name", MainForm.grid.Columns(1).HeaderText)

        Handle(MainForm, "DeutschToolStripMenuItem_Click")
        Assert.Equal("language=DE", IO.File.ReadAllText(ProgramFile("language.cfg")).Trim())
        Assert.Equal("Name", MainForm.grid.Columns(1).HeaderText)
    End Sub

    <Fact>
    Public Sub DebuggingWritesTheDebugFileOnlyWhileOn()
        Dim debugFile As String = ProgramFile("debug_output.yfd")
        IO.File.Delete(debugFile)
        ' The same item switches debugging on, and at its second call off.
        Handle(MainForm, "DebuggingToolStripMenuItem1_Click")
        fileoperations.WriteDebug("while on")
        Handle(MainForm, "DebuggingToolStripMenuItem1_Click")
        fileoperations.WriteDebug("while off")
        Dim written As String = IO.File.ReadAllText(debugFile)
        Assert.Contains("while on", written)
        Assert.DoesNotContain("while off", written)

        Using answers As New Answers(DialogResult.OK)
            Handle(MainForm, "DebuggingLöschenToolStripMenuItem1_Click")
            Assert.Equal({MainForm.tr.GetTrans(108)}, answers.Shown)
        End Using
        Assert.False(IO.File.Exists(debugFile))

        ' The debug file can't be made (a folder holds its name): one message, no more.
        IO.Directory.CreateDirectory(debugFile)
        Try
            Handle(MainForm, "DebuggingToolStripMenuItem1_Click")
            Using answers As New Answers(DialogResult.OK)
                fileoperations.WriteDebug("no file")
                Assert.StartsWith(MainForm.tr.GetTrans(127), answers.Shown.Single())
            End Using
        Finally
            ' Debugging was switched on above, so this call switches it off again. The folder goes
            ' too, so later tests find neither.
            Handle(MainForm, "DebuggingToolStripMenuItem1_Click")
            IO.Directory.Delete(debugFile)
        End Try
    End Sub

    <Fact>
    Public Sub ColumnWidthIsSavedReloadShowsNewRecordsExitCloses()
        NewProject("Breiten")
        ' The grid.cfg shipped beside the program, read as at a first start.
        IO.File.Copy(Path.Combine(TestFolder(), "grid.cfg"), ProgramFile("grid.cfg"), True)
        fileoperations.readsettings()
        Store("Alpha")
        localDB.readDB()
        Assert.Equal(150, MainForm.grid.Columns(1).Width)
        MainForm.grid.Columns(1).Width = 123
        ' Splitting at = and , puts the name at 0 and the widths from 1 on, so index 2 is column
        ' 1's width: gridcols=41,151,152 would give "151".
        Assert.Equal("123", IO.File.ReadAllText(ProgramFile("grid.cfg")).Split("="c, ","c)(2))

        Store("Beta")
        ' Reloading reads the table again and keeps the width set by hand.
        Handle(MainForm, "btn_ReloadTable_Click")
        Assert.Equal({"Alpha", "Beta"}, GridNames())
        Assert.Equal(123, MainForm.grid.Columns(1).Width)
        Assert.Equal("123", IO.File.ReadAllText(ProgramFile("grid.cfg")).Split("="c, ","c)(2))

        Dim window As Form1 = MainForm
        window.Show()
        ' Exit closes and disposes the shown window.
        Handle(window, "BeendenToolStripMenuItem_Click")
        Assert.True(window.IsDisposed)
    End Sub
End Class
