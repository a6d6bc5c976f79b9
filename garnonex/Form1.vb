Imports System.IO.File
Imports System.Data.OleDb

Public Class Form1
    ''' <summary>
    ''' Shared so other forms can use it as the message box title; loadedDB also puts it back as the
    ''' window title when no database is open.
    ''' </summary>
    Public Shared programName As String = "SelveNia Geocoder"
    ''' <summary>
    ''' The highest column index whose width is tracked. Loops run from 0 to this value inclusive,
    ''' so 9 covers ten columns, and gridcols (slots 0 to 20) must stay large enough.
    ''' </summary>
    Public Shared highfieldingrid As Integer = 9
    ''' <summary>
    ''' UpdateAvailable splits this on dots and compares the first three parts as integers, so it
    ''' must keep at least three numeric parts.
    ''' </summary>
    Public version As String = "1.1.0"
    ''' <summary>
    ''' Filled by UpdateAvailable with the version text parsed from the server reply, then handed to
    ''' the NewUpdate dialog next to the local version.
    ''' </summary>
    Public versionWeb As String = ""
    Public language As String = "DE"
    ''' <summary>
    ''' Built from the initial "DE" when the form is created. SwitchLanguage replaces it, so texts
    ''' read in Form1_Load still come from this first instance.
    ''' </summary>
    Public tr As New Translation(language)
    ''' <summary>
    ''' Path of the open database, or empty when none is open. loadtheform enables or disables the
    ''' controls from it, and CloseProject empties it through loadedDB("").
    ''' </summary>
    Public loadedDBs As String = ""
    Public DBCMD As OleDb.OleDbConnection
    ''' <summary>
    ''' Column widths for grid columns 0 to highfieldingrid. loadtheform seeds them with 10 before
    ''' the settings are read, updatearray copies the live widths in, and writesettings saves them.
    ''' </summary>
    Public gridcols(20) As Integer
    ''' <summary>
    ''' While False, column width changes are not saved. loadtheform clears it during loading so
    ''' layout changes made then do not trigger writesettings.
    ''' </summary>
    Public storegridwidth As Boolean = True
    Public rtikey As String = ""
    Public rti_import_key As String = ""
    ''' <summary>
    ''' Read right after the NewUpdate dialog closes. When True, UpdateCheck starts the updater and
    ''' closes the form, and loadtheform stops loading.
    ''' </summary>
    Public executeUpdate As Boolean = False
    ''' <summary>
    ''' Filled when a context menu is requested for a cell and read when the menu opens, so the
    ''' request handler must run before grid_rightclickmenu_Opening.
    ''' </summary>
    Private gcontent As cellcontent
    Private currentgridrow As Integer = 0
    ''' <summary>
    ''' The WHERE clause last applied to the grid, empty for no filter. Every reload after a delete,
    ''' edit, import, geocode run or language switch passes it, so the grid keeps showing the same
    ''' subset.
    ''' </summary>
    Private lastwheresql As String = ""
    ''' <summary>
    ''' Decides which right-click menu entries are enabled for the row under the cursor.
    ''' </summary>
    Private Structure cellcontent
        Dim candelete As Boolean
        Dim canedit As Boolean
    End Structure
    ''' <summary>
    ''' Numeric states of the is_geocoded column. The filter clauses in
    ''' cmb_filter_SelectedIndexChanged use these numbers directly, and walkgrid tallies
    ''' tools.geocode results by them.
    ''' </summary>
    Public Enum isgeocoded As Integer
        not_done = 0
        queried_exact = 1
        queried_unexact = 2
        queried_multipleresult = 3
        queried_notfound = 4
    End Enum
    ''' <summary>
    ''' result of g_address: readrowDB gives 0 for a row found and 1 for none.
    ''' </summary>
    Public Enum resultcode
        ok = 0
        [error] = 1
    End Enum
    ''' <summary>
    ''' Selects the per-row action in walkgrid; each value maps to one localDB or tools call.
    ''' </summary>
    Private Enum walkmode As Integer
        delete = 0
        geocode = 1
        transfer = 2
    End Enum
    ''' <summary>
    ''' One address record with its geocoding output; result holds a resultcode value.
    ''' </summary>
    Public Structure g_address
        Public result As Integer
        Public firma As String
        Public firma2 As String
        Public plz As String
        Public ort As String
        Public land As String
        Public strasse As String
        Public hausnummer As String
        Public posdesc As String
        Public showonmap As Integer
        Public x_dec As Double
        Public y_dec As Double
        Public x_merc As Integer
        Public y_merc As Integer
        Public code_result As String

    End Structure
    ''' <summary>
    ''' Creates an empty Jet 4.0 database file named data.yfg in the program folder through the
    ''' late-bound ADOX catalog. Any failure in creating the object or the file jumps to L0 and
    ''' returns False; it returns True only when Create completes.
    ''' </summary>
    Public Function trycreatedb() As Boolean
        On Error GoTo L0
        fileoperations.WriteDebug("Versuche neue Datenbank zu erstellen")
        Dim adoxCatalog As Object
        Dim adoxCatalogPassed As Boolean = False


        ' CreateObject binds at run time, so the Create call below is resolved late and fails into
        ' L0 if the ADOX class cannot be created.
        adoxCatalog = CreateObject("ADOX.Catalog")
        adoxCatalog.Create("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\data.yfg")
        adoxCatalog = Nothing
        fileoperations.WriteDebug("Versuch die Datenbank zu erstellen erfolgreich")
        Return True
L0:
        adoxCatalogPassed = False
        fileoperations.WriteDebug("Versuch die Datenbank zu erstellen fehlgeschlagen")
        Return adoxCatalogPassed
    End Function
    ''' <summary>
    ''' Makes dbname the current project. An existing file gets its tables checked by localDB, the
    ''' controls enabled and the path stored as the last database. An empty or missing name resets
    ''' the title and disables the controls.
    ''' </summary>
    Public Sub loadedDB(ByVal dbname As String, Optional ByVal dontloadagain As Boolean = False, Optional ByVal percentageoffset_low As Integer = 0, Optional ByVal percentageoffset_high As Integer = 100)

        loadedDBs = dbname
        fileoperations.WriteDebug("Lade Datenbank: " & dbname & " Start")
        ' The length check runs first so the empty name passed by CloseProject goes straight to
        ' the reset branch without a file lookup.
        If loadedDBs.Length > 0 Then
            If fileoperations.existfile(dbname) Then
                Me.Text = "SelveNia Geocoder - " & loadedDBs
                ' The daten table is checked before the wider database check, and both run before
                ' the controls are enabled, so no command reaches an incomplete schema.
                localDB.checktable("daten")
                localDB.checkDB()
                btn_ReloadTable.Enabled = True
                ' dontloadagain True keeps the stored last-database path unchanged while the
                ' project still opens.
                If fileoperations.existfile(dbname) And Not dontloadagain Then fileoperations.writelastdb(dbname)
                EnableControls()
            Else
                Me.Text = programName
                btn_ReloadTable.Enabled = False
                DisableControls()
            End If
        Else
            Me.Text = programName
            btn_ReloadTable.Enabled = False
            DisableControls()
        End If
        fileoperations.WriteDebug("Lade Datenbank: " & dbname & " Fertig")
    End Sub
    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub NeuesProjektToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuesProjektToolStripMenuItem.Click
        newDBDialog.ShowDialog()
    End Sub
    ''' <summary>
    ''' Columns 0 and 10 to 15 are read-only. Column 0 holds the record id and column 14 the status
    ''' text. Any other edit tints the row light blue until grid_CellEndEdit saves it and turns it
    ''' white.
    ''' </summary>
    Private Sub grid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles grid.CellBeginEdit
        Try
            Dim row As Integer = e.RowIndex
            Select Case (e.ColumnIndex)
                ' Keep this column list in step with the one in grid_CellEndEdit, which skips
                ' saving for the same columns.
                Case 0, 10, 11, 12, 13, 14, 15
                    e.Cancel = True
                Case Else
                    e.Cancel = False
                    grid.Rows(row).DefaultCellStyle.BackColor = Color.LightBlue
                    ' Works around Mono's DataGridView, which commits the typed value while it still
                    ' moves to the next cell: a sorted view moves the row first, and the value lands
                    ' in another record. The edit stays open until grid_CellEndEdit.
                    Dim edited As DataRowView = grid.Rows(row).DataBoundItem
                    If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso edited.DataView.Sort <> "" Then edited.BeginEdit()
            End Select
        Catch ex As Exception
            fileoperations.WriteDebug("Beginne Tabellenfeld zu bearbeiten(Fehler): " & ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Works out which context menu entries apply to the clicked row. Edit is allowed only when the
    ''' status in column 14 equals translation 49. Delete is allowed only when column 0 holds an id,
    ''' so the empty new row cannot be deleted.
    ''' </summary>
    Private Sub grid_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles grid.CellContextMenuStripNeeded
        ' Both flags are reset first, so a header click (row -1) or an exception leaves both menu
        ' entries disabled.
        gcontent.candelete = False
        gcontent.canedit = False
        If e.RowIndex <> -1 Then
            ' Selecting column 0 of the clicked row makes SelectedCells(0) below point at that
            ' row. MultiSelect is switched off in loadtheform, so this is the only selected cell.
            grid.Item(0, e.RowIndex).Selected = True
            Try
                'Gibts eine Selektion?
                If Me.grid.SelectedCells.Count > 0 Then
                    Dim row As Integer = Me.grid.SelectedCells.Item(0).RowIndex
                    Dim rowid As String = Me.grid.Rows(row).Cells(0).FormattedValue.ToString
                    Dim rowstatus As String = Me.grid.Rows(row).Cells(14).FormattedValue.ToString
                    If rowstatus = tr.GetTrans(49) Then
                        gcontent.canedit = True
                    Else
                        gcontent.canedit = False
                    End If

                    If rowid <> "" Then
                        gcontent.candelete = True
                    Else
                        gcontent.candelete = False
                    End If
                End If
            Catch ex As Exception
                fileoperations.WriteDebug("Kontextmenü angefordert(Fehler): " & ex.ToString)
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Mono's DataGridView raises no CellContextMenuStripNeeded, so a right click asks for it.
    ''' After an edit cancelled by Escape it leaves no control focused, and a click no longer
    ''' focuses the grid, so the click gives it the focus back.
    ''' </summary>
    Private Sub grid_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grid.CellMouseDown
        If Not grid.ContainsFocus Then grid.Focus()
        If e.Button = MouseButtons.Right Then grid_CellContextMenuStripNeeded(sender, New DataGridViewCellContextMenuStripNeededEventArgs(e.ColumnIndex, e.RowIndex))
    End Sub
    ''' <summary>
    ''' Saves the whole row, not only the edited cell. It sends the id (0 when the row has none
    ''' yet), columns 1 to 7 and 9 as text, and column 8 as 1 or 0. The result of store_daten
    ''' decides the row colour and any message.
    ''' </summary>
    Private Sub grid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid.CellEndEdit
        Try
            Dim row As Integer = e.RowIndex
            Dim editcol As Integer = e.ColumnIndex
            Dim rowid As String = Me.grid.Rows(row).Cells(0).FormattedValue.ToString
            Dim edited As DataRowView = Me.grid.Rows(row).DataBoundItem
            Select Case editcol
                Case 0, 10, 11, 12, 13, 14, 15
                Case Else
                    ' A row without an id has not been stored yet; "0" keeps CInt from failing on
                    ' the empty text.
                    If rowid.Length = 0 Then rowid = "0"
                    Dim val_show As String
                    Dim val_show_int As Integer = 0
                    val_show = Me.grid.Rows(row).Cells(8).FormattedValue.ToString
                    ' A checkbox cell formats as "True" or "False". Only "True" maps to 1;
                    ' anything else, including an empty cell, is stored as 0.
                    If val_show = "True" Then val_show_int = 1 Else val_show_int = 0
                    Dim rstat As Integer = localDB.store_daten( _
                    CInt(rowid), _
                    Me.grid.Rows(row).Cells(1).FormattedValue.ToString, _
                    Me.grid.Rows(row).Cells(2).FormattedValue.ToString, _
                    Me.grid.Rows(row).Cells(3).FormattedValue.ToString, _
                    Me.grid.Rows(row).Cells(4).FormattedValue.ToString, _
                    Me.grid.Rows(row).Cells(5).FormattedValue.ToString, _
                    Me.grid.Rows(row).Cells(6).FormattedValue.ToString, _
                    Me.grid.Rows(row).Cells(7).FormattedValue.ToString, _
                    val_show_int, _
                    Me.grid.Rows(row).Cells(9).FormattedValue.ToString _
                    )

                    ' Any result of 0 or more counts as saved. A positive result is also written
                    ' to column 0 as the row's id. For example, 57 makes the row show id 57, so
                    ' the next edit updates that record instead of inserting.
                    If rstat > -1 Then
                        Me.grid.Rows(row).DefaultCellStyle.BackColor = Color.White
                        If rstat > 0 Then
                            Me.grid.Rows(row).Cells(0).Value = rstat.ToString
                            ' A view that adds no rows (Mono, localDB.readDB) gets the next empty row.
                            Dim shown As DataTable = grid.DataSource
                            If Not shown.DefaultView.AllowNew Then shown.Rows.Add()
                        End If
                    Else
                        ' -2 is the case logged as the 9999-record limit; every other negative
                        ' result is shown as a general save error. In both cases the row stays
                        ' light blue.
                        Select Case rstat
                            Case -2
                                fileoperations.WriteDebug("Zelle bearbeitet: Es können maximal 9999 Datensätze gespeichert werden. Datenbankoperation abgebrochen!")
                                MsgBox(tr.GetTrans(50), MsgBoxStyle.OkOnly, Form1.programName)
                            Case Else
                                fileoperations.WriteDebug("Zelle bearbeitet: Speicherfehler")
                                MsgBox(tr.GetTrans(51), MsgBoxStyle.OkOnly, Form1.programName)
                        End Select
                    End If
                    ' Mono (see grid_CellBeginEdit): the values go into the row, and the view moves
                    ' it to its sorted place, once the grid has moved on.
                    If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso edited.Row.HasVersion(DataRowVersion.Proposed) Then
                        ' The values are copied before CancelEdit because CancelEdit discards the
                        ' proposed values. The posted delegate writes them back after the current
                        ' grid event, and repainttable restores the status colours.
                        Dim values As Object() = edited.Row.ItemArray
                        edited.CancelEdit()
                        Me.BeginInvoke(Sub()
                                           edited.Row.ItemArray = values
                                           repainttable()
                                       End Sub)
                    End If
            End Select
        Catch ex As Exception
            fileoperations.WriteDebug("Zelle bearbeitet(Fehler): " & ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Fires for every width change, including those during loading. storegridwidth stops those
    ''' from being written to the settings.
    ''' </summary>
    Private Sub grid_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grid.ColumnWidthChanged
        If Me.storegridwidth Then
            Me.updatearray(Me.grid, Me.gridcols, Form1.highfieldingrid)
            fileoperations.writesettings()
        End If
    End Sub
    ''' <summary>
    ''' Copies the widths of columns 0 to maxlen_of_gridcol inclusive into target. source is
    ''' late-bound, so the grid must have at least maxlen_of_gridcol + 1 columns or the loop throws.
    ''' </summary>
    Private Sub updatearray(ByVal source As Object, ByVal target As Integer(), ByVal maxlen_of_gridcol As Integer)
        Dim i As Integer = 0
        For i = 0 To maxlen_of_gridcol
            target(i) = source.Columns(i).Width
        Next
    End Sub
    ''' <summary>
    ''' Only shows the loading label and starts Timer1. The heavy loading runs in loadtheform on the
    ''' first tick, so the form is painted first. language is read here but only applied when
    ''' loadtheform calls SwitchLanguage.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        language = GetLanguage()
        'Den Ladebildschirm einstellen
        setTextStatus(tr.GetTrans(28))
        ' A single 500 ms delay; Timer1_Tick switches the timer off before loading.
        Timer1.Interval = 500
        Timer1.Enabled = True
        Me.Cursor = Cursors.WaitCursor
        L_load.BringToFront()
    End Sub

    ''' <summary>
    ''' Start-up sequence: apply the language, check for updates, reset the filter controls, seed
    ''' the column widths, read settings and key, open the last database, then enable controls by
    ''' loadedDBs. Each step moves the progress bar.
    ''' </summary>
    Private Sub loadtheform()
        ' Also fills and resets both combo boxes. Setting the filter index to 0 runs createfilter
        ' through cmb_filter_SelectedIndexChanged, and index 0 triggers no extra reload there.
        SwitchLanguage(language)
        frm_grpbox1.Visible = True
        L_load.BringToFront()
        ' The menu stays disabled while DoEvents runs during loading, so no menu command can start
        ' before the database is open.
        MenuStrip1.Enabled = False
        DisableControls()
        Application.DoEvents()
        Me.ToolStripStatusLabel2.Text = ""
        UpdateCheck()
        ' The form closed for the updater. Loading on would call DoEvents, which under Mono drops
        ' the quit message of the closed main form and keeps the program running.
        If executeUpdate Then Exit Sub
        Me.setStatusbar(20)
        Me.Label3.Text = ""
        Application.DoEvents()
        createfilter()
        Me.setStatusbar(30)

        'maximum höhe aller spalten setzen lesen und mit defaultwerten besetzen
        Me.storegridwidth = False
        Dim col As Integer = 0
        ' Default width 10 for columns 0 to 9; values from readsettings applied afterwards replace
        ' these defaults.
        For col = 0 To highfieldingrid
            gridcols(col) = 10
        Next
        Me.setStatusbar(40)
        fileoperations.readsettings()
        Me.setStatusbar(50)
        ' Without a valid key a warning is shown and the key dialog opens; loading continues
        ' whatever the dialog's outcome.
        If fileoperations.readkey() = False Then
            MsgBox(tr.GetTrans(52), MsgBoxStyle.Exclamation, tr.GetTrans(53))
            keyDialog.ShowDialog()
        End If
        Me.setStatusbar(60)
        Me.grid.AllowDrop = False
        Me.grid.MultiSelect = False
        Me.setStatusbar(70)
        'DB öffnen
        fileoperations.readdb(0, 100)
        Me.storegridwidth = True

        Me.setStatusbar(100)
        Me.Cursor = Cursors.Default
        Me.setStatusbar(0)
        Me.setTextStatus("")

        'Menu enablen
        If loadedDBs = "" Then
            DisableControls()
        Else
            EnableControls()
        End If
        Me.MenuStrip1.Enabled = True
        Me.L_load.Visible = False
    End Sub
    Private Sub ProjektÖffnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjektÖffnenToolStripMenuItem.Click
        openDialog.ShowDialog()
    End Sub
    Private Sub ZugangsschlüsselToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZugangsschlüsselToolStripMenuItem.Click
        keyDialog.ShowDialog()
    End Sub
    ''' <summary>
    ''' The timer is switched off before loading because loadtheform calls DoEvents and opens
    ''' dialogs, and a further tick would start the loading again.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        loadtheform()

    End Sub
    ''' <summary>
    ''' Deletes the record of the selected row when that row has an id, passing True where walkgrid
    ''' passes False. The grid is reloaded with the last filter even when nothing was selected.
    ''' </summary>
    Private Sub DatensatzLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatensatzLöschenToolStripMenuItem.Click
        If Me.grid.SelectedCells.Count > 0 Then
            Dim row As Integer = Me.grid.SelectedCells.Item(0).RowIndex
            Dim rowid As String = Me.grid.Rows(row).Cells(0).FormattedValue.ToString
            If rowid <> "" Then
                localDB.delete(CInt(rowid), True)
            End If

        Else
            MsgBox(tr.GetTrans(32), MsgBoxStyle.OkOnly, Form1.programName)
        End If
        localDB.readDB(0, 100, lastwheresql)
        Me.setStatusbar(0)

    End Sub
    ''' <summary>
    ''' A yellow label with translation 31 while isactive is True, otherwise the default colour and
    ''' no text.
    ''' </summary>
    Public Sub changeDBstate(ByVal isactive As Boolean)
        If isactive Then
            Me.ToolStripStatusLabel2.BackColor = Color.Yellow
            Me.ToolStripStatusLabel2.Text = tr.GetTrans(31)
        Else
            Me.ToolStripStatusLabel2.BackColor = SystemColors.Control
            Me.ToolStripStatusLabel2.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Clamps the value into 0..100 before assigning it, because a ProgressBar throws on values
    ''' outside its range. For example, 150 becomes 100 and -5 becomes 0.
    ''' </summary>
    Public Sub setStatusbar(ByVal percentage As Integer)
        Try
            If percentage < 0 Then percentage = 0
            If percentage > 100 Then percentage = 100
            Me.ToolStripProgressBar1.Maximum = 100
            Me.ToolStripProgressBar1.Minimum = 0
            Me.ToolStripProgressBar1.Value = percentage
        Catch ex As Exception
            fileoperations.WriteDebug("Statusbar(Fehler): " & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' An empty text does not blank the label but shows translation 33, so setTextStatus("") resets
    ''' the status to the default message.
    ''' </summary>
    Public Sub setTextStatus(ByVal Text As String)
        If Len(Text) > 0 Then
            Me.ToolStripStatusLabel1.Text = Text
        Else
            Me.ToolStripStatusLabel1.Text = tr.GetTrans(33)
        End If
    End Sub
    ''' <summary>
    ''' Swallows every typed key, so the field can only be chosen from the list. btn_OK_Click relies
    ''' on its text matching one of the translated field names.
    ''' </summary>
    Private Sub cmb_feldname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmb_feldname.KeyPress
        e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Swallows typed keys so only the listed filter entries can be chosen; the index numbers drive
    ''' the filter mapping below.
    ''' </summary>
    Private Sub cmb_filter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmb_filter.KeyPress
        e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Maps the filter index to a WHERE clause and reloads the grid. Index 0 reloads nothing.
    ''' Indexes 1 and 8 clear the filter, and index 8 also opens the free search. Indexes 2 to 5
    ''' combine a geocoding state with rows not online.
    ''' </summary>
    Private Sub cmb_filter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_filter.SelectedIndexChanged
        Try
            ' Runs before the reload so the search controls match the new index; it also empties
            ' TextBox1.
            createfilter()
            Me.Label3.Text = ""
            Me.Cursor = Cursors.WaitCursor

            If cmb_filter.SelectedIndex <> 0 Then
                If cmb_filter.SelectedIndex = 1 Then
                    lastwheresql = ""
                ElseIf cmb_filter.SelectedIndex = 2 Then
                    ' 1 and 2 are queried_exact and queried_unexact. NULL counts as not online, so
                    ' never-transferred rows are included.
                    lastwheresql = "where (is_geocoded=1 or is_geocoded=2) and (is_online=0 or is_online is null)"
                ElseIf cmb_filter.SelectedIndex = 3 Then
                    lastwheresql = "where (is_geocoded=3) and (is_online=0 or is_online is null)"
                ElseIf cmb_filter.SelectedIndex = 4 Then
                    ' Treats not_done, NULL and queried_notfound together as still to be geocoded.
                    lastwheresql = "where (is_geocoded=0 or is_geocoded is null or is_geocoded=4) and (is_online=0 or is_online is null)"
                ElseIf cmb_filter.SelectedIndex = 5 Then
                    lastwheresql = "where (is_geocoded=4) and (is_online=0 or is_online is null)"
                ElseIf cmb_filter.SelectedIndex = 6 Then
                    lastwheresql = "where is_online=1"
                ElseIf cmb_filter.SelectedIndex = 7 Then
                    lastwheresql = "where is_online=0 or is_online is null"
                ElseIf cmb_filter.SelectedIndex = 8 Then
                    ' The free-search entry first shows all rows until btn_OK_Click applies a
                    ' clause.
                    lastwheresql = ""

                End If
                localDB.readDB(0, 100, lastwheresql)

            End If

            Me.Cursor = Cursors.Default
            Me.setStatusbar(0)
            Me.setTextStatus("")
            Me.grid.Focus()

        Catch ex As Exception
            fileoperations.WriteDebug("Selected Index Changed(Fehler): " & ex.ToString)

        End Try
    End Sub
    ''' <summary>
    ''' Only filter index 8 enables the field combo, the text box and the OK button. The text box is
    ''' emptied in every case, so an earlier search term never carries over.
    ''' </summary>
    Private Sub createfilter()
        If cmb_filter.SelectedIndex = 8 Then
            cmb_feldname.Enabled = True
            L_Field.Enabled = True
            L_contains.Enabled = True
            TextBox1.Enabled = True
            TextBox1.Text = ""
            btn_OK.Enabled = True

        Else
            cmb_feldname.Enabled = False
            L_Field.Enabled = False
            L_contains.Enabled = False
            TextBox1.Enabled = False
            TextBox1.Text = ""
            btn_OK.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Builds a WHERE clause from the selected field and the search text. The field is found by
    ''' comparing the combo text with translations 43 to 48, so this works in either language as
    ''' long as the combo was filled from the current tr. An empty text searches for empty fields,
    ''' any other text for fields containing it.
    ''' </summary>
    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If Len(cmb_feldname.Text) = 0 Then
            MsgBox(tr.GetTrans(56), MsgBoxStyle.Critical, tr.GetTrans(54))
            Exit Sub
        End If
        Dim wheresql = ""
        Me.Label3.Text = ""
        If TextBox1.Text = "" Then
            'Nach leeren Feldern Suchen
            Select Case cmb_feldname.Text
                Case tr.GetTrans(43)
                    ' "= ''" matches only empty strings, not NULL values. Translation 43 checks
                    ' both firma columns.
                    wheresql = "where firma1 ='' or firma2=''"
                Case tr.GetTrans(44)
                    wheresql = "where plz = ''"
                Case tr.GetTrans(45)
                    wheresql = "where ort = ''"
                Case tr.GetTrans(46)
                    wheresql = "where land = ''"
                Case tr.GetTrans(47)
                    wheresql = "where strasse = ''"
                Case tr.GetTrans(48)
                    wheresql = "where posdesc = ''"

            End Select

        Else
            'Nach kontext suchen
            Dim searchtext As String = TextBox1.Text.Replace("'", "''")
            Select Case cmb_feldname.Text
                Case tr.GetTrans(43)
                    ' searchtext has its single quotes doubled, so O'Brien becomes O''Brien inside
                    ' the literal. The % on both sides makes this a substring match.
                    wheresql = "where firma1 like '%" & searchtext & "%' or firma2 like '%" & searchtext & "%'"
                Case tr.GetTrans(44)
                    wheresql = "where plz like '%" & searchtext & "%'"
                Case tr.GetTrans(45)
                    wheresql = "where ort like '%" & searchtext & "%'"
                Case tr.GetTrans(46)
                    wheresql = "where land like '%" & searchtext & "%'"
                Case tr.GetTrans(47)
                    wheresql = "where strasse like '%" & searchtext & "%'"
                Case tr.GetTrans(48)
                    wheresql = "where posdesc like '%" & searchtext & "%'"
            End Select
        End If

        ' Empty when the combo text matched no translated name. Then an error is shown and
        ' lastwheresql keeps its previous value.
        If Len(wheresql) = 0 Then
            MsgBox(tr.GetTrans(57), MsgBoxStyle.Critical, tr.GetTrans(54))
            Exit Sub
        Else
            ' Stored only after it was built successfully, so later reloads repeat this search.
            lastwheresql = wheresql
            Me.Cursor = Cursors.WaitCursor
            localDB.readDB(0, 100, wheresql)
            Me.Cursor = Cursors.Default
            Me.setStatusbar(0)
            Me.setTextStatus("")
        End If

    End Sub
    ''' <summary>
    ''' Deletes every displayed record after confirmation; walkgrid reloads the grid when it
    ''' finishes.
    ''' </summary>
    Private Sub btn_DeleteDisplayed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DeleteDisplayed.Click
        If MsgBox(tr.GetTrans(58), MsgBoxStyle.YesNo, Form1.programName) = MsgBoxResult.Yes Then
            Me.DisableControls()
            walkgrid(walkmode.delete)
            Me.EnableControls()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Applies one action to every grid row that has an id, from top to bottom. The grid is not
    ''' reloaded until the loop ends, so row indexes stay valid while records are deleted or
    ''' changed. Callers disable the controls first because DoEvents runs after each row.
    ''' </summary>
    Private Sub walkgrid(ByVal modus As walkmode)
        Dim row As Integer = 0
        Dim id As Integer
        Dim code_result As Integer = 0
        Dim r_exact As Integer = 0
        Dim r_unexact As Integer = 0
        Dim r_multiple As Integer = 0
        Dim r_error As Integer = 0
        Dim r_notfound As Integer = 0
        Dim rowid As String
        ' max is the last row index and also the total shown in the status text as "row/max".
        Dim max As Integer = grid.RowCount - 1
        Dim percentage As Integer
        For row = 0 To max
            If max > 0 Then
                ' For example, with 5 rows max is 4, and row 2 gives 200 / 4 = 50 percent. A
                ' single row (max 0) would divide by zero, hence the check.
                percentage = System.Math.Round((row * 100) / max, 2)
            Else
                percentage = 0
            End If
            Me.setStatusbar(percentage)
            Me.Cursor = Cursors.WaitCursor
            'row wurde nicht gelöscht => id die er in datenbank vergeben hat
            rowid = Me.grid.Rows(row).Cells(0).FormattedValue.ToString
            If rowid <> "" Then
                id = CInt(rowid)
                Select Case modus
                    Case walkmode.delete
                        Me.setTextStatus(tr.GetTrans(59) & row & "/" & (max) & "...")
                        localDB.delete(id, False)
                    Case walkmode.geocode
                        Me.setTextStatus(tr.GetTrans(60) & row & "/" & (max) & "...")
                        ' tools.geocode returns an isgeocoded value. Any other value, including
                        ' not_done, is counted in r_error.
                        code_result = tools.geocode(id)
                        Select Case code_result
                            Case isgeocoded.queried_exact
                                r_exact += 1
                            Case isgeocoded.queried_unexact
                                r_unexact += 1
                            Case isgeocoded.queried_multipleresult
                                r_multiple += 1
                            Case isgeocoded.queried_notfound
                                r_notfound += 1
                            Case Else
                                r_error += 1
                        End Select
                    Case walkmode.transfer
                        Me.setTextStatus(tr.GetTrans(61) & row & "/" & (max) & "...")
                        tools.import(id)
                End Select
                Application.DoEvents()
            End If
        Next
        ' The summary box is shown only after a geocoding run and lists the exact, unexact,
        ' multiple and not-found counts.
        If modus = walkmode.geocode Then
            'DisplayBox
            MsgBox(tr.GetTrans(167) & vbNewLine & vbNewLine & tr.GetTrans(65) & ": " & r_exact.ToString & vbNewLine & tr.GetTrans(66) & ": " & r_unexact.ToString & vbNewLine & tr.GetTrans(168) & ": " & r_multiple.ToString & vbNewLine & tr.GetTrans(67) & ": " & r_notfound.ToString, MsgBoxStyle.Information, Form1.programName)

        End If
        Me.Cursor = Cursors.Default
        Me.setStatusbar(0)
        Me.setTextStatus("")
        ' Reloads with the stored filter so the grid shows the new states or drops the deleted
        ' rows.
        localDB.readDB(0, 100, lastwheresql)
        Me.setStatusbar(0)
        Me.setTextStatus("")

    End Sub
    ''' <summary>
    ''' ShowDialog blocks until the import dialog closes, so the reload shows the imported rows.
    ''' </summary>
    Private Sub CSVDateiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSVDateiToolStripMenuItem.Click
        csvImport.ShowDialog()
        localDB.readDB(0, 100, lastwheresql)
        Me.setStatusbar(0)
        Me.setTextStatus("")
    End Sub

    Private Sub btn_GeocodeDisplayed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GeocodeDisplayed.Click
        Me.DisableControls()
        walkgrid(walkmode.geocode)
        Me.EnableControls()
    End Sub
    ''' <summary>
    ''' Opens the edit dialog only when the row's status in column 14 equals translation 109;
    ''' otherwise nothing happens. Afterwards the row is marked with status 66, tooltip 49 and light
    ''' grey cells before the grid is reloaded with the last filter.
    ''' </summary>
    Private Sub DatensatzBearbeitenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatensatzBearbeitenToolStripMenuItem.Click
        If Me.grid.SelectedCells.Count > 0 Then
            Dim row As Integer = Me.grid.SelectedCells.Item(0).RowIndex
            Dim rowid As String = Me.grid.Rows(row).Cells(0).FormattedValue.ToString
            Dim rowstatus As String = Me.grid.Rows(row).Cells(14).FormattedValue.ToString
            If rowstatus = tr.GetTrans(109) Then
                dlgEdit.thisid = CInt(rowid)
                dlgEdit.ShowDialog()
                Dim column As Integer = 0
                grid.Rows(row).Cells(14).Value = tr.GetTrans(66)
                For column = 0 To grid.ColumnCount - 1
                    grid.Rows(row).Cells(column).ToolTipText = tr.GetTrans(49)
                    grid.Rows(row).Cells(column).Style.BackColor = Color.LightGray
                Next
                localDB.readDB(0, 100, Me.lastwheresql)
                Me.setStatusbar(0)
            End If
        Else
            MsgBox(tr.GetTrans(110), MsgBoxStyle.OkOnly, Form1.programName)
        End If
    End Sub
    ''' <summary>
    ''' Enables the two entries from the flags computed for the clicked row in
    ''' grid_CellContextMenuStripNeeded.
    ''' </summary>
    Private Sub grid_rightclickmenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles grid_rightclickmenu.Opening
        'enable/disable buttons due to status
        If gcontent.candelete Then
            Me.DatensatzLöschenToolStripMenuItem.Enabled = True
        Else
            Me.DatensatzLöschenToolStripMenuItem.Enabled = False
        End If

        If gcontent.canedit Then
            Me.DatensatzBearbeitenToolStripMenuItem.Enabled = True
        Else
            Me.DatensatzBearbeitenToolStripMenuItem.Enabled = False
        End If

    End Sub
    Private Sub btn_ReloadTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ReloadTable.Click
        localDB.readDB(0, 100, lastwheresql)
        Me.setStatusbar(0)
        Me.setTextStatus("")
    End Sub
    ''' <summary>
    ''' Colours each row from the status text in column 14. Translation 67 gives red, 65 and 66
    ''' light green, 49 light yellow, and any other non-empty status gives white with no tooltip.
    ''' Rows with an empty status keep their current look. The cell styles set here take precedence
    ''' over the row's DefaultCellStyle.
    ''' </summary>
    Public Sub repainttable()
        Dim row As Integer = 0
        Dim status As String = ""
        For row = 0 To grid.RowCount - 1
            status = Me.grid.Rows(row).Cells(14).FormattedValue.ToString
            If status <> "" Then
                Dim tooltip As String = ""
                Dim bgcolor As Drawing.Color = Color.White
                If status = "" Then
                    'lassen wies ist
                ElseIf status = tr.GetTrans(67) Then
                    bgcolor = Color.Red
                    tooltip = tr.GetTrans(111)
                ElseIf status = tr.GetTrans(65) Then
                    bgcolor = Color.LightGreen
                    tooltip = tr.GetTrans(112)
                ElseIf status = tr.GetTrans(66) Then
                    bgcolor = Color.LightGreen
                    tooltip = tr.GetTrans(113)
                ElseIf status = tr.GetTrans(49) Then
                    bgcolor = Color.LightYellow
                    tooltip = tr.GetTrans(114)

                End If

                Dim column As Integer = 0
                For column = 0 To grid.ColumnCount - 1
                    grid.Rows(row).Cells(column).ToolTipText = tooltip
                    grid.Rows(row).Cells(column).Style.BackColor = bgcolor
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sorting reorders the rows, so the status colours are applied again.
    ''' </summary>
    Private Sub grid_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid.Sorted
        repainttable()
    End Sub
    ''' <summary>
    ''' Counts the rows already online under the current filter and asks before sending them again.
    ''' The count leads translation 152 in the question. With none online, or after Yes, every
    ''' displayed row with an id is transferred.
    ''' </summary>
    Private Sub btn_ImportDisplayed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ImportDisplayed.Click
        Dim onlinecount As Integer = localDB.GetCountOnline(Me.lastwheresql)
        Dim sendagain As MsgBoxResult = MsgBoxResult.Yes
        If onlinecount > 0 Then
            sendagain = MsgBox(onlinecount.ToString + tr.GetTrans(152), MsgBoxStyle.YesNo, Form1.programName)
        End If
        If sendagain = MsgBoxResult.Yes Then
            Me.DisableControls()
            walkgrid(walkmode.transfer)
            Me.EnableControls()
        End If
    End Sub
    ''' <summary>
    ''' Runs tools.DeleteAddresses after confirmation. The status shows translation 116 while it
    ''' runs, then clears on success or shows translation 117 on failure.
    ''' </summary>
    Private Sub AdressdatenbankLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdressdatenbankLöschenToolStripMenuItem.Click
        Dim ismsg As MsgBoxResult = MsgBox(tr.GetTrans(115), MsgBoxStyle.YesNo, Form1.programName)
        If ismsg = MsgBoxResult.Yes Then
            setTextStatus(tr.GetTrans(116))
            If tools.DeleteAddresses() Then
                setTextStatus("")
            Else
                setTextStatus(tr.GetTrans(117))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs at start-up and from the menu. When a newer version is found, it shows the local and
    ''' remote versions in NewUpdate. If executeUpdate is then True, it starts the updater from the
    ''' program folder and closes this form, and loadtheform stops right after this call.
    ''' </summary>
    Private Sub UpdateCheck()
        If UpdateAvailable() Then
            WriteDebug("Neue Updates verfügbar")
            Dim newupdate As New NewUpdate(version, Me.versionWeb)
            newupdate.ShowDialog()
            If executeUpdate Then
                Process.Start(Application.StartupPath & "\garnonex_updater.exe")
                Me.Close()
            Else
                setTextStatus("")
            End If
        Else
            setTextStatus(tr.GetTrans(30))
        End If
    End Sub
    ''' <summary>
    ''' Reads the version text between the first "=" and the first ";" of the reply and compares it
    ''' with version by major, minor and patch in that order. For example, a reply "v=1.2.0;" gives
    ''' 1.2.0: majors are equal at 1, and minor 2 &gt; 1, so True. Any exception returns False so
    ''' start-up goes on.
    ''' </summary>
    Private Function UpdateAvailable() As Boolean
        Try
            fileoperations.WriteDebug("Suche nach neuen Updates")
            setTextStatus(tr.GetTrans(29))
            Application.DoEvents()

            Dim strUrl As String = "http://updates.example/geocoder/version.asp"
            Dim strResult As String = ""
            Dim wClient As Net.WebClient = New Net.WebClient()

            ' An empty proxy makes the request go out directly, without the system's proxy
            ' settings.
            wClient.Proxy = Net.GlobalProxySelection.GetEmptyWebProxy()

            strResult = New System.Text.UTF8Encoding().GetString(wClient.DownloadData(strUrl))
            ''<variables>
            ''<variable group="" name="Updateversion" value="2.0.1.0;" description="" />
            ''</variables>
            Dim p1 As Integer = strResult.IndexOf("=")
            Dim p2 As Integer = strResult.IndexOf(";")
            ' Throws when "=" or ";" is missing or ";" comes first, because the length is then
            ' negative; the Catch turns this into False.
            strResult = strResult.Substring(p1 + 1, p2 - p1 - 1)
            versionWeb = strResult

            Dim webversion() As String = Split(strResult, ".")
            Dim aversion() As String = Split(version, ".")
            'check if actual version is lower than actual
            If Integer.Parse(webversion(0)) > Integer.Parse(aversion(0)) Then
                Return True
            End If
            If Integer.Parse(webversion(0)) = Integer.Parse(aversion(0)) And Integer.Parse(webversion(1)) > Integer.Parse(aversion(1)) Then
                Return True
            End If
            If Integer.Parse(webversion(0)) = Integer.Parse(aversion(0)) And Integer.Parse(webversion(1)) = Integer.Parse(aversion(1)) And Integer.Parse(webversion(2)) > Integer.Parse(aversion(2)) Then
                Return True
            End If
            fileoperations.WriteDebug("Keine neuen Updates gefunden.")
            Return False
        Catch ex As Exception
            fileoperations.WriteDebug("Updatesuche(Fehler):" & ex.ToString)
            Return False
        End Try
    End Function
    Private Sub NachUpdatesSuchenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Any language other than "DE" opens the English help page.
    ''' </summary>
    Private Sub HilfeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HilfeToolStripMenuItem1.Click
        Select Case language
            Case "DE"
                Process.Start("http://de.wiki.example/wiki/index.php/Geocoder#Geocoder")
            Case Else
                Process.Start("http://en.wiki.example/wiki/index.php/Geocoder#Geocoder")
        End Select

    End Sub
    Private Sub ÜberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÜberToolStripMenuItem.Click
        About.ShowDialog()
    End Sub
    ''' <summary>
    ''' loadedDB("") takes the empty-name branch, which resets the title and disables the controls.
    ''' The stored last database is then cleared, so the next start opens none, and the grid is
    ''' detached from its data.
    ''' </summary>
    Private Sub CloseProject()
        'loadeddbname, dontload, percentageoffset_low, percentageoffset_high
        loadedDB("")
        fileoperations.writelastdb("")
        grid.DataSource = Nothing
        grid.DataBindings.Clear()

    End Sub
    Private Sub ProjektSchließenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjektSchließenToolStripMenuItem.Click
        CloseProject()
    End Sub

    Private Sub DebuggingLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Reads the saved language when language.cfg exists. Otherwise it writes "DE" and returns it.
    ''' SwitchLanguage treats any value other than "ENG" as German.
    ''' </summary>
    Private Function GetLanguage() As String
        If fileoperations.existfile(Application.StartupPath & "\language.cfg") Then
            Return fileoperations.GetLanguage
        Else
            fileoperations.SetLanguage("DE")
            Return "DE"
        End If
    End Function
    ''' <summary>
    ''' Saves the choice, ticks the matching menu item and rebuilds tr before any text is read from
    ''' it. Then it translates all controls, refills both combos and reloads the grid. The order of
    ''' the filter items must match the indexes used in cmb_filter_SelectedIndexChanged and
    ''' createfilter.
    ''' </summary>
    Private Sub SwitchLanguage(ByVal lang As String)
        Select Case lang

            Case "ENG"
                fileoperations.SetLanguage("ENG")
                Me.DeutschToolStripMenuItem.Checked = False
                Me.EnglischToolStripMenuItem.Checked = True
                language = "ENG"
                tr = New Translation(Me.language)

            Case Else
                fileoperations.SetLanguage("DE")
                Me.DeutschToolStripMenuItem.Checked = True
                Me.EnglischToolStripMenuItem.Checked = False
                language = "DE"
                tr = New Translation(Me.language)
        End Select

        'Form Translation
        L_load.Text = tr.GetTrans(1)
        btn_ReloadTable.Text = tr.GetTrans(2)
        frm_grpbox1.Text = tr.GetTrans(3)
        L_Field.Text = tr.GetTrans(4)
        L_contains.Text = tr.GetTrans(5)
        btn_OK.Text = tr.GetTrans(6)
        btn_DeleteDisplayed.Text = tr.GetTrans(7)
        btn_GeocodeDisplayed.Text = tr.GetTrans(8)
        btn_ImportDisplayed.Text = tr.GetTrans(9)

        'Tab/Menue/Statusbar
        DateiToolStripMenuItem.Text = tr.GetTrans(10)
        NeuesProjektToolStripMenuItem.Text = tr.GetTrans(11)
        ProjektÖffnenToolStripMenuItem.Text = tr.GetTrans(12)
        ProjektSchließenToolStripMenuItem.Text = tr.GetTrans(13)
        BeendenToolStripMenuItem.Text = tr.GetTrans(14)

        ImportToolStripMenuItem.Text = tr.GetTrans(15)
        CSVDateiToolStripMenuItem.Text = tr.GetTrans(16)
        AdressdatenbankLöschenToolStripMenuItem.Text = tr.GetTrans(17)

        NachUpdatesSuchenToolStripMenuItem1.Text = tr.GetTrans(18)


        EinstellungenToolStripMenuItem.Text = tr.GetTrans(19)
        ZugangsschlüsselToolStripMenuItem.Text = tr.GetTrans(20)
        DebuggingToolStripMenuItem1.Text = tr.GetTrans(21)
        DebuggingLöschenToolStripMenuItem1.Text = tr.GetTrans(22)

        SpracheToolStripMenuItem.Text = tr.GetTrans(23)
        DeutschToolStripMenuItem.Text = tr.GetTrans(24)
        EnglischToolStripMenuItem.Text = tr.GetTrans(25)
        HilfeToolStripMenuItem.Text = tr.GetTrans(26)
        HilfeToolStripMenuItem1.Text = tr.GetTrans(26)
        ÜberToolStripMenuItem.Text = tr.GetTrans(27)

        'Combobox füllen

        cmb_filter.Items.Clear()
        ' Nine entries for indexes 0 to 8. Index 8 must stay the free-search entry because
        ' createfilter enables the search controls only for it.
        cmb_filter.Items.Add(tr.GetTrans(34))
        cmb_filter.Items.Add(tr.GetTrans(35))
        cmb_filter.Items.Add(tr.GetTrans(36))
        cmb_filter.Items.Add(tr.GetTrans(37))
        cmb_filter.Items.Add(tr.GetTrans(38))
        cmb_filter.Items.Add(tr.GetTrans(39))
        cmb_filter.Items.Add(tr.GetTrans(40))
        cmb_filter.Items.Add(tr.GetTrans(41))
        cmb_filter.Items.Add(tr.GetTrans(42))

        ' Raises SelectedIndexChanged, which resets the search controls. lastwheresql is kept, so
        ' the reload below keeps the previous filter while the combo shows its first entry.
        cmb_filter.SelectedIndex = 0

        cmb_feldname.Items.Clear()
        ' These six texts are the ones btn_OK_Click compares against translations 43 to 48.
        cmb_feldname.Items.Add(tr.GetTrans(43))
        cmb_feldname.Items.Add(tr.GetTrans(44))
        cmb_feldname.Items.Add(tr.GetTrans(45))
        cmb_feldname.Items.Add(tr.GetTrans(46))
        cmb_feldname.Items.Add(tr.GetTrans(47))
        cmb_feldname.Items.Add(tr.GetTrans(48))

        cmb_feldname.SelectedIndex = 0

        DatensatzBearbeitenToolStripMenuItem.Text = tr.GetTrans(143)
        DatensatzLöschenToolStripMenuItem.Text = tr.GetTrans(144)

        ' The grid is reloaded so it is shown again under the new language with the stored filter.
        localDB.readDB(0, 100, Me.lastwheresql)
        Me.setStatusbar(0)
        Me.setTextStatus("")
        Application.DoEvents()

    End Sub
    Private Sub EnglischToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglischToolStripMenuItem.Click
        SwitchLanguage("ENG")
    End Sub

    Private Sub DeutschToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeutschToolStripMenuItem.Click
        SwitchLanguage("DE")
    End Sub
    ''' <summary>
    ''' Enables the same six controls that DisableControls disables. DoEvents paints the change at
    ''' once, before or after the long row loops.
    ''' </summary>
    Private Sub EnableControls()
        btn_DeleteDisplayed.Enabled = True
        btn_GeocodeDisplayed.Enabled = True
        btn_ImportDisplayed.Enabled = True
        btn_ReloadTable.Enabled = True
        cmb_filter.Enabled = True
        CSVDateiToolStripMenuItem.Enabled = True

        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Called before long operations so they cannot be started twice while walkgrid runs DoEvents;
    ''' the menu items other than the CSV import stay usable.
    ''' </summary>
    Private Sub DisableControls()
        btn_DeleteDisplayed.Enabled = False
        btn_GeocodeDisplayed.Enabled = False
        btn_ImportDisplayed.Enabled = False
        btn_ReloadTable.Enabled = False
        cmb_filter.Enabled = False
        CSVDateiToolStripMenuItem.Enabled = False

        Application.DoEvents()

    End Sub
    Private Sub NachUpdatesSuchenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NachUpdatesSuchenToolStripMenuItem1.Click
        UpdateCheck()

    End Sub
    Private Sub DebuggingToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DebuggingToolStripMenuItem1.Click
        If Me.DebuggingToolStripMenuItem1.Checked Then
            DebuggingToolStripMenuItem1.Checked = False
        Else
            DebuggingToolStripMenuItem1.Checked = True
        End If
    End Sub
    Private Sub DebuggingLöschenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DebuggingLöschenToolStripMenuItem1.Click
        ' Deletes the debug file in the program folder; a message appears only when deletefile
        ' reports success, and a failure shows nothing.
        Dim succdeleted As Boolean = fileoperations.deletefile(Application.StartupPath & "\debug_output.yfd")
        If succdeleted Then
            MsgBox(tr.GetTrans(108), MsgBoxStyle.OkOnly, Form1.programName)
        End If

    End Sub

End Class
