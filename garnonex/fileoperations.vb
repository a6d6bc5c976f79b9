' Reads and writes small settings files in the application's startup folder (grid.cfg, key.cfg,
' db.cfg, language.cfg), each holding 'name=value' lines, and builds cyverex.kml. The readers scan
' line by line, match a line's prefix, take the value through stripvalue, and either set fields on
' Form1 or pass the value to Form1.loadedDB. WriteDebug appends timestamped lines to
' debug_output.yfd only while Form1's debugging menu item is checked, and most functions here log
' through it. KML output needs StartKML first, which recreates the file, then any number of
' WriteKmlPosition calls, then EndKML.
Imports System.IO
Module fileoperations

    Public Function existfile(ByVal thisfile As String) As Boolean
        If File.Exists(thisfile) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' When File.Delete throws, this shows a localized error box and returns False instead of
    ''' raising. StartKML does not look at the result.
    ''' </summary>
    Public Function deletefile(ByVal thisfile As String) As Boolean
        Try
            File.Delete(thisfile)
            Return True
        Catch ex As Exception
            MsgBox(Form1.tr.GetTrans(124) & ex.Message, MsgBoxStyle.Critical, Form1.programName)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The StreamWriter constructor truncates an existing grid.cfg, so the file ends up with just
    ''' the one gridcols line that readsettings parses. Errors go to a message box and are not
    ''' rethrown.
    ''' </summary>
    Public Sub writesettings()
        Try
            Dim sw As New System.IO.StreamWriter(Application.StartupPath & "\grid.cfg")
            sw.WriteLine("gridcols=" & createarraystring(Form1.gridcols))
            sw.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Form1.programName)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites key.cfg with one line per key, using the two prefixes readkey looks for.
    ''' </summary>
    Public Sub writekey(ByVal key_company As String, ByVal key_import As String)
        Try
            Dim sw As New System.IO.StreamWriter(Application.StartupPath & "\key.cfg")
            sw.WriteLine("key_company=" & key_company)
            sw.WriteLine("key_import=" & key_import)
            sw.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Form1.programName)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites db.cfg with the single db= line that readdb reads back.
    ''' </summary>
    Public Sub writelastdb(ByVal db As String)
        Try
            Dim sw As New System.IO.StreamWriter(Application.StartupPath & "\db.cfg")
            sw.WriteLine("db=" & db)
            sw.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Form1.programName)
        End Try
    End Sub

    ''' <summary>
    ''' Each line starting with 'db=' has its value passed to Form1.loadedDB, together with the two
    ''' offsets unchanged. The result only reports whether Form1.rtikey is non-empty afterwards, so
    ''' a missing db.cfg is not treated as an error.
    ''' </summary>
    Public Function readdb(Optional ByVal percentageoffset_low As Integer = 0, Optional ByVal percentageoffset_high As Integer = 100) As Boolean
        Dim path As String = Application.StartupPath
        Dim fileinfo As New FileInfo(path & "\db.cfg")
        If fileinfo.Exists Then
            Dim cfgfile As System.IO.StreamReader = File.OpenText(path & "\db.cfg")
            Dim line As String

            Do While Not cfgfile.EndOfStream
                line = cfgfile.ReadLine
                If Len(line) > 0 Then

                    If Microsoft.VisualBasic.Left(line, "db=".Length) = "db=" Then
                        Form1.loadedDB(stripvalue(line), True, percentageoffset_low, percentageoffset_high)
                    End If

                End If
            Loop
            cfgfile.Close()
            Application.DoEvents()

        End If
        Application.DoEvents()

        If Len(Form1.rtikey) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' A later duplicate key line overwrites an earlier one. The result is True only when both keys
    ''' are non-empty after reading. Keys already held on Form1 therefore still count when key.cfg
    ''' is absent.
    ''' </summary>
    Public Function readkey() As Boolean
        Dim path As String = Application.StartupPath
        Dim fileinfo As New FileInfo(path & "\key.cfg")
        If fileinfo.Exists Then
            Dim cfgfile As System.IO.StreamReader = File.OpenText(path & "\key.cfg")
            Dim line As String

            Do While Not cfgfile.EndOfStream
                line = cfgfile.ReadLine
                If Len(line) > 0 Then
                    If Microsoft.VisualBasic.Left(line, "key_company=".Length) = "key_company=" Then
                        Form1.rtikey = stripvalue(line)
                    End If
                    If Microsoft.VisualBasic.Left(line, "key_import=".Length) = "key_import=" Then
                        Form1.rti_import_key = stripvalue(line)
                    End If
                End If
            Loop
            cfgfile.Close()
            Application.DoEvents()
        End If
        Application.DoEvents()

        If Len(Form1.rtikey) > 0 And Len(Form1.rti_import_key) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns False in every case, whether or not grid.cfg exists or was parsed.
    ''' </summary>
    Public Function readsettings() As Boolean
        Dim path As String = Application.StartupPath
        Dim fileinfo As New FileInfo(path & "\grid.cfg")
        If fileinfo.Exists Then
            Using cfgfile As System.IO.StreamReader = File.OpenText(path & "\grid.cfg")
            Dim line As String

            Do While Not cfgfile.EndOfStream
                line = cfgfile.ReadLine

                If Len(line) > 0 Then

                    If Microsoft.VisualBasic.Left(line, "gridcols=".Length) = "gridcols=" Then

                        ' Needs at least Form1.highfieldingrid + 1 comma-separated integers. Fewer
                        ' values, or a non-number, throw here, and nothing in this function
                        ' catches it; Using still closes the file.
                        Dim tString As String = stripvalue(line)
                        Dim tArray() As String = Split(tString, ",")
                        Dim count2 As Integer = 0
                        ' Example: if Form1.highfieldingrid is 20, this reads values 0 to 20, the
                        ' same 21 values that createarraystring writes. Any further values are
                        ' ignored.
                        For count2 = 0 To Form1.highfieldingrid
                            Form1.gridcols(count2) = CInt(tArray(count2))
                        Next
                    End If
                End If
            Loop
            End Using
            Application.DoEvents()
        End If
        Application.DoEvents()
        Return False
    End Function

    ''' <summary>
    ''' If the log file is missing, this creates it empty and calls itself once; that second call
    ''' finds the file and takes the append branch. Write errors show a message box and are not
    ''' rethrown, so the caller carries on.
    ''' </summary>
    Public Sub WriteDebug(ByVal message As String)
        If Form1.DebuggingToolStripMenuItem1.Checked = True Then
            Dim filepath As String = Application.StartupPath & "\debug_output.yfd"
            If System.IO.File.Exists(filepath) Then
                Try
                    ' FileMode.Append opens the file positioned at its end and is only allowed
                    ' with write access. Each message therefore adds one line stamped with Now in
                    ' the current culture's format.
                    Dim file As New System.IO.FileStream(filepath, IO.FileMode.Append, IO.FileAccess.Write)
                    Dim strwrite As New System.IO.StreamWriter(file)
                    strwrite.WriteLine(Now.ToString & ": " & message)
                    strwrite.Close()
                    file.Close()
                Catch ex As Exception
                    MsgBox(Form1.tr.GetTrans(125) & ex.ToString & Form1.tr.GetTrans(126), MsgBoxStyle.Critical, Form1.programName)
                End Try
            Else
                Try
                    Dim fs As System.IO.FileStream = System.IO.File.Create(filepath)
                    fs.Close()
                    WriteDebug(message)
                Catch ex As Exception
                    MsgBox(Form1.tr.GetTrans(127) & ex.ToString & Form1.tr.GetTrans(126), MsgBoxStyle.Critical, Form1.programName)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Joins elements 0 to 20 with commas and no trailing comma, for example 80, 120, … gives
    ''' '80,120,…'. The array needs at least 21 elements, or the indexing throws.
    ''' </summary>
    Private Function createarraystring(ByVal thisobject() As Integer) As String
        Dim i As Integer = 0
        Dim tmp As String = ""
        For i = 0 To 20
            If tmp.Length > 0 Then tmp = tmp & ","
            tmp = tmp & thisobject(i).ToString
        Next
        Return tmp
    End Function

    ''' <summary>
    ''' Any exception is logged through WriteDebug and turned into False rather than shown to the
    ''' user. The StreamWriter replaces the file's contents with one language= line.
    ''' </summary>
    Public Function SetLanguage(ByVal language As String) As Boolean
        Try
            WriteDebug("SetLanguage: Sprache wird festgelegt: " & language)
            Dim filepath As String = Application.StartupPath & "\language.cfg"
            If existfile(filepath) Then
                ' muss nix tun
            Else
                Dim fs As System.IO.FileStream = System.IO.File.Create(filepath)
                fs.Close()
            End If
            Dim sw As New System.IO.StreamWriter(filepath)
            sw.WriteLine("language=" & language)
            sw.Close()
            WriteDebug("SetLanguage: Sprache festgelegt: " & language)
            Return True
        Catch ex As Exception
            WriteDebug("SetLanguage: Fehler: " & ex.ToString)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Only the first line is read, and the text after its first '=' is returned. For example,
    ''' 'language=EN' gives IndexOf 8 and Substring(9), which is 'EN'; a line without '=' is
    ''' returned whole because IndexOf gives -1. A missing file is first created holding DE. Any
    ''' failure returns DE, including an empty file, where ReadLine gives Nothing and Substring
    ''' throws.
    ''' </summary>
    Public Function GetLanguage() As String
        Try
            WriteDebug("GetLanguage: Sprache wird ermittelt")
            Dim filepath As String = Application.StartupPath & "\language.cfg"
            Dim result As String = ""
            If existfile(filepath) Then
                ' muss nix tun
            Else
                SetLanguage("DE")
            End If
            Dim sr As New System.IO.StreamReader(filepath)
            result = sr.ReadLine
            sr.Close()
            result = result.Substring(result.IndexOf("=") + 1)
            WriteDebug("GetLanguage: Sprache ermittelt: " & result)
            Return result
        Catch ex As Exception
            WriteDebug("GetLanguage: Fehler: " & ex.ToString)
            Return "DE"
        End Try
    End Function


