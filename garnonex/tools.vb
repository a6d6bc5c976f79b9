''' <summary>
''' Helpers for one address database and a remote geocoding service, plus string utilities for
''' parsing input. import, DeleteAddresses, geocode and CheckRTIKeys each read the keys or a
''' database row (via readrowDB), build a query string whose values all pass through enc, send it as
''' a plain GET with an empty proxy, and act on the text that comes back. geocode hands parsed
''' coordinates to store_geodata or store_geodata_multiple, import marks a row through store_import,
''' and PrepareCountryCode may rewrite a row's land column before the lookup is sent. stripvalue,
''' stripidfromcombobox, MySplit and containsCriticalCharacters are independent text helpers used
''' elsewhere.
''' </summary>
Module tools

    ''' <summary>
    ''' Returns everything after the first "=", or "" when the input is empty, has no "=", or an
    ''' error occurs.
    ''' </summary>
    Public Function stripvalue(ByVal intext As String) As String
        Try
            stripvalue = ""
            If Len(intext) > 0 Then
                If InStr(1, intext, "=") > 0 Then
                    ' Example: "key=a=b" has its first "=" at 4 of 7 characters, so Right takes 7
                    ' - 4 = 3 characters, giving "a=b"; later "=" signs stay in the value.
                    stripvalue = Microsoft.VisualBasic.Right(intext, Len(intext) - InStr(1, intext, "="))
                End If
            End If
            Application.DoEvents()
            Return stripvalue
        Catch ex As Exception
            WriteDebug("tools: stripvalue - Fehler: " & ex.ToString)
            Application.DoEvents()
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uploads one stored address with its coordinates so the remote map holds it; on success the
    ''' row is passed to store_import.
    ''' </summary>
    Public Sub import(ByVal myid As Integer)
        Dim thisaddress As Form1.g_address = readrowDB(myid)

        WriteDebug("tools: import - ID: " & myid.ToString)

        ' Nothing is sent and nothing is logged beyond the ID when the row could not be read.
        If thisaddress.result = Form1.resultcode.ok Then
            Dim strUploadData As String = ""
            ' Both keys and the fixed session value go first, in the same form as in
            ' DeleteAddresses and CheckRTIKeys.
            strUploadData = "?company=" & enc(Form1.rtikey)
            strUploadData = strUploadData & "&key_import=" & enc(Form1.rti_import_key)
            strUploadData = strUploadData & "&sessionkey=" & enc("garnonex")

            strUploadData = strUploadData & "&company_name1=" & enc(thisaddress.firma)
            strUploadData = strUploadData & "&company_name2=" & enc(thisaddress.firma2)
            strUploadData = strUploadData & "&company_street=" & enc(thisaddress.strasse)
            strUploadData = strUploadData & "&company_number=" & enc(thisaddress.hausnummer)
            strUploadData = strUploadData & "&company_zipcode=" & enc(thisaddress.plz)
            strUploadData = strUploadData & "&company_city=" & enc(thisaddress.ort)
            strUploadData = strUploadData & "&company_country=" & enc(thisaddress.land)
            strUploadData = strUploadData & "&company_posdesc=" & enc(thisaddress.posdesc)
            strUploadData = strUploadData & "&company_showonmap=" & enc(thisaddress.showonmap.ToString)

            ' The decimal and Mercator coordinates are sent with ToString, so they follow the
            ' current culture's number format.
            strUploadData = strUploadData & "&company_lat=" & enc(thisaddress.x_dec.ToString)
            strUploadData = strUploadData & "&company_lon=" & enc(thisaddress.y_dec.ToString)
            strUploadData = strUploadData & "&company_latm=" & enc(thisaddress.x_merc.ToString)
            strUploadData = strUploadData & "&company_lonm=" & enc(thisaddress.y_merc.ToString)

            Dim strUploadUrl As String = "https://map.selvenia.de/rti/set_geocode_address.asp" & strUploadData
            Dim uploader As New System.Net.WebClient
            uploader.Encoding = System.Text.Encoding.Default
            ' The empty proxy makes the request go directly, ignoring any system proxy setting.
            uploader.Proxy = Net.GlobalProxySelection.GetEmptyWebProxy()
            Application.DoEvents()
            Try
                Dim response As String = ""
                response = uploader.DownloadString(strUploadUrl)
                ' Only the exact text "SUCCESSFUL" counts as success; any other body is logged as
                ' the error text and the row is left unmarked.
                If response = "SUCCESSFUL" Then
                    store_import(myid)
                    WriteDebug("tools: import - ID: " & myid.ToString & " - Status: Erfolgreich")
                Else
                    WriteDebug("tools: import - ID: " & myid.ToString & " - Fehler: " & response)
                End If
            Catch ex As Exception
                WriteDebug("tools: import - ID: " & myid.ToString & " - Fehler: " & ex.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Asks the service to remove the addresses stored under the current keys, tells the user the
    ''' outcome in a message box and returns whether the reply was "SUCCESSFUL".
    ''' </summary>
    Public Function DeleteAddresses() As Boolean
        WriteDebug("tools: DeleteAdresses: ")
        Dim strUploadData As String = ""
        strUploadData = "?company=" & enc(Form1.rtikey)
        strUploadData = strUploadData & "&key_import=" & enc(Form1.rti_import_key)
        strUploadData = strUploadData & "&sessionkey=" & enc("garnonex")

        Dim strUploadUrl As String = "https://map.selvenia.de/rti/set_geocode_address_delete.asp" & strUploadData
        Dim uploader As New System.Net.WebClient
        uploader.Proxy = Net.GlobalProxySelection.GetEmptyWebProxy()
        Application.DoEvents()
        Try
            Dim response As String = ""
            ' The raw bytes are decoded as UTF-8 here, unlike import and geocode, which use
            ' WebClient.DownloadString with the system default encoding.
            response = (New System.Text.UTF8Encoding()).GetString(uploader.DownloadData(strUploadUrl))
            If response = "SUCCESSFUL" Then
                MsgBox(Form1.tr.GetTrans(139), MsgBoxStyle.OkOnly, Form1.programName)
                WriteDebug("tools: DeleteAdresses: Status: Erfolgreich")
                Return True
            Else
                WriteDebug("tools: DeleteAdresses: Fehler: " & response)
                MsgBox(Form1.tr.GetTrans(140) & response, MsgBoxStyle.OkOnly, Form1.programName)
                Return False
            End If
        Catch ex As Exception
            WriteDebug("tools: DeleteAdresses: Fehler: " & ex.ToString)
            MsgBox(Form1.tr.GetTrans(140) & ex.Message, MsgBoxStyle.OkOnly, Form1.programName)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends one row's street, number, zip, city and country to the lookup, stores what comes back
    ''' and returns the isgeocoded state reached, which stays not_done when the reply is too short
    ''' or unrecognised.
    ''' </summary>
    Public Function geocode(ByVal myid As Integer) As Integer
        WriteDebug("tools: geocode: - ID:" & myid.ToString)
        Dim thisaddress As Form1.g_address = readrowDB(myid)
        If thisaddress.result = Form1.resultcode.ok Then
            Dim strUploadData As String = ""
            strUploadData = "?company=" & enc(Form1.rtikey)
            strUploadData = strUploadData & "&sessionkey=" & enc("garnonex")
            strUploadData = strUploadData & "&street=" & enc(thisaddress.strasse)
            strUploadData = strUploadData & "&number=" & enc(thisaddress.hausnummer)
            strUploadData = strUploadData & "&zip=" & enc(thisaddress.plz)
            strUploadData = strUploadData & "&city=" & enc(thisaddress.ort)
            ' The country is encoded before PrepareCountryCode sees it, so that function matches
            ' and returns encoded text.
            strUploadData = strUploadData & "&country=" & PrepareCountryCode(enc(thisaddress.land), myid)

            Dim strUploadUrl As String = "https://map.selvenia.de/rti/get_geocode.asp" & strUploadData
            Dim uploader As New System.Net.WebClient
            uploader.Encoding = System.Text.Encoding.Default
            uploader.Proxy = Net.GlobalProxySelection.GetEmptyWebProxy()
            Application.DoEvents()
            Try
                Dim response As String = ""
                response = uploader.DownloadString(strUploadUrl)

                Dim r As Form1.isgeocoded = Form1.isgeocoded.not_done
                ' A reply of zero or one characters carries no usable result and only triggers a
                ' message box.
                If Len(response) > 1 Then
                    Dim gc_result As New Form1.g_address
                    gc_result.result = Form1.resultcode.error
                    Dim gc_result_multiple As Boolean = False
                    ' The first character is a status digit compared numerically: 1 not found
                    ' (coordinates zeroed), 2 exact, 3 inexact, 4 several candidates. Any other
                    ' digit leaves the result at error.
                    If Microsoft.VisualBasic.Left(response, 1) = 1 Then
                        gc_result.result = Form1.resultcode.ok
                        r = Form1.isgeocoded.queried_notfound
                        gc_result.x_dec = 0.0
                        gc_result.x_merc = 0
                        gc_result.y_dec = 0.0
                        gc_result.y_merc = 0
                    ElseIf Microsoft.VisualBasic.Left(response, 1) = 2 Then
                        gc_result = splitresponse(response)
                        r = Form1.isgeocoded.queried_exact
                    ElseIf Microsoft.VisualBasic.Left(response, 1) = 3 Then
                        gc_result = splitresponse(response)
                        r = Form1.isgeocoded.queried_unexact
                    ElseIf Microsoft.VisualBasic.Left(response, 1) = 4 Then
                        ' For several candidates nothing is parsed here; the whole reply goes to
                        ' store_geodata_multiple.
                        gc_result.result = Form1.resultcode.ok
                        gc_result_multiple = True
                        r = Form1.isgeocoded.queried_multipleresult
                    End If

                    If gc_result.result = Form1.resultcode.ok Then
                        If gc_result_multiple Then
                            store_geodata_multiple(myid, response)
                        Else
                            Dim storeresult As Integer = 0
                            ' The fifth argument is 1 when a position was found (exact or inexact)
                            ' and 0 for the not-found case, where all four coordinates are zero.
                            If r = Form1.isgeocoded.queried_exact Or r = Form1.isgeocoded.queried_unexact Then
                                storeresult = store_geodata(myid, gc_result.x_dec.ToString, gc_result.y_dec.ToString, gc_result.x_merc.ToString, gc_result.y_merc.ToString, 1, r)
                            Else
                                storeresult = store_geodata(myid, gc_result.x_dec.ToString, gc_result.y_dec.ToString, gc_result.x_merc.ToString, gc_result.y_merc.ToString, 0, r)
                            End If
                        End If
                    Else
                        MsgBox(Form1.tr.GetTrans(141) & gc_result.result.ToString, MsgBoxStyle.OkOnly, Form1.programName)
                    End If
                Else
                    MsgBox("result is short", MsgBoxStyle.OkOnly, Form1.programName)
                End If
                WriteDebug("tools: geocode: - ID:" & myid.ToString & " - Antwort: " & response)
                Return r
            Catch ex As Exception
                WriteDebug("tools: geocode: - ID:" & myid.ToString & " - Fehler: " & ex.ToString)
            End Try
        End If
    End Function

    ''' <summary>
    ''' Parses a status-2 or status-3 reply: after the status digit the body must split on "~" into
    ''' exactly three parts, and the middle part holds "|"-separated fields.
    ''' </summary>
    Private Function splitresponse(ByVal response As String) As Form1.g_address
        Dim result As New Form1.g_address
        result.result = Form1.resultcode.error

        Try
            ' Drops the leading status digit, so "2a~b~c" becomes "a~b~c".
            response = Microsoft.VisualBasic.Right(response, Len(response) - 1)
            Dim rawarray1() As String = Split(response, "~")
            Dim rawarray2() As String
            If rawarray1.Length = 3 Then
                result.result = Form1.resultcode.ok
                rawarray2 = Split(rawarray1(1), "|")
                ' With fewer than nine fields the result stays ok but keeps its default
                ' coordinates and address fields.
                If rawarray2.Length < 9 Then
                    WriteDebug("tools: splitresponse: - rawarray2 short:" & rawarray2.Length.ToString)
                Else
                    ' Field order is Mercator x, Mercator y, decimal x, decimal y, land, ort, plz,
                    ' strasse, hausnummer.
                    result.x_merc = rawarray2(0)
                    result.y_merc = rawarray2(1)
                    ' Decimal coordinates are parsed with the invariant culture, so the service's
                    ' "." decimal point works on any locale.
                    result.x_dec = Double.Parse(rawarray2(2), Globalization.CultureInfo.InvariantCulture)
                    result.y_dec = Double.Parse(rawarray2(3), Globalization.CultureInfo.InvariantCulture)
                    result.land = rawarray2(4)
                    result.ort = rawarray2(5)
                    result.plz = rawarray2(6)
                    result.strasse = rawarray2(7)
                    result.hausnummer = rawarray2(8)
                End If
            Else
                result.result = Form1.resultcode.error
                WriteDebug("tools: splitresponse: - Fehler: Resultat 1")
            End If
        Catch ex As Exception
            WriteDebug("tools: splitresponse: - Fehler:" & ex.ToString)
        End Try
        splitresponse = result
    End Function

    ''' <summary>
    ''' Percent-encodes a string for a query value one character at a time, based on its Asc code;
    ''' on any error it returns translated text 142 instead.
    ''' </summary>
    Public Function enc(ByVal instring As String) As String
        'http://www.freevbcode.com/ShowCode.Asp?ID=460
        Try
            Dim i As Integer
            Dim ch As Integer
            Dim accum As String = ""

            For i = 1 To Len(instring)
                ch = Asc(Mid(instring, i, 1))
                Select Case ch
                    ' Digits, ASCII letters and the punctuation ! $ ' ( ) * - . = _ are copied
                    ' unchanged.
                    Case 48 To 57, 97 To 122, 65 To 90, 33, 36, 39 To 42, 45 To 46, 61, 95
                        accum = accum & Chr(ch)
                    ' Space, tab and carriage return all become "+", and line feed (10) is
                    ' dropped, so "a b" becomes "a+b" and a CR LF pair becomes a single "+".
                    Case 32, 9, 13
                        accum = accum & "+"
                    Case 10
                        ' Ignore these
                    Case Else
                        ' Every other character becomes "%" plus Hex of its code, so "#" (35)
                        ' becomes "%23".
                        accum = accum & "%" & Hex(ch)
                End Select
            Next i

            Return accum
        Catch ex As Exception
            WriteDebug("tools: enc: Fehler:" & ex.ToString)
            Return Form1.tr.GetTrans(142)
        End Try
    End Function

    ''' <summary>
    ''' Reads the number in a "(#n)" marker from a control's Text, returning 0 when it cannot be
    ''' parsed.
    ''' </summary>
    Public Function stripidfromcombobox(ByVal thiscombo As Object) As Integer
        Dim result As Integer = 0
        Try
            ' Example: "Name (#42)" has "(#" at position 6 of 10, so Right keeps 10 - 6 - 1 = 3
            ' characters, "42)"; Left then cuts before ")", giving "42".
            Dim numstr As String = Microsoft.VisualBasic.Right(thiscombo.Text, thiscombo.Text.Length - Microsoft.VisualBasic.InStr(thiscombo.Text, "(#") - 1)
            numstr = Microsoft.VisualBasic.Left(numstr, InStr(numstr, ")") - 1)
            result = CInt(numstr)
        Catch ex As Exception
            WriteDebug("tools: stripidfromcombobox: Fehler: " & ex.ToString)
            result = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Maps common spellings of a few country names to the short codes sent to the lookup, and
    ''' writes the new code back to the daten row so later reads see it.
    ''' </summary>
    Private Function PrepareCountryCode(ByVal Country As String, ByVal ID As Integer) As String
        Dim update As Boolean = False

        ' Matching ignores case, so "deu", "Deu" and "DEU" all become "D". Any value not listed is
        ' returned unchanged and no update is sent.
        Select Case Country.ToUpper
            Case "DE"
                Country = "D"
                update = True
            Case "DEU"
                Country = "D"
                update = True
            Case "BRD"
                Country = "D"
                update = True
            Case "DEUTSCHLAND"
                Country = "D"
                update = True
            Case "FR"
                Country = "F"
                update = True
            Case "FRA"
                Country = "F"
                update = True
            Case "SCH"
                Country = "CH"
                update = True
            Case "ITA"
                Country = "I"
                update = True
            Case "NED"
                Country = "NL"
                update = True
            Case "NIE"
                Country = "NL"
                update = True
            Case "BEL"
                Country = "B"
                update = True
            Case "GER"
                Country = "D"
                update = True
            Case "ÖST"
                Country = "A"
                update = True
            ' Because Country arrives already passed through enc, a non-ASCII letter shows up as
            ' "%" plus hex; this entry covers the encoded form of the line above.
            Case "%D6ST"
                Country = "A"
                update = True
        End Select

        If update Then
            sendsql("UPDATE daten SET land = '" & Country & "' WHERE daten_id = " & ID.ToString)
        End If

        Return Country
    End Function

    ''' <summary>
    ''' Asks the service whether a company key and import key pair is valid; only the exact reply
    ''' "SUCCESSFUL" returns True.
    ''' </summary>
    Public Function CheckRTIKeys(ByVal companyKey As String, ByVal importKey As String) As Boolean
        Try
            WriteDebug("tools: CheckRTIKeys")
            Form1.setTextStatus(Form1.tr.GetTrans(145))
            Application.DoEvents()
            Dim strUploadData As String = ""
            strUploadData = "?company=" & enc(companyKey)
            strUploadData = strUploadData & "&sessionkey=" & enc("garnonex")
            strUploadData = strUploadData & "&key_import=" & enc(importKey)

            Dim strUploadUrl As String = "https://map.selvenia.de/rti/check_firm_import_keys.asp" & strUploadData
            Dim response As String = ""
            Dim uploader As New System.Net.WebClient
            uploader.Proxy = Net.GlobalProxySelection.GetEmptyWebProxy()
            response = (New System.Text.UTF8Encoding()).GetString(uploader.DownloadData(strUploadUrl))
            WriteDebug("tools: CheckRTIKeys: " & response)

            ' On any other reply writekey is called with two empty strings before returning False.
            ' When an exception is thrown, only the status text is set and writekey is not called.
            If response = "SUCCESSFUL" Then
                Return True
            Else
                writekey("", "")
                Return False
            End If
        Catch ex As Exception
            WriteDebug("tools: CheckRTIKeys(Fehler):" & ex.ToString)
            Form1.setTextStatus(Form1.tr.GetTrans(151))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Splits one line into fields on fieldSeperator, keeping separators that fall between a pair
    ''' of textDelimiter characters inside the field; the delimiters themselves stay in the returned
    ''' text.
    ''' </summary>
    Public Function MySplit(ByVal line As String, ByVal textDelimiter As String, ByVal fieldSeperator As String) As String()

        Dim result() As String
        ' Sized to the original length plus one, which is enough because a line of n characters
        ' yields at most n + 1 fields.
        Dim resultarray(line.Length) As String
        resultarray(0) = ""

        ' When the delimiter equals translated text 73, the line is split plainly on the first
        ' character of the separator.
        If textDelimiter = Form1.tr.GetTrans(73) Then
            'wenn kein Anführungszeichen
            result = line.Split(CChar(fieldSeperator))
        Else
            Dim QuoteSeen As Boolean = False
            Dim Quote2Seen As Boolean = False
            Dim tLine As String = ""
            Dim i As Integer = 0
            Dim m As Integer = 0
            Dim charArray() As Char
            ' The end of the line closes the last field as a separator would.
            If line.Length > 0 Then line = line & fieldSeperator
            charArray = line.ToCharArray

            ' Example with delimiter " and separator ;: a;"b;c";d yields a, "b;c" and d, because
            ' the first ; after an opening quote is kept until the closing quote is seen.
            While i < charArray.Length
                If charArray(i) = textDelimiter Then
                    If Not QuoteSeen Then
                        QuoteSeen = True

                    Else
                        Quote2Seen = True

                    End If
                End If
                tLine = tLine & charArray(i)
                ' A field closes at a separator only once both an opening and a closing delimiter
                ' have been seen, and the trailing separator is cut off.
                If tLine.Length > 0 And QuoteSeen And Quote2Seen And charArray(i) = fieldSeperator Then
                    'wenn Zeichen vor und nach der Zelle
                    resultarray(m) = tLine.Substring(0, tLine.Length - 1)
                    tLine = ""
                    m = m + 1
                    QuoteSeen = False
                    Quote2Seen = False

                ElseIf tLine.Length > 0 And QuoteSeen = False And Quote2Seen = False And charArray(i) = fieldSeperator Then
                    resultarray(m) = tLine.Substring(0, tLine.Length - 1)
                    tLine = ""
                    m = m + 1

                End If

                i = i + 1
            End While
            ' An empty line never enters the loop, so m stays 0 and an empty array is returned.
            ReDim result(m - 1)
            For i = 0 To m - 1
                result(i) = resultarray(i)
            Next

        End If

        Return result
    End Function

    ''' <summary>
    ''' Reports which listed fragment occurs in the text, or "" if none does.
    ''' </summary>
    Public Function containsCriticalCharacters(ByVal checkText As String) As String
        Dim result As String = ""
        ' The checks are case-sensitive and each later match overwrites the earlier one, so for
        ' "select a; drop b" the result is "drop " and "DROP " is not found at all.
        If checkText.IndexOf("--") > -1 Then
            result = "--"

        End If
        If checkText.IndexOf("delete ") > -1 Then
            result = "delete "

        End If
        If checkText.IndexOf("select ") > -1 Then
            result = "select "

        End If
        If checkText.IndexOf("drop ") > -1 Then
            result = "drop "

        End If
        If checkText.IndexOf("update ") > -1 Then
            result = "update "

        End If
        If checkText.IndexOf("insert ") > -1 Then
            result = "insert "

        End If
        If checkText.IndexOf("create ") > -1 Then
            result = "create "

        End If
        If checkText.IndexOf("/script") > -1 Then
            result = "/script"

        End If
        If checkText.IndexOf("exec ") > -1 Then
            result = "exec "

        End If
        Return result
    End Function

End Module
