''' <summary>
''' Keeps a local Jet database file whose address records live in the table daten. The module
''' creates the file and the schema, fills the main form's grid, reads single rows, and inserts,
''' updates and deletes records. All queries share one connection held in Form1.DBCMD. connectcmddb
''' puts a freshly opened connection there, and disconnectcmddb closes it and sets it to Nothing;
''' both report the state through Form1.changeDBstate. sendsql opens and closes its own connection,
''' so a caller that holds one closes it first, while selectnextid and countdb open nothing and need
''' the caller's open connection. Setting up the schema takes trycreatedb for the file, then
''' checktable to make a table with only its id column, then checkDB to add the data columns.
''' </summary>
Module localDB
    ''' <summary>
    ''' Column kinds that createcolumn turns into Jet SQL types. The enum is private, so only this
    ''' module passes these values; checkDB uses only int, float, memo and the varchar sizes 3, 10
    ''' and 100.
    ''' </summary>
    Private Enum dbtypes
        int = 1
        varchar_50 = 2
        varchar_250 = 3
        float = 4
        datetime = 5
        autowert = 6
        varchar_10 = 7
        varchar_100 = 8
        varchar_3 = 9
        memo = 10
    End Enum
    ''' <summary>
    ''' Creates an empty Jet 4.0 database file at dbname through a late-bound ADOX Catalog. It
    ''' returns True only when Create returns without an exception; any exception is logged and
    ''' gives False.
    ''' </summary>
    Public Function trycreatedb(ByVal dbname As String) As Boolean
        Dim mret As Boolean
        writeDebug("localDB: trycreatedb (" & dbname & ")")
        Try
            mret = False
            Dim cat As Object
            ' CreateObject binds at run time, so a missing ADOX COM class or Jet provider raises
            ' an exception here and lands in Catch, not at compile time.
            cat = CreateObject("ADOX.Catalog")
            cat.Create( _
            "Provider=Microsoft.Jet.OLEDB.4.0; " _
                & "Data Source=" & dbname)
            ' Only the reference is dropped; the catalog object is given no explicit close call.
            cat = Nothing
            mret = True
        Catch ex1 As Exception
            writeDebug("localDB: trycreatedb (" & dbname & ") - Fehler: " & ex1.ToString)
            mret = False
        End Try
        Return mret
    End Function
    ''' <summary>
    ''' Adds each missing column of daten; existing columns keep their type and data. The daten
    ''' table must exist beforehand, since checkcolumn treats a missing table like a missing column.
    ''' </summary>
    Public Sub checkDB()
        ' Each pair stands alone, so a partly upgraded table gets only the columns it lacks. A
        ' failing alter shows sendsql's message box, and the following pairs still run.
        If Not checkcolumn("poi_id_r", "daten") Then
            createcolumn("poi_id_r", "daten", dbtypes.int)
        End If
        If Not checkcolumn("firma1", "daten") Then
            createcolumn("firma1", "daten", dbtypes.varchar_100)
        End If
        If Not checkcolumn("firma2", "daten") Then
            createcolumn("firma2", "daten", dbtypes.varchar_100)
        End If
        If Not checkcolumn("plz", "daten") Then
            createcolumn("plz", "daten", dbtypes.varchar_10)
        End If
        If Not checkcolumn("ort", "daten") Then
            createcolumn("ort", "daten", dbtypes.varchar_100)
        End If
        If Not checkcolumn("strasse", "daten") Then
            createcolumn("strasse", "daten", dbtypes.varchar_100)
        End If
        If Not checkcolumn("hausnummer", "daten") Then
            createcolumn("hausnummer", "daten", dbtypes.varchar_10)
        End If
        If Not checkcolumn("land", "daten") Then
            createcolumn("land", "daten", dbtypes.varchar_3)
        End If
        If Not checkcolumn("showonmap", "daten") Then
            createcolumn("showonmap", "daten", dbtypes.int)
        End If
        If Not checkcolumn("posdesc", "daten") Then
            createcolumn("posdesc", "daten", dbtypes.varchar_100)
        End If
        If Not checkcolumn("xpos", "daten") Then
            createcolumn("xpos", "daten", dbtypes.float)
        End If
        If Not checkcolumn("ypos", "daten") Then
            createcolumn("ypos", "daten", dbtypes.float)
        End If
        If Not checkcolumn("xposm", "daten") Then
            createcolumn("xposm", "daten", dbtypes.int)
        End If
        If Not checkcolumn("yposm", "daten") Then
            createcolumn("yposm", "daten", dbtypes.int)
        End If
        If Not checkcolumn("is_geocoded", "daten") Then
            createcolumn("is_geocoded", "daten", dbtypes.int)
        End If
        If Not checkcolumn("is_online", "daten") Then
            createcolumn("is_online", "daten", dbtypes.int)
        End If
        If Not checkcolumn("mresult", "daten") Then
            ' mresult is a memo column; store_geodata_multiple writes it and get_geodata_multiple
            ' reads it back.
            createcolumn("mresult", "daten", dbtypes.memo)
        End If
    End Sub
    ''' <summary>
    ''' Builds and sends an ALTER TABLE statement for one column, with the names inserted unquoted.
    ''' For example, ("plz", "daten", varchar_10) becomes "alter table daten add plz varchar(10)".
    ''' Every enum member has its own case, so Case Else only catches an integer cast to dbtypes
    ''' that matches no member, and then nothing is sent.
    ''' </summary>
    Private Sub createcolumn(ByVal column As String, ByVal tablename As String, ByVal type As dbtypes)
        Dim thistype As String = ""
        Dim tmpsql As String
        Select Case type
            Case dbtypes.datetime
                ' A datetime column is created as text of 10 characters, not as a Jet date type.
                thistype = "varchar(10)"
            Case dbtypes.float
                thistype = "float"
            Case dbtypes.int
                thistype = "integer"
            Case dbtypes.varchar_250
                thistype = "varchar(250)"
            Case dbtypes.varchar_50
                thistype = "varchar(50)"
            Case dbtypes.varchar_10
                thistype = "varchar(10)"
            Case dbtypes.varchar_100
                thistype = "varchar(100)"
            Case dbtypes.varchar_3
                thistype = "varchar(3)"
            Case dbtypes.autowert
                ' Makes the column an autoincrementing integer primary key with the constraint
                ' name PKEY.
                thistype = "integer AUTOINCREMENT CONSTRAINT PKEY Primary Key;"
            Case dbtypes.memo
                thistype = "memo"
            Case Else
                Exit Sub
        End Select
        tmpsql = "alter table " & tablename & " add " & column & " " & thistype
        sendsql(tmpsql)
    End Sub
    ''' <summary>
    ''' Returns True when selecting the column runs without an exception. Whether rows come back is
    ''' ignored, so an empty table still gives True. A missing column, a missing table or a
    ''' connection that failed to open all raise an exception and give False. Finally always closes
    ''' the shared connection.
    ''' </summary>
    Private Function checkcolumn(ByVal columnname As String, ByVal tablename As String) As Boolean
        Try
            connectcmddb()
            Dim tmpsql As String = "select " & columnname & " from " & tablename
            Dim mycmd As New System.Data.OleDb.OleDbCommand(tmpsql, Form1.DBCMD)
            mycmd.CommandTimeout = 20
            ' The reader is never read from; the column counts as present because ExecuteReader
            ' succeeded.
            Dim myreader As System.Data.OleDb.OleDbDataReader = mycmd.ExecuteReader(CommandBehavior.SingleResult)
            If myreader.HasRows = True Then
                'Entsprechende Row exisitert
            End If
            myreader.Close()
            myreader = Nothing
            mycmd = Nothing
            Return True
        Catch ex1 As Exception
            Return False
        Finally
            disconnectcmddb()
        End Try
    End Function
    ''' <summary>
    ''' Probes the table the same way checkcolumn does. On failure it logs the error and calls
    ''' createtable. It then returns False, so False means the table was missing and creation was
    ''' attempted, not that creation failed.
    ''' </summary>
    Public Function checktable(ByVal tablename As String) As Boolean
        Try
            writeDebug("localDB: checktable (" & tablename & ")")
            connectcmddb()
            Dim tmpsql As String = "select * from " & tablename
            Dim mycmd As New System.Data.OleDb.OleDbCommand(tmpsql, Form1.DBCMD)
            mycmd.CommandTimeout = 20
            Dim myreader As System.Data.OleDb.OleDbDataReader = mycmd.ExecuteReader(CommandBehavior.SingleResult)
            If myreader.HasRows = True Then
                'Entsprechende Tabelle exisitert
            End If
            myreader.Close()
            myreader = Nothing
            mycmd = Nothing
            Return True
        Catch ex1 As Exception
            writeDebug("localDB: checktable (" & tablename & ") - Fehler: " & ex1.ToString)
            ' The connection is closed before createtable because sendsql opens its own and stores
            ' it in Form1.DBCMD. The Finally disconnect afterwards finds Nothing, which
            ' disconnectcmddb catches and logs.
            disconnectcmddb()
            createtable(tablename)
            Return False
        Finally
            disconnectcmddb()
        End Try
    End Function
    ''' <summary>
    ''' Runs one non-query statement on its own connection. An error is logged and shown in a
    ''' message box but not rethrown, so callers cannot tell success from failure. An empty string
    ''' is not executed, though the connection is still opened and closed.
    ''' </summary>
    Public Sub sendsql(ByVal sqlstring As String)
        Dim mycmd As System.Data.OleDb.OleDbCommand
        ' connectcmddb assigns a new connection to Form1.DBCMD, which is why callers close theirs
        ' before calling here.
        connectcmddb()
        writeDebug("localDB: sendsql(" & sqlstring & ")")
        Try
            If Len(sqlstring) > 0 Then
                mycmd = New System.Data.OleDb.OleDbCommand(sqlstring, Form1.DBCMD)
                mycmd.ExecuteNonQuery()
            End If
        Catch ex1 As Exception
            writeDebug("localDB: sendsql(" & sqlstring & ") - Fehler: " & ex1.ToString)
            MsgBox(ex1.Message, MsgBoxStyle.OkOnly, Form1.programName)
        End Try
        mycmd = Nothing
        disconnectcmddb()
    End Sub
    ''' <summary>
    ''' Builds a Jet connection string from Form1.loadedDBs and opens it. The new object is stored
    ''' in Form1.DBCMD before Open, so when Open fails, False is returned and Form1.DBCMD holds the
    ''' unopened connection while the state is not set to True.
    ''' </summary>
    Public Function connectcmddb() As Boolean
        Try
            Form1.DBCMD = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Form1.loadedDBs & ";")
            Form1.DBCMD.Open()
            Form1.changeDBstate(True)
            Return True
        Catch ex1 As Exception
            writeDebug("localDB: connectcmddb(Fehler): " & ex1.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Closes the shared connection, sets it to Nothing and reports the closed state. When
    ''' Form1.DBCMD is already Nothing, Close raises an exception that is caught and logged; the
    ''' closed state is still reported and the result is False. A second call in a row therefore
    ''' only adds a log entry.
    ''' </summary>
    Public Function disconnectcmddb() As Boolean
        Try
            Form1.DBCMD.Close()
            Form1.DBCMD = Nothing
            Form1.changeDBstate(False)
            Return True
        Catch ex1 As Exception
            writeDebug("localDB: disconnectcmddb(Fehler): " & ex1.ToString)
            Form1.changeDBstate(False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Creates a table holding nothing but its key column, for example "create table daten
    ''' (daten_id integer primary key)". This is the daten_id that every other query in the module
    ''' uses.
    ''' </summary>
    Private Sub createtable(ByVal name As String)
        Dim tmpsql As String = "create table " & name & " (" & name & "_id integer primary key)"
        sendsql(tmpsql)
    End Sub
    ''' <summary>
    ''' Fills a DataTable from daten, sorted by firma1, binds it to Form1.grid and moves the status
    ''' bar from percentageoffset_low to percentageoffset_high while reading. wheresql is appended
    ''' directly after "from daten ", so it must be empty or a full clause: "where ort='X'" gives
    ''' "select * from daten where ort='X' order by firma1". When the connection cannot be opened,
    ''' nothing is loaded and only the status text is cleared.
    ''' </summary>
    Public Sub readDB(Optional ByVal percentageoffset_low As Integer = 0, Optional ByVal percentageoffset_high As Integer = 100, Optional ByVal wheresql As String = "")
        If connectcmddb() = True Then
            Dim myheader As Integer
            writeDebug("localDB: readDB - wheresql:" & wheresql)
            Dim mydatabase As New DataSet("newDataSet")
            Dim mytable As New DataTable("daten")
            Dim id As New DataColumn("ID", GetType(System.Int32))
            ' Most headers are translated texts from Form1.tr. Rows and grid widths below look the
            ' columns up by the same GetTrans calls, so the keys must match. The second company
            ' column is the same text plus "2", which keeps the two names distinct.
            Dim firma1 As New DataColumn(Form1.tr.GetTrans(43))
            Dim firma2 As New DataColumn(Form1.tr.GetTrans(43) + "2")
            Dim plz As New DataColumn(Form1.tr.GetTrans(44))
            Dim ort As New DataColumn(Form1.tr.GetTrans(45))
            Dim strasse As New DataColumn(Form1.tr.GetTrans(47))
            Dim hausnummer As New DataColumn(Form1.tr.GetTrans(62))
            Dim land As New DataColumn(Form1.tr.GetTrans(46))
            ' The show-on-map column is typed Boolean, unlike the string columns around it.
            Dim show As New DataColumn(Form1.tr.GetTrans(63), System.Type.GetType("System.Boolean"))
            Dim posdesc As New DataColumn(Form1.tr.GetTrans(48))
            Dim lat As New DataColumn("Lat")
            Dim lon As New DataColumn("Lon")
            Dim latm As New DataColumn("LatM")
            Dim lonm As New DataColumn("LonM")
            Dim percentindicator As New DataColumn(Form1.tr.GetTrans(64))
            Dim statindicator As New DataColumn(Form1.tr.GetTrans(68))
            With mytable.Columns
                .AddRange(New DataColumn() {id, firma1, firma2, plz, ort, strasse, hausnummer, land})
            End With
            ' The DataTable columns end up in this order: ID 0, firma1 1, firma2 2, plz 3, ort 4,
            ' strasse 5, hausnummer 6, land 7, show 8, posdesc 9, Lat 10, Lon 11, LatM 12, LonM
            ' 13, then the geocode status 14 and the online column 15. The index loop over
            ' Form1.gridcols below works by position.
            mytable.Columns.Add(show)
            With mytable.Columns
                .AddRange(New DataColumn() {posdesc, lat, lon, latm, lonm, percentindicator, statindicator})
            End With
            mydatabase.Tables.Add(mytable)
            Dim selectsql As String
            Dim countsql As String
            Dim countallsql As String
            ' countsql uses the same filter as selectsql and gives myrows, the denominator of the
            ' progress bar. countallsql ignores the filter and gives the total that is shown in
            ' Label3.
            selectsql = "select * from daten " & wheresql & " order by firma1"
            countsql = "select count(*) as mcounter1 from daten " & wheresql
            countallsql = "select count(*) as mcounter2 from daten "
            Dim myrows As Integer
            Dim myrowsall As Integer
            myrows = 0
            myrowsall = 0
            Dim mycmd1 As New System.Data.OleDb.OleDbCommand(countsql, Form1.DBCMD)
            mycmd1.CommandTimeout = 20
            Dim myreader1 As System.Data.OleDb.OleDbDataReader = mycmd1.ExecuteReader(CommandBehavior.SingleResult)
            If myreader1.HasRows = True Then
                'Anzahl Zeilen holen ...
                Do While myreader1.Read
                    ' A count query returns one row, so the loop assigns once.
                    myrows = myreader1("mcounter1")
                Loop
            End If
            myreader1.Close()
            myreader1 = Nothing
            mycmd1 = Nothing
            Dim mycmd2 As New System.Data.OleDb.OleDbCommand(countallsql, Form1.DBCMD)
            mycmd2.CommandTimeout = 20
            Dim myreader2 As System.Data.OleDb.OleDbDataReader = mycmd2.ExecuteReader(CommandBehavior.SingleResult)
            If myreader2.HasRows = True Then
                'Anzahl Zeilen holen ...
                Do While myreader2.Read
                    myrowsall = myreader2("mcounter2")
                Loop
            End If
            myreader2.Close()
            myreader2 = Nothing
            mycmd2 = Nothing
            Dim myreadvalue As Integer
            Dim percentagevalue As Integer
            Dim percentagegridspace As Integer
            ' percentagegridspace is the width of the progress range this call may use, for
            ' example 40 for a range from 20 to 60.
            percentagegridspace = percentageoffset_high - percentageoffset_low
            myreadvalue = 0
            percentagevalue = 0
            Dim mycmd As New System.Data.OleDb.OleDbCommand(selectsql, Form1.DBCMD)
            mycmd.CommandTimeout = 20
            Dim myreader As System.Data.OleDb.OleDbDataReader = mycmd.ExecuteReader(CommandBehavior.SingleResult)
            If myreader.HasRows = True Then
                'Datensätze verarbeiten - Anzahl der zu lesenden ($myrows) 
                Do While myreader.Read
                    myreadvalue = myreadvalue + 1
                    ' For example, with myrows 200, low 20 and high 60, row 50 gives 50*100/200 =
                    ' 25, then 40/100*25 = 10, then 10+20 = 30. Math.Round by default rounds
                    ' halves to the even neighbour.
                    percentagevalue = Math.Round(myreadvalue * 100 / myrows, 0)
                    percentagevalue = Math.Round(percentagegridspace / 100 * percentagevalue, 0)
                    percentagevalue = percentagevalue + percentageoffset_low
                    Form1.setTextStatus("Lese " & myreadvalue.ToString & "/" & myrows.ToString)
                    Form1.setStatusbar(percentagevalue)
                    Dim datenrow As DataRow = mytable.NewRow()
                    datenrow("ID") = CInt(myreader("daten_id").ToString)
                    datenrow(Form1.tr.GetTrans(43)) = myreader("Firma1").ToString
                    datenrow(Form1.tr.GetTrans(43) + "2") = myreader("firma2").ToString
                    datenrow(Form1.tr.GetTrans(47)) = myreader("strasse").ToString
                    datenrow(Form1.tr.GetTrans(62)) = myreader("hausnummer").ToString
                    datenrow(Form1.tr.GetTrans(44)) = myreader("plz").ToString
                    datenrow(Form1.tr.GetTrans(45)) = myreader("ort").ToString
                    datenrow(Form1.tr.GetTrans(46)) = myreader("land").ToString
                    datenrow(Form1.tr.GetTrans(48)) = myreader("posdesc").ToString
                    ' showonmap text "1" becomes True. Anything else becomes False, including
                    ' NULL, whose ToString is empty.
                    If myreader("showonmap").ToString = "1" Then
                        datenrow(Form1.tr.GetTrans(63)) = True
                    Else
                        datenrow(Form1.tr.GetTrans(63)) = False
                    End If
                    ' An empty or NULL is_geocoded shows an empty status. A number is compared
                    ' with each Form1.isgeocoded value and mapped to its translated text; a number
                    ' that matches none leaves the cell unset.
                    If myreader("is_geocoded").ToString.Length > 0 Then
                        If CDbl(myreader("is_geocoded").ToString) = Form1.isgeocoded.not_done Then
                            datenrow(Form1.tr.GetTrans(64)) = ""
                        ElseIf CDbl(myreader("is_geocoded").ToString) = Form1.isgeocoded.queried_exact Then
                            datenrow(Form1.tr.GetTrans(64)) = Form1.tr.GetTrans(65)
                        ElseIf CDbl(myreader("is_geocoded").ToString) = Form1.isgeocoded.queried_unexact Then
                            datenrow(Form1.tr.GetTrans(64)) = Form1.tr.GetTrans(66)
                        ElseIf CDbl(myreader("is_geocoded").ToString) = Form1.isgeocoded.queried_multipleresult Then
                            datenrow(Form1.tr.GetTrans(64)) = Form1.tr.GetTrans(49)
                        ElseIf CDbl(myreader("is_geocoded").ToString) = Form1.isgeocoded.queried_notfound Then
                            datenrow(Form1.tr.GetTrans(64)) = Form1.tr.GetTrans(67)
                        End If
                    Else
                        datenrow(Form1.tr.GetTrans(64)) = ""
                    End If
                    ' is_online goes to the grid as raw text, not as a flag.
                    datenrow(Form1.tr.GetTrans(68)) = myreader("is_online").ToString
                    ' xpos fills Lat, ypos Lon, xposm LatM and yposm LonM, each as text.
                    datenrow("Lat") = myreader("xpos").ToString
                    datenrow("Lon") = myreader("ypos").ToString
                    datenrow("LatM") = myreader("xposm").ToString
                    datenrow("LonM") = myreader("yposm").ToString
                    ' DoEvents after each row lets the form repaint the status text and bar while
                    ' the reader is still open.
                    Application.DoEvents()
                    mytable.Rows.Add(datenrow)
                Loop
            End If
            myreader.Close()
            myreader = Nothing
            mycmd = Nothing
            ' Works around Mono's DataGridView, whose bound new row adds blank rows and loses the
            ' typed record: there the view adds no rows, and an empty row at the end is typed into.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                mytable.DefaultView.AllowNew = False
                mytable.Rows.Add(mytable.NewRow())
            End If

            Form1.grid.DataSource = mytable
            Form1.storegridwidth = False
            'Headerbreite setzen
            Form1.grid.Columns("ID").Width = 40
            Form1.grid.Columns(Form1.tr.GetTrans(43)).Width = 150
            Form1.grid.Columns(Form1.tr.GetTrans(43) + "2").Width = 150
            Form1.grid.Columns(Form1.tr.GetTrans(47)).Width = 150
            Form1.grid.Columns(Form1.tr.GetTrans(62)).Width = 40
            Form1.grid.Columns(Form1.tr.GetTrans(44)).Width = 70
            Form1.grid.Columns(Form1.tr.GetTrans(45)).Width = 100
            Form1.grid.Columns(Form1.tr.GetTrans(46)).Width = 50
            Form1.grid.Columns(Form1.tr.GetTrans(48)).Width = 150
            Form1.grid.Columns(Form1.tr.GetTrans(63)).Width = 60
            Form1.grid.Columns(Form1.tr.GetTrans(64)).Width = 40
            Form1.grid.Columns(Form1.tr.GetTrans(68)).Width = 40
            Form1.grid.Columns("Lat").Width = 80
            Form1.grid.Columns("Lon").Width = 80
            Form1.grid.Columns("LatM").Width = 80
            Form1.grid.Columns("LonM").Width = 80
            ' This clears the grid's property bindings only; the DataSource assigned above stays
            ' in place.
            Form1.grid.DataBindings.Clear()
            ' The stored widths in Form1.gridcols override the fixed widths above for indexes 0 to
            ' highfieldingrid. storegridwidth is False only while the fixed and stored widths are
            ' applied and repainttable runs.
            For myheader = 0 To Form1.highfieldingrid
                Form1.grid.Columns(myheader).Width = Form1.gridcols(myheader)
            Next
            ' The label text is the filtered count, translated text 69, the unfiltered total, then
            ' translated text 70.
            Form1.Label3.Text = myrows.ToString & Form1.tr.GetTrans(69) & myrowsall & Form1.tr.GetTrans(70)
            Form1.repainttable()
            Form1.storegridwidth = True
            disconnectcmddb()
        End If
        ' The status text is cleared whether or not the connection opened.
        Form1.setTextStatus("")
    End Sub
    ''' <summary>
    ''' Reads the row with daten_id myid into a new g_address, filling the name, address,
    ''' coordinate, posdesc and showonmap fields. result is error only when no row matches.
    ''' </summary>
    Public Function readrowDB(ByVal myid As Integer) As Form1.g_address
        Dim myadress As Form1.g_address
        myadress = New Form1.g_address
        Dim dboperation As String
        connectcmddb()
        writeDebug("localDB: readrowDB(" & myid.ToString & ")")
        dboperation = "select * from daten where daten_id=" & myid.ToString
        myadress.result = Form1.resultcode.ok
        Dim mycmd As New System.Data.OleDb.OleDbCommand(dboperation, Form1.DBCMD)
        mycmd.CommandTimeout = 20
        Dim myreader As System.Data.OleDb.OleDbDataReader = mycmd.ExecuteReader(CommandBehavior.SingleResult)
        If myreader.HasRows = True Then
            'Datensätze verarbeiten - Anzahl der zu lesenden ($myrows) 
            Do While myreader.Read
                myadress.result = Form1.resultcode.ok
                myadress.firma = myreader("Firma1").ToString
                myadress.firma2 = myreader("Firma2").ToString
                myadress.strasse = myreader("strasse").ToString
                myadress.hausnummer = myreader("hausnummer").ToString
                myadress.plz = myreader("plz").ToString
                myadress.ort = myreader("ort").ToString
                myadress.land = myreader("land").ToString
                ' A NULL coordinate reads as empty text and becomes 0, so 0 also stands for no
                ' coordinate. Non-empty values are formatted by ToString and parsed by
                ' Double.Parse, both in the current culture, so the value round-trips.
                If myreader("xpos").ToString = "" Then
                    myadress.x_dec = 0
                Else
                    myadress.x_dec = Double.Parse(myreader("xpos").ToString)
                End If
                If myreader("ypos").ToString = "" Then
                    myadress.y_dec = 0
                Else
                    myadress.y_dec = Double.Parse(myreader("ypos").ToString)
                End If
                If myreader("xposm").ToString = "" Then
                    myadress.x_merc = 0
                Else
                    myadress.x_merc = Double.Parse(myreader("xposm").ToString)
                End If
                If myreader("yposm").ToString = "" Then
                    myadress.y_merc = 0
                Else
                    myadress.y_merc = Double.Parse(myreader("yposm").ToString)
                End If
                myadress.posdesc = myreader("posdesc").ToString
                ' Same rule as in readDB: only the text "1" gives 1, and everything else, NULL
                ' included, gives 0.
                If myreader("showonmap").ToString = "1" Then
                    myadress.showonmap = 1
                Else
                    myadress.showonmap = 0
                End If
                Application.DoEvents()
            Loop
        Else
            myadress.result = Form1.resultcode.error
        End If
        myreader.Close()
        myreader = Nothing
        mycmd = Nothing
        disconnectcmddb()

        readrowDB = myadress
    End Function
    ''' <summary>
    ''' Stores the raw result text in mresult and sets is_geocoded to 3 for one row. Quotes are
    ''' doubled by escape_string. The 9999-row check runs even though an update adds no row, so once
    ''' the table holds 9999 rows this update is refused with -2 as well.
    ''' </summary>
    Public Function store_geodata_multiple(ByVal daten_id As Integer, ByVal result As String) As Integer
        'Rückgabe: 
        '0 -> Ok
        '-1 -> Datenübertragung fehlgeschlagen
        '-2 -> Maximale Anzahl erreicht
        Dim myret As Integer
        writeDebug("localdb: store_geodata_multiple - DatenID: " & daten_id.ToString & " - result: " & result)
        myret = -1
        connectcmddb()
        Try
            ' countdb needs the connection opened just above.
            Dim tmpcount As Integer = countdb()
            If tmpcount >= 9999 Then
                myret = -2
            Else
                Dim tmpsql As String
                tmpsql = ""
                tmpsql = tmpsql & "update daten set "
                tmpsql = tmpsql & "mresult='" & escape_string(result) & "',"
                tmpsql = tmpsql & "is_geocoded=3"
                tmpsql = tmpsql & " where daten_id=" & daten_id.ToString
                ' myret is set to 0 before sending because sendsql does not throw. Here 0 means
                ' the update was sent, not that it changed a row. sendsql opens its own
                ' connection, so this one is closed first.
                myret = 0
                disconnectcmddb()
                sendsql(tmpsql)
            End If
        Catch ex1 As Exception
            writeDebug("localdb: store_geodata_multiple - DatenID: " & daten_id.ToString & " - result: " & result & " - Fehler: " & ex1.ToString)
            myret = -1
            MsgBox(ex1.Message, MsgBoxStyle.OkOnly, Form1.programName)
        Finally
            ' After sendsql, Form1.DBCMD is already Nothing, so this disconnect only logs a caught
            ' exception and reports the closed state.
            disconnectcmddb()
        End Try
        Return myret
    End Function
    ''' <summary>
    ''' Sets is_online to 1 for one row; GetCountOnline counts these rows. No row limit or
    ''' confirmation applies.
    ''' </summary>
    Public Sub store_import(ByVal daten_id As Integer)
        Dim tmpsql As String
        tmpsql = "update daten set is_online = 1 where daten_id = " & daten_id.ToString
        sendsql(tmpsql)
    End Sub
    ''' <summary>
    ''' Writes coordinates, showonmap and the geocode flag using positional "?" parameters. The
    ''' OleDb provider binds them by order, so the Add calls must follow the placeholder order, with
    ''' daten_id last. A parse failure raises before the update and makes the result -1. A failing
    ''' execute is caught by the inner Try, shown to the user, and leaves the result at 0.
    ''' </summary>
    Public Function store_geodata(ByVal daten_id As Integer, ByVal x_dec As String, ByVal y_dec As String, ByVal x_merc As String, ByVal y_merc As String, ByVal showonmap As Integer, ByVal geocodeflag As Integer) As Integer
        'Rückgabe: 
        '0 -> Ok
        '-1 -> Datenübertragung fehlgeschlagen
        '-2 -> Maximale Anzahl erreicht
        Dim myret As Integer
        writeDebug("localdb: store_geodata - DatenID: " & daten_id.ToString)
        myret = -1
        connectcmddb()
        Try
            Dim tmpcount As Integer = countdb()
            If tmpcount >= 9999 Then
                myret = -2
            Else
                Dim tmpsql As String
                tmpsql = ""
                tmpsql = tmpsql & "update daten set "
                tmpsql = tmpsql & "xpos=?,"
                tmpsql = tmpsql & "ypos=?,"
                tmpsql = tmpsql & "xposm=?,"
                tmpsql = tmpsql & "yposm=?,"
                tmpsql = tmpsql & "showonmap=?,"
                tmpsql = tmpsql & "is_geocoded=?"
                tmpsql = tmpsql & " where daten_id=?"
                ' The update runs on the connection opened at the start of this function rather
                ' than through sendsql, so no disconnect is needed before it.
                Dim mycmd As New System.Data.OleDb.OleDbCommand(tmpsql, Form1.DBCMD)
                ' Commas in x_dec and y_dec are turned into dots before the invariant parse, so
                ' "8,68" and "8.68" both give 8.68. x_merc and y_merc get no such replacement and
                ' must already use a dot.
                mycmd.Parameters.Add("?", OleDb.OleDbType.Double).Value = Double.Parse(Replace(x_dec, ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                mycmd.Parameters.Add("?", OleDb.OleDbType.Double).Value = Double.Parse(Replace(y_dec, ",", "."), System.Globalization.CultureInfo.InvariantCulture)
                mycmd.Parameters.Add("?", OleDb.OleDbType.Double).Value = Double.Parse(x_merc, System.Globalization.CultureInfo.InvariantCulture)
                mycmd.Parameters.Add("?", OleDb.OleDbType.Double).Value = Double.Parse(y_merc, System.Globalization.CultureInfo.InvariantCulture)
                mycmd.Parameters.Add("?", OleDb.OleDbType.Integer).Value = showonmap
                mycmd.Parameters.Add("?", OleDb.OleDbType.Integer).Value = geocodeflag
                mycmd.Parameters.Add("?", OleDb.OleDbType.Integer).Value = daten_id
                myret = 0
                writeDebug("localDB: sendsql(" & tmpsql & ")")
                Try
                    mycmd.ExecuteNonQuery()
                Catch ex2 As Exception
                    writeDebug("localDB: sendsql(" & tmpsql & ") - Fehler: " & ex2.ToString)
                    MsgBox(ex2.Message, MsgBoxStyle.OkOnly, Form1.programName)
                End Try
                mycmd = Nothing
            End If
        Catch ex1 As Exception
            writeDebug("localdb: store_geodata - DatenID: " & daten_id.ToString & " - Fehler: " & ex1.ToString)
            myret = -1
            MsgBox(ex1.Message, MsgBoxStyle.OkOnly, Form1.programName)
        Finally
            disconnectcmddb()
        End Try
        Return myret
    End Function
    ''' <summary>
    ''' Inserts a new row when daten_id is 0 or less, otherwise updates that row. Each field is
    ''' first checked by containscriticalcharacters; the first finding shows a message and returns
    ''' -1, and the Finally still closes the connection. Note that an update returns 0, not
    ''' daten_id; only an insert returns the id.
    ''' </summary>
    Public Function store_daten(ByVal daten_id As Integer, ByVal firma1 As String, ByVal firma2 As String, ByVal plz As String, ByVal ort As String, ByVal strasse As String, ByVal hausnummer As String, ByVal land As String, ByVal showonmap As Integer, ByVal posdesc As String) As Integer
        'Rückgabe: 
        'Daten-ID (neue bzw. verwendete)
        '-1 -> Datenübertragung fehlgeschlagen
        '-2 -> Maximale Anzahl erreicht
        Dim myret As Integer
        myret = -1
        writeDebug("localdb: store_daten - DatenID: " & daten_id.ToString)
        connectcmddb()
        Try
            Dim tmpcount As Integer = countdb()
            If tmpcount >= 9999 Then
                myret = -2
            Else
                'Überprüfen, ob kritische Zeichenfolgen vorhanden sind
                Dim isbad As String
                isbad = containscriticalcharacters(Left(firma1, 100))
                If isbad <> "" Then
                    MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & isbad & vbNewLine & "Der Datensatz (Firma:" & Left(firma1, 100) & ") kann nicht übernommen!", MsgBoxStyle.OkOnly, "Fehler")
                    myret = -1
                    Return myret
                End If
                isbad = containscriticalcharacters(Left(firma2, 100))
                If isbad <> "" Then
                    MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & isbad & vbNewLine & "Der Datensatz (Firma2:" & Left(firma2, 100) & ") kann nicht übernommen!", MsgBoxStyle.OkOnly, "Fehler")
                    myret = -1
                    Return myret
                End If
                isbad = containscriticalcharacters(Left(plz, 100))
                If isbad <> "" Then
                    MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & isbad & vbNewLine & "Der Datensatz (plz:" & Left(plz, 100) & ") kann nicht übernommen!", MsgBoxStyle.OkOnly, "Fehler")
                    myret = -1
                    Return myret
                End If
                isbad = containscriticalcharacters(Left(ort, 100))
                If isbad <> "" Then
                    MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & isbad & vbNewLine & "Der Datensatz (ort:" & Left(ort, 100) & ") kann nicht übernommen!", MsgBoxStyle.OkOnly, "Fehler")
                    myret = -1
                    Return myret
                End If
                isbad = containscriticalcharacters(Left(strasse, 100))
                If isbad <> "" Then
                    MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & isbad & vbNewLine & "Der Datensatz (strasse:" & Left(strasse, 100) & ") kann nicht übernommen!", MsgBoxStyle.OkOnly, "Fehler")
                    myret = -1
                    Return myret
                End If
                isbad = containscriticalcharacters(Left(hausnummer, 10))
                If isbad <> "" Then
                    MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & isbad & vbNewLine & "Der Datensatz (hausnummer:" & Left(hausnummer, 10) & ") kann nicht übernommen!", MsgBoxStyle.OkOnly, "Fehler")
                    myret = -1
                    Return myret
                End If
                isbad = containscriticalcharacters(Left(land, 3))
                If isbad <> "" Then
                    MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & isbad & vbNewLine & "Der Datensatz (land:" & Left(land, 3) & ") kann nicht übernommen!", MsgBoxStyle.OkOnly, "Fehler")
                    myret = -1
                    Return myret
                End If
                isbad = containscriticalcharacters(Left(posdesc, 100))
                If isbad <> "" Then
                    MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & isbad & vbNewLine & "Der Datensatz (posdesc:" & Left(posdesc, 100) & ") kann nicht übernommen!", MsgBoxStyle.OkOnly, "Fehler")
                    myret = -1
                    Return myret
                End If
                ' Each value is cut to its column width (100, 10 or 3) before its quotes are
                ' doubled and it is wrapped in quotes. O'Neil becomes 'O''Neil', which Jet stores
                ' as O'Neil within the width.
                firma1 = "'" & escape_string(Left(firma1, 100)) & "'"
                firma2 = "'" & escape_string(Left(firma2, 100)) & "'"
                plz = "'" & escape_string(Left(plz, 10)) & "'"
                ort = "'" & escape_string(Left(ort, 100)) & "'"
                strasse = "'" & escape_string(Left(strasse, 100)) & "'"
                hausnummer = "'" & escape_string(Left(hausnummer, 10)) & "'"
                land = "'" & escape_string(Left(land, 3)) & "'"
                posdesc = "'" & escape_string(Left(posdesc, 100)) & "'"

                Dim tmpsql As String
                Dim newid As Integer
                tmpsql = ""
                If daten_id > 0 Then
                    tmpsql = tmpsql & "update daten set "
                    tmpsql = tmpsql & "firma1=" & firma1 & ","
                    tmpsql = tmpsql & "firma2=" & firma2 & ","
                    tmpsql = tmpsql & "plz=" & plz & ","
                    tmpsql = tmpsql & "ort=" & ort & ","
                    tmpsql = tmpsql & "strasse=" & strasse & ","
                    tmpsql = tmpsql & "hausnummer=" & hausnummer & ","
                    tmpsql = tmpsql & "land=" & land & ","
                    ' showonmap is an Integer and goes into the SQL as a bare number.
                    tmpsql = tmpsql & "showonmap=" & showonmap & ","
                    tmpsql = tmpsql & "posdesc=" & posdesc
                    tmpsql = tmpsql & " where daten_id=" & daten_id.ToString
                    myret = 0
                Else
                    ' selectnextid reads the highest id over the connection that is still open;
                    ' with a highest daten_id of 41 the new row gets 42.
                    newid = selectnextid()
                    tmpsql = tmpsql & "insert into daten (daten_id,firma1,firma2,plz,ort,strasse,hausnummer,land,showonmap,posdesc) values("
                    tmpsql = tmpsql & newid.ToString & ","
                    tmpsql = tmpsql & firma1 & ","
                    tmpsql = tmpsql & firma2 & ","
                    tmpsql = tmpsql & plz & ","
                    tmpsql = tmpsql & ort & ","
                    tmpsql = tmpsql & strasse & ","
                    tmpsql = tmpsql & hausnummer & ","
                    tmpsql = tmpsql & land & ","
                    tmpsql = tmpsql & showonmap & ","
                    tmpsql = tmpsql & posdesc
                    tmpsql = tmpsql & ")"
                    myret = newid
                End If
                ' sendsql runs on its own connection, so the one opened above is closed first.
                ' sendsql leaves Form1.DBCMD as Nothing, so nothing after this line may use
                ' Form1.DBCMD. The disconnect in Finally then finds Nothing and resets the state
                ' through its Catch.
                disconnectcmddb()
                sendsql(tmpsql)
            End If
        Catch ex1 As Exception
            writeDebug("localdb: store_geodata - DatenID: " & daten_id.ToString & " - Fehler: " & ex1.ToString)
            myret = -1
            MsgBox(ex1.Message, MsgBoxStyle.OkOnly, Form1.programName)
        Finally
            disconnectcmddb()
        End Try
        Return myret
    End Function
    ''' <summary>
    ''' Returns the highest daten_id plus 1, or 1 for an empty table, and needs an open Form1.DBCMD.
    ''' Ids freed at the top are reused: with rows 1 to 5 and row 5 deleted, the next id is 5 again.
    ''' </summary>
    Private Function selectnextid() As Integer
        Dim mynextid As Integer = 0
        Dim tmpsql As String
        tmpsql = "select top 1 daten_id from daten order by daten_id desc"
        Dim mycmd As New System.Data.OleDb.OleDbCommand(tmpsql, Form1.DBCMD)
        mycmd.CommandTimeout = 20
        Dim myreader As System.Data.OleDb.OleDbDataReader = mycmd.ExecuteReader(CommandBehavior.SingleResult)
        If myreader.HasRows = True Then
            'Anzahl Zeilen holen ...
            Do While myreader.Read
                mynextid = CInt(myreader("daten_id").ToString) + 1
            Loop
        Else
            mynextid = 1
        End If
        myreader.Close()
        myreader = Nothing
        mycmd = Nothing
        Return mynextid
    End Function
    ''' <summary>
    ''' Returns the number of rows in daten over the caller's open connection. The count text is
    ''' converted implicitly to Integer.
    ''' </summary>
    Private Function countdb() As Integer
        Dim myret As Integer = 0
        Dim tmpsql As String
        tmpsql = "select count(*) as mcounter from daten"
        Dim mycmd As New System.Data.OleDb.OleDbCommand(tmpsql, Form1.DBCMD)
        mycmd.CommandTimeout = 20
        Dim myreader As System.Data.OleDb.OleDbDataReader = mycmd.ExecuteReader(CommandBehavior.SingleResult)
        If myreader.HasRows = True Then
            'Anzahl Zeilen holen ...
            Do While myreader.Read
                ' The count arrives as text and is converted to Integer on assignment.
                myret = myreader("mcounter").ToString
            Loop
        Else
            myret = 0
        End If
        myreader.Close()
        myreader = Nothing
        mycmd = Nothing
        Return myret
    End Function
    ''' <summary>
    ''' When demand is True, the row is deleted only if the user answers Yes to the translated
    ''' question; otherwise it is deleted at once. The status bar is reset to 0 in every case.
    ''' </summary>
    Public Sub delete(ByVal thisid As Integer, ByVal demand As Boolean)
        writeDebug("localdb: delete - DatenID: " & thisid.ToString)
        If demand = True Then
            Select Case MsgBox("ID: " & thisid.ToString & Form1.tr.GetTrans(72), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Form1.programName)
                Case MsgBoxResult.Yes
                    Dim tmpsql As String
                    tmpsql = "delete from daten where daten_id=" & thisid.ToString
                    sendsql(tmpsql)
            End Select
        Else
            Dim tmpsql As String
            tmpsql = "delete from daten where daten_id=" & thisid.ToString
            sendsql(tmpsql)
        End If
        Form1.setStatusbar(0)
    End Sub
    ''' <summary>
    ''' Returns the mresult text of the row; a missing row and a NULL value both give "".
    ''' </summary>
    Public Function get_geodata_multiple(ByVal daten_id As Integer) As String

        Dim tmpsql As String
        Dim myret As String = ""
        connectcmddb()

        tmpsql = "select mresult from daten where daten_id=" & daten_id.ToString
        Dim mycmd As New System.Data.OleDb.OleDbCommand(tmpsql, Form1.DBCMD)
        mycmd.CommandTimeout = 20
        Dim myreader As System.Data.OleDb.OleDbDataReader = mycmd.ExecuteReader(CommandBehavior.SingleResult)

        If myreader.HasRows = True Then

            'Datensätze einlesen
            Do While myreader.Read
                myret = myreader("mresult").ToString
                Application.DoEvents()
            Loop

        End If

        myreader.Close()
        myreader = Nothing
        mycmd = Nothing
        disconnectcmddb()
        Return myret

    End Function
    ''' <summary>
    ''' Unlike store_daten, no truncation, no critical-character check and no 9999 limit apply here.
    ''' The daten_id is the next free one, as store_daten takes it.
    ''' </summary>
    Public Sub InsertNewAdress(ByVal firma1 As String, ByVal firma2 As String, ByVal plz As String, ByVal ort As String, ByVal strasse As String, ByVal hausnummer As String, ByVal land As String, ByVal posdesc As String)
        'This subroutine allows you to create a new Record in the table "daten"
        Dim dboperation As String
        ' A connection is opened only to read the next id and is closed before sendsql opens its
        ' own. showonmap is not set here, so the new row shows False in readDB and 0 in readrowDB.
        connectcmddb()
        Dim newid As Integer = selectnextid()
        disconnectcmddb()
        dboperation = "INSERT INTO " _
                    & "DATEN (daten_id,firma1,firma2,plz,ort,strasse,hausnummer,land,posdesc) VALUES " _
                    & "(" & newid.ToString & ",'" & escape_string(firma1) & "','" & escape_string(firma2) & "','" & escape_string(plz) & "','" _
                    & escape_string(ort) & "','" & escape_string(strasse) & "','" & escape_string(hausnummer) & "','" _
                    & escape_string(land) & "','" & escape_string(posdesc) & "')"
        'Perform data operation
        sendsql(dboperation)
    End Sub
    ''' <summary>
    ''' Removes every row of daten without asking; afterwards selectnextid starts again at 1.
    ''' </summary>
    Public Sub DeleteAllRecords()
        Dim dboperation As String
        dboperation = "Delete * From daten"
        'Perform data operation
        sendsql(dboperation)
    End Sub
    ''' <summary>
    ''' Counts the rows with is_online = 1. " AND is_online = 1" is appended to whereSql, so a
    ''' non-empty whereSql must begin with "where": "where land='DE'" gives "... from daten where
    ''' land='DE' AND is_online = 1".
    ''' </summary>
    Public Function GetCountOnline(ByVal whereSql As String) As Integer
        connectcmddb()
        Dim mycount As Integer
        Dim tmpsql As String = ""

        If whereSql.Length > 0 Then
            'wenn wheresql gesetzt
            tmpsql = "select count(daten_id) As anzahl from daten " & whereSql & " AND is_online = 1"
        Else
            'wenn wheresql NICHT gesetzt
            tmpsql = "select count(daten_id) As anzahl from daten where is_online = 1"
        End If


        Dim mycmd As New System.Data.OleDb.OleDbCommand(tmpsql, Form1.DBCMD)
        mycmd.CommandTimeout = 20
        Dim myreader As System.Data.OleDb.OleDbDataReader = mycmd.ExecuteReader(CommandBehavior.SingleResult)
        If myreader.HasRows = True Then
            'Datensätze einlesen
            myreader.Read()
            ' The count arrives as text and is converted to Integer; mycount stays 0 when no row
            ' is returned.
            mycount = myreader("anzahl").ToString
            Application.DoEvents()
        End If
        myreader.Close()
        myreader = Nothing
        mycmd = Nothing
        disconnectcmddb()
        Return mycount
    End Function

    ''' <summary>
    ''' Returns True when at least one row equals all eight given values. The OleDb provider binds
    ''' parameters by position and not by their @ names, so the Add calls must stay in the order of
    ''' the placeholders. A NULL field never equals a parameter, so a row with a NULL in any of
    ''' these columns is never counted.
    ''' </summary>
    Public Function CheckDouble(ByVal firma1 As String, ByVal firma2 As String, ByVal street As String, ByVal hnr As String, ByVal postcode As String, ByVal city As String, ByVal country As String, ByVal posdesc As String) As Boolean
        connectcmddb()
        Dim mycount As Integer
        Dim tmpsql As String = ""
        tmpsql = "select count(daten_id) As anzahl From Daten Where"
        tmpsql = tmpsql & " firma1 = @firma1"
        tmpsql = tmpsql & " AND firma2 = @firma2"
        tmpsql = tmpsql & " AND strasse = @street"
        tmpsql = tmpsql & " AND hausnummer = @hnr"
        tmpsql = tmpsql & " AND plz = @postcode"
        tmpsql = tmpsql & " AND ort = @city"
        tmpsql = tmpsql & " AND land = @country"
        tmpsql = tmpsql & " AND posdesc = @posdesc"

        Dim command As New OleDb.OleDbCommand(tmpsql, Form1.DBCMD)
        command.Parameters.Add("@firma1", OleDb.OleDbType.Char, 100)
        command.Parameters("@firma1").Value = firma1
        command.Parameters.Add("@firma2", OleDb.OleDbType.Char, 100)
        command.Parameters("@firma2").Value = firma2
        command.Parameters.Add("@street", OleDb.OleDbType.Char, 100)
        command.Parameters("@street").Value = street
        command.Parameters.Add("@hnr", OleDb.OleDbType.Char, 10)
        command.Parameters("@hnr").Value = hnr
        command.Parameters.Add("@postcode", OleDb.OleDbType.Char, 10)
        command.Parameters("@postcode").Value = postcode
        command.Parameters.Add("@city", OleDb.OleDbType.Char, 100)
        command.Parameters("@city").Value = city
        command.Parameters.Add("@country", OleDb.OleDbType.Char, 3)
        command.Parameters("@country").Value = country
        command.Parameters.Add("@posdesc", OleDb.OleDbType.Char, 100)
        command.Parameters("@posdesc").Value = posdesc

        command.CommandTimeout = 20
        Dim myreader As System.Data.OleDb.OleDbDataReader = command.ExecuteReader()
        If myreader.HasRows = True Then
            'Datensätze einlesen
            myreader.Read()
            mycount = myreader("anzahl").ToString
            Application.DoEvents()
        End If
        myreader.Close()
        myreader = Nothing
        command = Nothing
        disconnectcmddb()

        ' mycount holds the converted count, or 0 when no row was returned.
        If mycount > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Doubles each single quote so that the text can sit inside a quoted SQL literal; "it's"
    ''' becomes "it''s".
    ''' </summary>
    Private Function escape_string(ByVal instring As String) As String
        Return Replace(instring, "'", "''")
    End Function
End Module