#Region "KML Functions"

    ''' <summary>
    ''' Appends one line only when cyverex.kml already exists, so StartKML must have run first;
    ''' otherwise the call does nothing. Errors are logged and not raised, so the KML functions
    ''' above cannot tell that a write failed.
    ''' </summary>
    Public Sub WriteLineKML(ByVal text As String)
        Dim filepath As String = Application.StartupPath & "\cyverex.kml"

        Try
            WriteDebug("WriteLineKML - Text:" & text)

            If (existfile(filepath)) Then
                Dim file As New System.IO.FileStream(filepath, IO.FileMode.Append, IO.FileAccess.Write)
                Dim strwrite As New System.IO.StreamWriter(file)
                strwrite.WriteLine(text)
                strwrite.Close()
                file.Close()
            End If

        Catch ex As Exception
            WriteDebug("ERROR: WriteLineKML - Fehler:" & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Any old file is deleted and a new empty one created, then the XML declaration, the KML 2.2
    ''' root element with its namespace, Document, and a name taken from Form1.programName are
    ''' written. The kml and Document elements stay open until EndKML closes them.
    ''' </summary>
    Public Function StartKML() As Boolean
        Dim filepath As String = Application.StartupPath & "\cyverex.kml"

        Try
            WriteDebug("CreateKML: Start")
            If (existfile(filepath)) Then
                deletefile(filepath)
            End If
            Dim fs As System.IO.FileStream = System.IO.File.Create(filepath)
            fs.Close()

            WriteLineKML("<?xml version=""1.0"" encoding=""UTF-8""?>")
            WriteLineKML("<kml xmlns=""http://www.opengis.net/kml/2.2"">")
            WriteLineKML(vbTab & "<Document>")
            WriteLineKML(vbTab & vbTab & "<name>" & Form1.programName & "</name>")

            WriteDebug("CreateKML: End")
            Return True
        Catch ex As Exception
            WriteDebug("ERROR: CreateKML - Fehler:" & ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Closes the Document and kml elements opened by StartKML. Returns True even when WriteLineKML
    ''' could not write, because that method catches its own errors.
    ''' </summary>
    Public Function EndKML() As Boolean
        Try
            WriteDebug("EndKML: Start")
            WriteLineKML(vbTab & "</Document>")
            WriteLineKML("</kml>")
            WriteDebug("EndKML: End")
            Return True
        Catch ex As Exception
            WriteDebug("ERROR: EndKML - Fehler:" & ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes one Placemark named '#number'. SecurityElement.Escape turns characters such as &amp;
    ''' and &lt; in the description into XML entities so the file stays well-formed.
    ''' </summary>
    Public Sub WriteKmlPosition(ByVal number As Integer, ByVal description As String, ByVal Lat As Double, ByVal Lon As Double)
        Try
            WriteDebug("WriteKmlPosition: number:" & number.ToString & " - description:" & description & " - Lat:" & Lat.ToString & " Lon:" & Lon.ToString)
            WriteLineKML(vbTab & vbTab & "<Placemark>")
            WriteLineKML(vbTab & vbTab & vbTab & "<name>#" & number.ToString & "</name>")
            WriteLineKML(vbTab & vbTab & vbTab & "<description>" & Security.SecurityElement.Escape(description) & "</description>")
            WriteLineKML(vbTab & vbTab & vbTab & "<Point>")
            ' KML coordinates are longitude, latitude, altitude in that order. ToString follows
            ' the current culture, so a decimal comma is replaced by a point: Lon 8,5 and Lat 47,3
            ' under a German culture become '8.5,47.3,0'.
            WriteLineKML(vbTab & vbTab & vbTab & vbTab & "<coordinates>" & Lon.ToString.Replace(",", ".") & "," & Lat.ToString.Replace(",", ".") & ",0" & "</coordinates>")
            WriteLineKML(vbTab & vbTab & vbTab & "</Point>")
            WriteLineKML(vbTab & vbTab & "</Placemark> ")
            WriteDebug("WriteKmlPosition: End")
            Exit Sub
        Catch ex As Exception
            WriteDebug("ERROR: WriteKmlPosition - Fehler:" & ex.ToString)
        End Try

    End Sub
#End Region

End Module
