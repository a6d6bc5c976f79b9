''' <summary>
''' The jobs that ask the portal or the update server, with the stand-in running.
''' </summary>
Public Class PortalTests
    ''' <summary>
    ''' xUnit makes a new PortalTests for each test, so this runs before each one. RunPortal returns
    ''' at once while the portal process still runs. Otherwise it starts the process again and waits
    ''' until it answers HTTP, which brings it back after FakePortal or StopPortal in an earlier
    ''' test.
    ''' </summary>
    Public Sub New()
        RunPortal()
    End Sub

    Private Shared Function Tr(ByVal number As Integer) As String
        Return MainForm.tr.GetTrans(number)
    End Function

    ''' <summary>
    ''' One address for each answer of the geocoder: exact, near, several places, not found.
    ''' </summary>
    Private Shared Sub StoreAddresses()
        NewProject("Geocode")
        localDB.store_daten(0, "Exakt", "", "10115", "Berlin", "Hauptstr.", "5", "DEU", 0, "")
        ' Number 7 is not in the street's rows. Geocode orders them by distance from 7, so
        ' Hauptstr. 5 comes first with |5 − 7| = 2 and, not being the number asked, gives code 3.
        localDB.store_daten(0, "Nah", "", "10115", "Berlin", "Hauptstr.", "7", "D", 0, "")
        ' No postcode and no city: every row of the street fits, and Geocode groups them by
        ' postcode and city, so more than one place gives code 4.
        localDB.store_daten(0, "Mehrere", "", "", "", "Hauptstr.", "5", "D", 0, "")
        ' Nirgendwo matches no row, so Geocode answers "1~".
        localDB.store_daten(0, "Fehlt", "", "50667", "Köln", "Nirgendwo", "1", "Öst", 0, "")
    End Sub

    <Fact>
    Public Sub GeocodeDisplayedMarksAndCountsEachResult()
        StoreAddresses()
        localDB.readDB()
        Using answers As New Answers(DialogResult.OK)
            ' One OK for the summary message, which counts each of the four results once.
            Handle(MainForm, "btn_GeocodeDisplayed_Click")
            Assert.Equal(Tr(167) & vbNewLine & vbNewLine & Tr(65) & ": 1" & vbNewLine & Tr(66) & ": 1" & vbNewLine &
                         Tr(168) & ": 1" & vbNewLine & Tr(67) & ": 1", answers.Shown.Single())
        End Using
        Dim status = From row In RecordRows() Select CStr(row.Cells(14).Value)
        ' One status in column 14 for each record, in the order the records were stored.
        Assert.Equal({Tr(65), Tr(67), Tr(49), Tr(66)}, status.ToArray())
    End Sub

    <Fact>
    Public Sub EachAnswerStoresItsResultAndCountryNamesAreNormalised()
        StoreAddresses()
        For id As Integer = 1 To 4
            tools.geocode(id)
        Next
        Dim exact As Form1.g_address = localDB.readrowDB(1)
        Assert.Equal({52.5321, 13.3849}, {exact.x_dec, exact.y_dec})
        ' The portal sends the northing first, so x_merc holds it and y_merc the easting, both in
        ' whole metres; x_dec is the latitude.
        Assert.Equal({6896914, 1490000, 1}, {exact.x_merc, exact.y_merc, exact.showonmap})
        ' Near: the nearest number of the street, Hauptstr. 5, for 7.
        Assert.Equal(52.5321, localDB.readrowDB(2).x_dec)
        ' The several-places answer is kept for the record, starting with its code 4, and the
        ' record is not put on the map.
        Assert.StartsWith("4~", localDB.get_geodata_multiple(3))
        Assert.Equal(0, localDB.readrowDB(3).showonmap)
        Assert.Equal({0.0, 0.0}, {localDB.readrowDB(4).x_dec, localDB.readrowDB(4).y_dec})
        ' The countries typed as DEU and Öst come back as D and A.
        Assert.Equal({"D", "A"}, {exact.land, localDB.readrowDB(4).land})
    End Sub

    <Fact>
    Public Sub AShortOrMalformedAnswerIsReportedAndNotStored()
        NewProject("Kaputt")
        Store("Alpha")
        ' "2" has no "~" and is reported as short. "2~a~b~c" gives code 2 but a candidate that is
        ' not the portal's nine fields, which is reported with message 141 followed by 1.
        For Each fault In {New With {.Answer = "2", .Message = "result is short"}, New With {.Answer = "2~a~b~c", .Message = Tr(141) & "1"}}
            ' FakePortal stops the portal process and holds port 443 itself while it lives; the
            ' next test's constructor starts the portal again.
            Using New FakePortal(fault.Answer)
                Using answers As New Answers(DialogResult.OK)
                    tools.geocode(1)
                    Assert.Equal({fault.Message}, answers.Shown)
                End Using
            End Using
        Next
        localDB.readDB()
        ' Neither answer left a status in column 14.
        Assert.Equal("", CStr(MainForm.grid.Rows(0).Cells(14).Value))
    End Sub

    <Fact>
    Public Sub EditRecordStoresTheChosenCandidateAndGoogleEarthWritesThemAll()
        NewProject("Auswahl")
        Dim id As Integer = localDB.store_daten(0, "Mehrere", "", "", "", "Hauptstr.", "5", "D", 0, "")
        tools.geocode(id)
        localDB.readDB()
        Handle(MainForm, "grid_CellMouseDown", New DataGridViewCellMouseEventArgs(1, 0, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)))
        Handle(MainForm, "grid_rightclickmenu_Opening", New ComponentModel.CancelEventArgs())
        Assert.True(MainForm.DatensatzBearbeitenToolStripMenuItem.Enabled)

        ' The dialog lists both places; OK takes the one shown, the last.
        Using New Answers("OK_Button_Click")
            Handle(MainForm, "DatensatzBearbeitenToolStripMenuItem_Click")
        End Using
        Assert.Equal({52.3992, 13.0614}, {localDB.readrowDB(id).x_dec, localDB.readrowDB(id).y_dec})

        Dim dialog As dlgEdit = ProgramForms.dlgEdit
        dialog.thisid = id
        Handle(dialog, "dlgEdit_Load")
        Assert.Equal(2, dialog.ComboBox1.Items.Count)
        Using New Answers()
            Handle(dialog, "btn_OpenKML_Click")
        End Using
        ' KML writes longitude before latitude, so each place appears as lon,lat,0.
        Dim kml As String = IO.File.ReadAllText(ProgramFile("cyverex.kml"))
        Assert.Contains("<coordinates>13.3849,52.5321,0</coordinates>", kml)
        Assert.Contains("<coordinates>13.0614,52.3992,0</coordinates>", kml)
    End Sub

    <Fact>
    Public Sub CoordinatesAreReadAlikeUnderADotDecimalCulture()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' en-US reads a dot as the decimal separator. The coordinates must come out as under the
        ' culture the other tests run in, both for an exact answer and for a candidate chosen in
        ' dlgEdit.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            NewProject("Punkt")
            Dim exact As Integer = localDB.store_daten(0, "Exakt", "", "10115", "Berlin", "Hauptstr.", "5", "D", 0, "")
            Dim several As Integer = localDB.store_daten(0, "Mehrere", "", "", "", "Hauptstr.", "5", "D", 0, "")
            tools.geocode(exact)
            tools.geocode(several)
            Dim dialog As dlgEdit = ProgramForms.dlgEdit
            dialog.thisid = several
            Handle(dialog, "dlgEdit_Load")
            Handle(dialog, "OK_Button_Click")
            Assert.Equal({52.5321, 13.3849}, {localDB.readrowDB(exact).x_dec, localDB.readrowDB(exact).y_dec})
            Assert.Equal({52.3992, 13.0614}, {localDB.readrowDB(several).x_dec, localDB.readrowDB(several).y_dec})
        Finally
            ' Restored so that later tests on this thread keep their culture.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub TransmitAsksAboutRecordsAlreadyOnlineAndMarksThemOnline()
        NewProject("Senden")
        Store("Alpha")
        Store("Beta")
        ' Alpha is marked as transmitted beforehand, so sending all displayed records asks once
        ' about it, with the count 1 leading the message.
        localDB.store_import(1)
        Handle(MainForm, "DeutschToolStripMenuItem_Click")
        ' Filter 1 displays every record; filter 6, after sending, only the transmitted ones.
        MainForm.cmb_filter.SelectedIndex = 1
        Using answers As New Answers(DialogResult.Yes)
            Handle(MainForm, "btn_ImportDisplayed_Click")
            Assert.Equal({"1" & Tr(152)}, answers.Shown)
        End Using
        MainForm.cmb_filter.SelectedIndex = 6
        Assert.Equal({"Alpha", "Beta"}, GridNames())
    End Sub

    <Fact>
    Public Sub DeletePortalAddressesAsksAndReportsTheAnswer()
        ' Yes to the question, then OK to the report of the portal's answer.
        Using answers As New Answers(DialogResult.Yes, DialogResult.OK)
            Handle(MainForm, "AdressdatenbankLöschenToolStripMenuItem_Click")
            Assert.Equal({Tr(115), Tr(139)}, answers.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub KeyCheckIsRefusedAndClearsTheKeys()
        Dim dialog As keyDialog = ProgramForms.keyDialog
        ' One round runs with the portal up, which refuses every key. The other runs with it
        ' stopped, so no answer arrives. Both end in the same message and empty boxes.
        For Each portalRuns In {True, False}
            ' Written and typed again in each round, because the refused check empties the boxes.
            fileoperations.writekey(New String("c"c, 32), New String("i"c, 32))
            dialog.TB_rti_company.Text = New String("c"c, 32)
            dialog.TB_rti_import.Text = New String("i"c, 32)
            If Not portalRuns Then StopPortal()
            Using answers As New Answers(DialogResult.OK)
                Handle(dialog, "btn_CheckKeys_Click")
                Assert.Equal({Tr(150)}, answers.Shown)
            End Using
            Assert.Equal("", dialog.TB_rti_company.Text & dialog.TB_rti_import.Text)
        Next
        Assert.Equal(Tr(151), MainForm.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub UpdateCheckShowsTheOfferAndNoKeepsTheProgram()
        ' The portal answers the version check from this file with version=1.2.0;.
        IO.File.WriteAllText(Path.Combine(Offered, "version.txt"), "1.2.0")
        Try
            ' The NewUpdate window's No button is pressed, which leaves executeUpdate false.
            Using answers As New Answers("BTN_NO_Click")
                Handle(MainForm, "NachUpdatesSuchenToolStripMenuItem1_Click")
                Assert.Equal({"NewUpdate"}, answers.Shown)
            End Using
            Assert.Equal("1.2.0", MainForm.versionWeb)
            Assert.False(MainForm.executeUpdate)
        Finally
            IO.File.Delete(Path.Combine(Offered, "version.txt"))
        End Try
    End Sub

    <Fact>
    Public Sub UpdateIsOfferedOnlyForAHigherVersion()
        Try
            ' The cases put the program's own version at 1.1.0. A higher first, second or third
            ' part is newer; the same or a lower version is not, and the two-part 1.1 does not
            ' count as newer.
            For Each offer In {New With {.Version = "2.0.0", .Newer = True}, New With {.Version = "1.2.0", .Newer = True},
                               New With {.Version = "1.1.1", .Newer = True}, New With {.Version = "1.1.0", .Newer = False},
                               New With {.Version = "1.0.9", .Newer = False}, New With {.Version = "1.1", .Newer = False}}
                IO.File.WriteAllText(Path.Combine(Offered, "version.txt"), offer.Version)
                Assert.Equal(offer.Newer, CBool(CallPrivate(MainForm, "UpdateAvailable")))
            Next
        Finally
            IO.File.Delete(Path.Combine(Offered, "version.txt"))
        End Try
    End Sub

    <Fact>
    Public Sub YesStartsTheUpdaterFromTheProgramFolder()
        Dim work As String = Path.Combine(Path.GetTempPath(), "garnonex-yes")
        Directory.CreateDirectory(work)
        ' The updater is placed in the program folder. The old log is removed, so only this run's
        ' log ends the wait below.
        IO.File.Copy(Path.Combine(TestFolder(), "garnonex_updater.exe"), ProgramFile("garnonex_updater.exe"), True)
        IO.File.Delete(ProgramFile("update_debug.log"))
        IO.File.WriteAllText(Path.Combine(Offered, "version.txt"), "1.2.0")
        Dim folder As String = Environment.CurrentDirectory
        Try
            ' The updater works in the folder it is started from: here one without the program.
            Environment.CurrentDirectory = work
            Dim window As Form1 = MainForm
            Using New Answers("BTN_YES_Click")
                Handle(window, "NachUpdatesSuchenToolStripMenuItem1_Click")
            End Using
            Assert.True(window.executeUpdate)
            ' After Yes the window is disposed, making way for the updater.
            Assert.True(window.IsDisposed)
            Dim waited As Integer = 0
            ' Waits up to about 20 seconds (201 sleeps of 100 ms) for the updater to write its log
            ' into the program folder rather than the current one.
            Do Until IO.File.Exists(ProgramFile("update_debug.log")) OrElse waited > 200
                Threading.Thread.Sleep(100)
                waited += 1
            Loop
            Assert.Contains("start update process", IO.File.ReadAllText(ProgramFile("update_debug.log")))
        Finally
            ' The usual folder is restored for other tests, and version.txt is removed so that no
            ' other test sees an update offered.
            Environment.CurrentDirectory = folder
            IO.File.Delete(Path.Combine(Offered, "version.txt"))
        End Try
    End Sub
End Class
