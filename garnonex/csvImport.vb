' Runs a dialog that imports address records from a delimited text file into localDB. The user
' picks a file and sets the quote character, field separator and line end. The check step then
' reads the first record, splits it with MySplit, and builds the headers table and eight mapping
' combos, where each combo index matches a headers slot holding a source column position. The
' start step reads the file character by character, keeping line ends inside quotes as data, then
' maps, cleans, truncates and screens each field, resolves duplicates through localDB.CheckDouble
' and stores the record. checkconditions enforces the step order: changing any format option
' disables mapping and start until the check runs again.
Imports System.IO

Public Class csvImport
    ''' <summary>
    ''' Column table built by the check step. Slot 0 is an empty entry and slots 1 to n hold one
    ''' column each, in the order the mapping combos list them, so a combo's SelectedIndex indexes
    ''' straight into this array; it has 5001 slots.
    ''' </summary>
    Dim headers(5000) As header
    ''' <summary>
    ''' name is the text shown in the mapping combos and itemnr is the zero-based position of the
    ''' column in a split record, kept as text and converted with CInt at import; filled marks the
    ''' slots in use.
    ''' </summary>
    Private Structure header
        Dim name As String
        Dim filled As String
        Dim itemnr As String
    End Structure
    ''' <summary>
    ''' Closes the dialog with a Cancel result; DisableControls turns this button off while an
    ''' import runs.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    ''' <summary>
    ''' Shows the file dialog for a single file; the chosen path is handled in openfile_FileOk, not
    ''' here.
    ''' </summary>
    Private Sub btn_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_open.Click
        openfile.Multiselect = False
        openfile.ShowDialog()
    End Sub
    ''' <summary>
    ''' Runs when the user confirms a file. The path goes into filebox, which every later step
    ''' reads; if existfile reports it missing, the path is cleared, so checkconditions keeps the
    ''' check step disabled.
    ''' </summary>
    Private Sub openfile_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles openfile.FileOk
        WriteDebug("Import: OpenFile")
        filebox.Text = openfile.FileName
        If Not existfile(filebox.Text) Then
            WriteDebug("Import: OpenFile - Datei(" & openfile.FileName & ") nicht gefunden")
            MsgBox(Form1.tr.GetTrans(101), MsgBoxStyle.OkOnly, Form1.programName)
            filebox.Text = ""
        Else
            WriteDebug("Import: OpenFile- Datei(" & openfile.FileName & ") gefunden")
        End If
        checkconditions()
    End Sub
    ''' <summary>
    ''' Returns the first record of the file with its line end removed, using the same character
    ''' loop as the import so quoted line breaks stay in the record. It returns an empty string when
    ''' the file is missing, or when the file ends before a line end outside quotes, for example a
    ''' one-line file with no trailing line end.
    ''' </summary>
    Private Function readheadline() As String
        Dim charcounter As Integer
        Dim tmptext As String
        Dim eol As Boolean
        Dim eolstr As String
        Dim txtdelimiter As Boolean
        readheadline = ""
        ' Maps the line-end choice to the characters searched for; any unmatched text, including
        ' the default Windows choice, becomes CR LF.
        eolstr = cmb_zeilenende.Text
        If eolstr = "Unix <CR>" Then
            eolstr = vbCr
        ElseIf eolstr = "<LF>" Then
            eolstr = vbLf
        Else
            eolstr = vbCrLf
        End If
        charcounter = 0
        eol = False

        If existfile(filebox.Text) Then
            Dim tmpchar As Char
            Dim linefeed As Boolean
            ' Encoding.Default is the same encoding the import uses, so the header and the records
            ' are decoded alike.
            Dim readob As StreamReader = New StreamReader(filebox.Text, System.Text.Encoding.Default)

            linefeed = False
            txtdelimiter = False
            tmptext = ""
            tmpchar = Nothing
            ' Reads one character at a time because a record may span physical lines when a line
            ' end falls inside a quoted value.
            While Not readob.EndOfStream And Not eol
                tmpchar = ChrW(readob.Read())
                charcounter += 1
                ' Each quote character flips txtdelimiter, so after an odd number of quotes the
                ' reader is inside a quoted value and line ends count as data. With the translated
                ' third quote choice the flag is held off.
                If tmpchar = cmb_begrenzer.Text Then
                    If cmb_begrenzer.Text = Form1.tr.GetTrans(73) Then
                        txtdelimiter = False
                    Else
                        If cmb_begrenzer.Text = tmpchar Then
                            If txtdelimiter = False Then
                                txtdelimiter = True
                            Else
                                txtdelimiter = False
                            End If
                        End If
                    End If
                End If
                tmptext &= tmpchar

                'Check if a linefeed char was read
                If Len(tmptext) > 1 Then
                    ' This check starts only once two characters are buffered, so a CR LF end must
                    ' be fully present. With a one-character line end, a line holding only that
                    ' character is not taken as an end and joins the next line.
                    If Strings.Right(tmptext, Len(eolstr)) = eolstr Then
                        linefeed = True
                    Else
                        linefeed = False
                    End If
                End If
                ' A record ends only when the buffer ends in the line end and no quoted value is
                ' open. Example with CR LF: for a,"b<CR><LF>c",d<CR><LF> the first CR LF is passed
                ' because the quote is open, and the result is a,"b<CR><LF>c",d.
                If Len(tmptext) > 0 And txtdelimiter = False And linefeed = True Then
                    tmptext = Strings.Left(tmptext, Len(tmptext) - Len(eolstr))
                    readheadline = tmptext
                    eol = True
                End If
            End While
            readob.Close()
            System.Windows.Forms.Application.DoEvents()
        End If
        System.Windows.Forms.Application.DoEvents()
    End Function
    ''' <summary>
    ''' Sets which dialog steps are usable. The plain call, used by every option change, enables the
    ''' file group, and enables the format group and check button once a path exists; it disables
    ''' mapping, options and start, so a changed format forces a new check. byuser=True, used after
    ''' a successful check, also enables mapping, options and start and shows the check label.
    ''' forcestop=True keeps the plain state even when byuser is set.
    ''' </summary>
    Private Sub checkconditions(Optional ByVal byuser As Boolean = False, Optional ByVal forcestop As Boolean = False)
        Me.grp1.Enabled = True
        Me.grp2.Enabled = False
        Me.L_importCheck.Visible = False

        Me.grp4.Enabled = False
        Me.grp5.Enabled = False
        Me.btn_importcheck.Enabled = False
        Me.btn_importstart.Enabled = False


        If filebox.Text <> "" Then
            grp2.Enabled = True
            btn_importcheck.Enabled = True
        End If

        If forcestop = True Then
            Exit Sub
        ElseIf byuser = True Then
            L_importCheck.Visible = True

            grp4.Enabled = True
            grp5.Enabled = True
            ' Each successful check resets the mode to append, so delete-all must be chosen again
            ' after every check.
            rb_append.Checked = True
            btn_importstart.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Sets the translated captions and fills the option combos with fixed choices and defaults:
    ''' double quote, comma, Windows line end, first row as header, and the first duplicate choice.
    ''' It then clears the path and the header table so the dialog starts at the file step.
    ''' </summary>
    Private Sub csvImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Form1.tr.GetTrans(74)
        HilfeToolStripMenuItem.Text = Form1.tr.GetTrans(26)
        HilfeToolStripMenuItem1.Text = Form1.tr.GetTrans(26)
        L_step1.Text = Form1.tr.GetTrans(75)
        L_step2.Text = Form1.tr.GetTrans(76)
        L_step3.Text = Form1.tr.GetTrans(77)
        L_step4.Text = Form1.tr.GetTrans(78)
        L_step5.Text = Form1.tr.GetTrans(79)
        L_step6.Text = Form1.tr.GetTrans(80)
        grp1.Text = Form1.tr.GetTrans(81)
        btn_open.Text = Form1.tr.GetTrans(82)
        grp2.Text = Form1.tr.GetTrans(83)
        L_seperator.Text = Form1.tr.GetTrans(84)
        L_TextDelimiter.Text = Form1.tr.GetTrans(85)
        L_headrow.Text = Form1.tr.GetTrans(86)
        chk_firstrowishead.Text = Form1.tr.GetTrans(87)
        L_eol.Text = Form1.tr.GetTrans(88)
        L_fieldnamesort.Text = Form1.tr.GetTrans(89)
        btn_importcheck.Text = Form1.tr.GetTrans(90)
        L_importCheck.Text = Form1.tr.GetTrans(163)
        grp4.Text = Form1.tr.GetTrans(91)
        L_sourcefield.Text = Form1.tr.GetTrans(92)
        L_DefaultText.Text = Form1.tr.GetTrans(93)
        L_CheckDefaultText.Text = Form1.tr.GetTrans(94)
        L_company1.Text = Form1.tr.GetTrans(43) & "1"
        L_company2.Text = Form1.tr.GetTrans(43) & "2"
        L_city.Text = Form1.tr.GetTrans(45)
        L_postcode.Text = Form1.tr.GetTrans(44)
        L_country.Text = Form1.tr.GetTrans(46)
        L_street.Text = Form1.tr.GetTrans(47)
        L_hnr.Text = Form1.tr.GetTrans(62)
        L_posdesc.Text = Form1.tr.GetTrans(48)
        grp5.Text = Form1.tr.GetTrans(99)
        rb_delete.Text = Form1.tr.GetTrans(95)
        rb_append.Text = Form1.tr.GetTrans(96)
        L_duplicates.Text = Form1.tr.GetTrans(159)
        btn_importstart.Text = Form1.tr.GetTrans(97)
        btn_close.Text = Form1.tr.GetTrans(98)
        ToolStripStatusLabel1.Text = Form1.tr.GetTrans(100)

        openfile.Title = Form1.tr.GetTrans(153)
        cmb_begrenzer.Items.Clear()
        ' The third choice is a translated text, not a character. The import compares against that
        ' same text to hold the quote flag off and to skip DeleteDelimiter.
        cmb_begrenzer.Items.Add("""")
        cmb_begrenzer.Items.Add("'")
        cmb_begrenzer.Items.Add(Form1.tr.GetTrans(73))
        cmb_begrenzer.Text = """"

        cmb_trenner.Items.Clear()
        ' <TAB> and <SPC> are display labels; the check and import steps replace them with a tab
        ' or a space before splitting.
        cmb_trenner.Items.Add("<TAB>")
        cmb_trenner.Items.Add(",")
        cmb_trenner.Items.Add(";")
        cmb_trenner.Items.Add("~")
        cmb_trenner.Items.Add("|")
        cmb_trenner.Items.Add("<SPC>")
        cmb_trenner.Text = ","

        cmb_zeilenende.Items.Clear()
        cmb_zeilenende.Items.Add("Windows <CR><LF>")
        cmb_zeilenende.Items.Add("Unix <CR>")
        cmb_zeilenende.Text = "Windows <CR><LF>"

        chk_firstrowishead.Checked = True

        openfile.DefaultExt = ".csv"
        openfile.Filter = Form1.tr.GetTrans(154) & "|*.csv|" & Form1.tr.GetTrans(155) & "|*.*"

        cmb_duplicates.Items.Clear()
        cmb_duplicates.Items.Add(Form1.tr.GetTrans(160))
        cmb_duplicates.Items.Add(Form1.tr.GetTrans(161))
        cmb_duplicates.Items.Add(Form1.tr.GetTrans(162))
        ' Duplicate choice index 0 asks for each record, 1 stores duplicates and 2 skips them, as
        ' handled near the end of the import loop.
        cmb_duplicates.SelectedIndex = 0
        filebox.Text = ""
        checkconditions()
        resetheaders()
    End Sub
    ''' <summary>
    ''' Marks slots 0 to 4999 as unused. Names and positions stay in place, but fillheaders lists
    ''' only filled slots.
    ''' </summary>
    Private Sub resetheaders()
        Dim itemnr As Integer
        itemnr = 0
        For itemnr = 0 To 4999
            headers(itemnr).filled = False
        Next
    End Sub


    ''' <summary>
    ''' Blocks typing in the quote and separator combos so their text always equals one of the
    ''' listed choices that the split and import code compare against.
    ''' </summary>
    Private Sub cmb_begrenzer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmb_begrenzer.KeyPress
        'ignore any key
        e.KeyChar = Nothing

    End Sub

    Private Sub cmb_trenner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmb_trenner.KeyPress
        'ignore any key
        e.KeyChar = Nothing
    End Sub
    ''' <summary>
    ''' Loads one mapping combo with the names of all filled header slots in slot order. Combo index
    ''' i therefore corresponds to headers(i) as long as the filled slots run from 0 without gaps,
    ''' which the check step ensures. The parameter is Object, so the Items and Text calls are late
    ''' bound.
    ''' </summary>
    Private Sub fillheaders(ByVal combo As Object)
        Dim i As Integer
        Dim quot As String
        Dim headername As String
        ' Only the double and single quote are stripped; for the translated third choice quot
        ' becomes empty and names are shown unchanged.
        quot = cmb_begrenzer.Text
        If quot = """" Then
            quot = """"
        ElseIf quot = "'" Then
            quot = "'"
        Else
            quot = ""
        End If
        combo.Items.clear
        i = 0
        headername = ""
        For i = 0 To 4999
            If headers(i).filled = True Then
                headername = headers(i).name
                If (Len(quot)) > 0 Then
                    ' Removes at most one quote from each end, for display only; the stored name
                    ' keeps its quotes. Example: "City" is listed as City.
                    If Strings.Left(headername, 1) = quot Then headername = Strings.Right(headername, Len(headername) - 1)
                    If Strings.Right(headername, 1) = quot Then headername = Strings.Left(headername, Len(headername) - 1)
                End If
                combo.items.add(headername)
            End If
        Next
        ' Clears the shown text, so no column appears chosen until the user picks one.
        combo.text = ""
    End Sub
    ''' <summary>
    ''' Reads and splits the first record, builds the column table, fills all eight mapping combos,
    ''' then enables the later steps. Column positions are recorded before the optional sort so each
    ''' name keeps its original position.
    ''' </summary>
    Private Sub btn_importcheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_importcheck.Click
        Dim counter As Integer
        Dim headline As String
        Dim tmpsplit() As String
        Dim itemnumber() As String
        Dim c As Integer
        Dim trenner As String
        headline = readheadline()
        trenner = cmb_trenner.Text
        If trenner = "<TAB>" Then trenner = vbTab
        If trenner = "<SPC>" Then trenner = " "
        tmpsplit = MySplit(headline, cmb_begrenzer.Text, trenner)
        ' A single field usually means the separator was not found; the message is only
        ' informational and the check continues with one column.
        If tmpsplit.Length = 1 Then
            MsgBox(Form1.tr.GetTrans(156), MsgBoxStyle.Information, Form1.programName)

        End If
        ' itemnumber holds each column's original zero-based position as text, parallel to
        ' tmpsplit.
        ReDim itemnumber(tmpsplit.Length - 1)
        c = 0
        For c = 0 To itemnumber.Length - 1
            itemnumber(c) = c.ToString
        Next

        If chk_sort.Checked = True Then
            ' Array.Sort with a keys and an items array reorders both together, so a sorted name
            ' still carries its column. Example: Name,City,Zip sorts to City,Name,Zip with
            ' positions 1,0,2; picking City (combo index 1) later reads tmpsplit(1) from each
            ' record.
            Array.Sort(tmpsplit, itemnumber)
        End If

        If tmpsplit.Length > 0 Then
            resetheaders()
            'first element is empty
            headers(0).name = ""
            headers(0).itemnr = ""
            headers(0).filled = True
            ' Slots 1 to n take the n columns, one slot above their tmpsplit index because slot 0
            ' is the empty choice.
            For counter = 1 To UBound(tmpsplit) + 1
                headers(counter).filled = True
                ' Without a header row, each name is a translated label plus the slot number and
                ' the position is the slot minus one, so the sorted order is not used. Example:
                ' the third column is listed as the label followed by 3, with position 2.
                If chk_firstrowishead.Checked = True Then
                    headers(counter).name = tmpsplit(counter - 1)
                    headers(counter).itemnr = itemnumber(counter - 1)
                Else
                    headers(counter).name = Form1.tr.GetTrans(102) & counter.ToString
                    headers(counter).itemnr = (counter - 1).ToString
                End If
            Next
            ' All eight combos get the same list, so one column may be mapped to several fields.
            fillheaders(cmb_in_firma1)
            fillheaders(cmb_in_firma2)
            fillheaders(cmb_in_ort)
            fillheaders(cmb_in_plz)
            fillheaders(cmb_in_land)
            fillheaders(cmb_in_strasse)
            fillheaders(cmb_in_hausnummer)
            fillheaders(cmb_in_posdesc)
            checkconditions(True)
        Else
            ' With no fields returned, forcestop keeps mapping and start disabled.
            MsgBox(Form1.tr.GetTrans(103), MsgBoxStyle.OkOnly, Form1.programName)
            checkconditions(True, True)
        End If
    End Sub

    ''' <summary>
    ''' Runs the import. It reads the file record by record, skips the first record when it is a
    ''' header, maps each field through the combos and headers, applies defaults, then cleans,
    ''' truncates and screens the values, resolves duplicates and stores accepted records. Positions
    ''' come from the table built by the check step, so the file must still have that column layout.
    ''' </summary>
    Private Sub btn_importstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_importstart.Click
        Dim charcounter As Integer
        Dim begrenzer As String
        Dim eolstr As String
        Dim txtdelimiter As Boolean
        Dim tmpsplit() As String
        Dim headeravailable As Boolean
        Dim accountcounter As Integer = 0
        Dim firma1 As String
        Dim firma2 As String
        Dim hnr As String
        Dim land As String
        Dim ort As String
        Dim plz As String
        Dim posdesc As String
        Dim strasse As String
        Dim sep As Char
        Dim filename As String
        Dim tmpline As String
        Dim eol As Boolean
        Dim rowcounter As Integer = 0

        ' At least one of the two company fields must be mapped; index 0 is the empty entry, so a
        ' value above 0 means a real column.
        If cmb_in_firma1.SelectedIndex > 0 Or cmb_in_firma2.SelectedIndex > 0 Then
            WriteDebug("Import: Start")


            DisableControls()
            charcounter = 0
            accountcounter = 0
            begrenzer = cmb_begrenzer.Text
            filename = filebox.Text
            ' Assigning the text to a Char keeps its first character; the two label choices are
            ' replaced on the next lines.
            sep = cmb_trenner.Text
            If cmb_trenner.Text = "<TAB>" Then sep = vbTab
            If cmb_trenner.Text = "<SPC>" Then sep = " "
            eolstr = vbCrLf
            headeravailable = chk_firstrowishead.Checked
            firma1 = ""
            firma2 = ""
            hnr = ""
            land = ""
            ort = ""
            plz = ""
            posdesc = ""
            strasse = ""
            ' Unlike readheadline, this uses the combo index: 0 gives CR LF and 1 gives CR.
            Select Case cmb_zeilenende.SelectedIndex
                Case 0
                    eolstr = vbCrLf
                Case 1
                    eolstr = vbCr
            End Select
            charcounter = 0
            eol = False


            'Löschen gegebenenfalls
            If rb_delete.Checked = True Then
                'Alle Daten löschen 
                localDB.DeleteAllRecords()

            End If

            'firma1, firma2, ort, plz,land, straße, hnr, posdesc

            If existfile(filename) Then
                Dim tmpchar As Char
                Dim linefeed As Boolean
                ' The Using block closes the reader however the loop is left, including the early
                ' exits from the critical-character prompts.
                Using readob As StreamReader = New StreamReader(filename, System.Text.Encoding.Default)

                linefeed = False
                txtdelimiter = False
                tmpline = ""
                tmpchar = Nothing

                ' The outer loop handles one record per pass. The inner loop reads characters
                ' until that record ends, or the file does.
                Do Until readob.EndOfStream

                    Do While Not eol And Not readob.EndOfStream
                        ' An exception while reading or checking a character is logged, and the
                        ' loop continues with the next character.
                        Try
                            tmpchar = ChrW(readob.Read())
                            charcounter += 1
                            ' Same quote toggling as readheadline, so line ends read while a quote
                            ' is open stay inside the record.
                            If tmpchar = cmb_begrenzer.Text Then
                                If cmb_begrenzer.Text = Form1.tr.GetTrans(73) Then
                                    txtdelimiter = False
                                Else
                                    If cmb_begrenzer.Text = tmpchar Then
                                        If txtdelimiter = False Then
                                            txtdelimiter = True
                                        Else
                                            txtdelimiter = False
                                        End If
                                    End If
                                End If
                            End If
                            tmpline &= tmpchar

                            If Not tmpchar = ControlChars.Cr Or Not tmpchar = ControlChars.Lf Then
                                ' CheckInvalidQuotes removes a quote that stands inside a value
                                ' rather than at its edge, and prefixes the marker handled below.
                                tmpline = CheckInvalidQuotes(tmpline, begrenzer, sep, eolstr)
                            End If

                        Catch ex As Exception
                            WriteDebug("CSV Import: Fehler: " & ex.ToString)
                        End Try

                        ' The marker means a stray quote was removed, so the quote state it
                        ' toggled is reset and the 7-character marker is taken off the front.
                        ' Example: after abc" the flag is on; reading d gives abcd with the flag
                        ' off, so the next line end can end the record.
                        If tmpline.IndexOf("%FALSE%") > -1 Then
                            txtdelimiter = False
                            tmpline = tmpline.Remove(0, 7)

                        End If


                        If Len(tmpline) > 1 Then
                            If Strings.Right(tmpline, Len(eolstr)) = eolstr Then
                                linefeed = True
                            Else
                                linefeed = False
                            End If

                        End If

                        ' The record is complete once the buffer ends in the line end outside
                        ' quotes; the line end is cut off and the inner loop stops.
                        If Len(tmpline) > 0 And txtdelimiter = False And linefeed = True Then
                            tmpline = Strings.Left(tmpline, Len(tmpline) - Len(eolstr))

                            eol = True

                        End If
                    Loop
                    ' rowcounter counts records, not physical lines, so a quoted multi-line first
                    ' record is skipped as a whole when it is the header.
                    rowcounter += 1
                    'wenn Kopfzeile dann Datensatz 0 lesen, aber erst ab der zweiten Zeile verarbeiten
                    If Not chk_firstrowishead.Checked Or Not rowcounter = 1 Then
                        ' Only the first 100 characters of each record are written to the log.
                        If tmpline.Length > 100 Then
                            WriteDebug(Form1.tr.GetTrans(104) & tmpline.Substring(0, 100))
                        Else
                            WriteDebug(Form1.tr.GetTrans(104) & tmpline.Substring(0, tmpline.Length))
                        End If

                        'Datensatz auseinander nehmen
                        tmpsplit = MySplit(tmpline, begrenzer, sep)
                        ' A short row, such as an empty line, reads the fields it lacks as empty. The
                        ' mapping lists each column once, after an empty first entry.
                        tmpsplit = tmpsplit.Concat(Enumerable.Repeat("", cmb_in_firma1.Items.Count)).ToArray()
                        'Datensatz ablegen
                        If cmb_in_firma1.SelectedIndex > 0 Then
                            ' The combo index selects the header slot, whose itemnr gives the
                            ' zero-based position of the value in this record.
                            firma1 = tmpsplit(CInt(headers(cmb_in_firma1.SelectedIndex).itemnr))
                        Else
                            firma1 = ""
                        End If
                        ' This default rule repeats for every field. With the checkbox on, the
                        ' default fills only an empty value; with it off, any non-empty default
                        ' replaces the file value on every record. Example: file value Berlin,
                        ' default Hamburg; checked keeps Berlin, unchecked stores Hamburg.
                        If chk_def_firma1.Checked = True And firma1 = "" And tb_def_firma1.TextLength > 0 Then
                            firma1 = tb_def_firma1.Text
                        ElseIf chk_def_firma1.Checked = False And tb_def_firma1.TextLength > 0 Then
                            firma1 = tb_def_firma1.Text
                        End If

                        If cmb_in_firma2.SelectedIndex > 0 Then
                            firma2 = tmpsplit(CInt(headers(cmb_in_firma2.SelectedIndex).itemnr))
                        Else
                            firma2 = ""
                        End If
                        If chk_def_firma2.Checked = True And firma2 = "" And tb_def_firma2.TextLength > 0 Then
                            firma2 = tb_def_firma2.Text
                        ElseIf chk_def_firma2.Checked = False And tb_def_firma2.TextLength > 0 Then
                            firma2 = tb_def_firma2.Text
                        End If

                        If cmb_in_ort.SelectedIndex > 0 Then
                            ort = tmpsplit(CInt(headers(cmb_in_ort.SelectedIndex).itemnr))
                        Else
                            ort = ""
                        End If

                        If chk_def_ort.Checked = True And ort = "" And tb_def_ort.TextLength > 0 Then
                            ort = tb_def_ort.Text
                        ElseIf chk_def_ort.Checked = False And tb_def_ort.TextLength > 0 Then
                            ort = tb_def_ort.Text
                        End If

                        If cmb_in_plz.SelectedIndex > 0 Then
                            plz = tmpsplit(CInt(headers(cmb_in_plz.SelectedIndex).itemnr))
                        Else
                            plz = ""
                        End If

                        If chk_def_PLZ.Checked = True And plz = "" And tb_def_plz.TextLength > 0 Then
                            plz = tb_def_plz.Text
                        ElseIf chk_def_PLZ.Checked = False And tb_def_plz.TextLength > 0 Then
                            plz = tb_def_plz.Text
                        End If

                        If cmb_in_land.SelectedIndex > 0 Then
                            land = tmpsplit(CInt(headers(cmb_in_land.SelectedIndex).itemnr))
                        Else
                            land = ""
                        End If
                        If chk_def_Land.Checked = True And land = "" And tb_def_land.TextLength > 0 Then
                            land = tb_def_land.Text
                        ElseIf chk_def_Land.Checked = False And tb_def_land.TextLength > 0 Then
                            land = tb_def_land.Text
                        End If
                        If cmb_in_strasse.SelectedIndex > 0 Then
                            strasse = tmpsplit(CInt(headers(cmb_in_strasse.SelectedIndex).itemnr))
                        Else
                            strasse = ""
                        End If
                        If chk_def_Strasse.Checked = True And strasse = "" And tb_def_strasse.TextLength > 0 Then
                            strasse = tb_def_strasse.Text
                        ElseIf chk_def_Strasse.Checked = False And tb_def_strasse.TextLength > 0 Then
                            strasse = tb_def_strasse.Text
                        End If

                        If cmb_in_hausnummer.SelectedIndex > 0 Then
                            hnr = tmpsplit(CInt(headers(cmb_in_hausnummer.SelectedIndex).itemnr))
                        Else
                            hnr = ""
                        End If

                        If chk_def_hnr.Checked = True And hnr = "" And tb_def_hnr.TextLength > 0 Then
                            hnr = tb_def_hnr.Text
                        ElseIf chk_def_hnr.Checked = False And tb_def_hnr.TextLength > 0 Then
                            hnr = tb_def_hnr.Text
                        End If
                        If cmb_in_posdesc.SelectedIndex > 0 Then
                            posdesc = tmpsplit(CInt(headers(cmb_in_posdesc.SelectedIndex).itemnr))
                        Else
                            posdesc = ""
                        End If

                        If chk_def_posdesc.Checked = True And posdesc = "" And tb_def_posdesc.TextLength > 0 Then
                            posdesc = tb_def_posdesc.Text
                        ElseIf chk_def_posdesc.Checked = False And tb_def_posdesc.TextLength > 0 Then
                            posdesc = tb_def_posdesc.Text
                        End If

                        'Wenn nicht bei jedem Quellfeld automatisch 
                        If Not begrenzer = Form1.tr.GetTrans(73) Then
                            ' Takes one quote off each end and removes tabs and line breaks from
                            ' every mapped value; this is skipped for the translated third choice.
                            firma1 = DeleteDelimiter(firma1, begrenzer)
                            firma2 = DeleteDelimiter(firma2, begrenzer)
                            ort = DeleteDelimiter(ort, begrenzer)
                            plz = DeleteDelimiter(plz, begrenzer)
                            land = DeleteDelimiter(land, begrenzer)
                            strasse = DeleteDelimiter(strasse, begrenzer)
                            hnr = DeleteDelimiter(hnr, begrenzer)
                            posdesc = DeleteDelimiter(posdesc, begrenzer)
                        End If

                        Dim strOutput As String
                        ' A record with a critical character sequence is not stored.
                        Dim rejected As Boolean = False
                        ' Values are cut to fixed lengths before screening: 100 characters for the
                        ' text fields, 10 for plz and hnr, and 3 for land.
                        If firma1.Length > 100 Then
                            firma1 = firma1.Substring(0, 100)

                        End If
                        ' A non-empty result from containsCriticalCharacters rejects the record.
                        ' Answering Yes ends the import and keeps the records already stored.
                        ' Answering No marks the record rejected, and the remaining fields are
                        ' still checked, so each may prompt again.
                        strOutput = containsCriticalCharacters(firma1)
                        If Not strOutput = "" Then
                            Dim result As MsgBoxResult
                            result = MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & strOutput & vbNewLine & "Der Datensatz (Firma1:" & firma1 & ") kann nicht übernommen!" & vbNewLine & "Wollen Sie den kompletten Importvorgang abbrechen?", MsgBoxStyle.YesNo, "Fehler")
                            If result = MsgBoxResult.Yes Then
                                ' Exit Do leaves the outer record loop, because the inner read
                                ' loop has already finished.
                                Exit Do
                            End If
                            rejected = True
                        End If
                        If firma2.Length > 100 Then
                            firma2 = firma2.Substring(0, 100)
                        End If
                        strOutput = containsCriticalCharacters(firma2)
                        If Not strOutput = "" Then
                            Dim result As MsgBoxResult
                            result = MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & strOutput & vbNewLine & "Der Datensatz (Firma2:" & firma2 & ") kann nicht übernommen!" & vbNewLine & "Wollen Sie den kompletten Importvorgang abbrechen?", MsgBoxStyle.YesNo, "Fehler")
                            If result = MsgBoxResult.Yes Then
                                Exit Do
                            End If
                            rejected = True
                        End If
                        If ort.Length > 100 Then
                            ort = ort.Substring(0, 100)
                        End If
                        strOutput = containsCriticalCharacters(ort)
                        If Not strOutput = "" Then
                            Dim result As MsgBoxResult
                            result = MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & strOutput & vbNewLine & "Der Datensatz (Ort:" & ort & ") kann nicht übernommen!" & vbNewLine & "Wollen Sie den kompletten Importvorgang abbrechen?", MsgBoxStyle.YesNo, "Fehler")
                            If result = MsgBoxResult.Yes Then
                                Exit Do
                            End If
                            rejected = True
                        End If
                        If plz.Length > 10 Then
                            plz = plz.Substring(0, 10)
                        End If
                        strOutput = containsCriticalCharacters(plz)
                        If Not strOutput = "" Then
                            Dim result As MsgBoxResult
                            result = MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & strOutput & vbNewLine & "Der Datensatz (Plz:" & plz & ") kann nicht übernommen!" & vbNewLine & "Wollen Sie den kompletten Importvorgang abbrechen?", MsgBoxStyle.YesNo, "Fehler")
                            If result = MsgBoxResult.Yes Then
                                Exit Do
                            End If
                            rejected = True
                        End If
                        If land.Length > 3 Then
                            land = land.Substring(0, 3)
                        End If
                        strOutput = containsCriticalCharacters(land)
                        If Not strOutput = "" Then
                            Dim result As MsgBoxResult
                            result = MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & strOutput & vbNewLine & "Der Datensatz (Land:" & land & ") kann nicht übernommen!" & vbNewLine & "Wollen Sie den kompletten Importvorgang abbrechen?", MsgBoxStyle.YesNo, "Fehler")
                            If result = MsgBoxResult.Yes Then
                                Exit Do
                            End If
                            rejected = True
                        End If
                        If strasse.Length > 100 Then
                            strasse = strasse.Substring(0, 100)
                        End If
                        strOutput = containsCriticalCharacters(strasse)
                        If Not strOutput = "" Then
                            Dim result As MsgBoxResult
                            result = MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & strOutput & vbNewLine & "Der Datensatz (Straße:" & strasse & ") kann nicht übernommen!" & vbNewLine & "Wollen Sie den kompletten Importvorgang abbrechen?", MsgBoxStyle.YesNo, "Fehler")
                            If result = MsgBoxResult.Yes Then
                                Exit Do
                            End If
                            rejected = True
                        End If
                        If hnr.Length > 10 Then
                            hnr = hnr.Substring(0, 10)
                        End If
                        strOutput = containsCriticalCharacters(hnr)
                        If Not strOutput = "" Then
                            Dim result As MsgBoxResult
                            result = MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & strOutput & vbNewLine & "Der Datensatz (Hnr:" & hnr & ") kann nicht übernommen!" & vbNewLine & "Wollen Sie den kompletten Importvorgang abbrechen?", MsgBoxStyle.YesNo, "Fehler")
                            If result = MsgBoxResult.Yes Then
                                Exit Do
                            End If
                            rejected = True
                        End If
                        If posdesc.Length > 100 Then
                            posdesc = posdesc.Substring(0, 100)
                        End If
                        strOutput = containsCriticalCharacters(posdesc)
                        If Not strOutput = "" Then
                            Dim result As MsgBoxResult
                            result = MsgBox("Folgende kritische Zeichenfolge wurde erkannt: " & strOutput & vbNewLine & "Der Datensatz (PosDesc:" & posdesc & ") kann nicht übernommen!" & vbNewLine & "Wollen Sie den kompletten Importvorgang abbrechen?", MsgBoxStyle.YesNo, "Fehler")
                            If result = MsgBoxResult.Yes Then
                                Exit Do
                            End If
                            rejected = True
                        End If

                        Dim storerecord As MsgBoxResult

                        ' Stores by default; a rejection or the duplicate choice can change that.
                        storerecord = MsgBoxResult.Yes
                        'Check if record is already present
                        If rejected Then
                            storerecord = MsgBoxResult.No
                        ElseIf localDB.CheckDouble(firma1, firma2, strasse, hnr, plz, ort, land, posdesc) Then
                            ' Case 0 uses the Yes/No answer directly as the store decision.
                            Select Case cmb_duplicates.SelectedIndex
                                Case 0
                                    'ask
                                    storerecord = MsgBox(Form1.tr.GetTrans(157) & vbNewLine & vbNewLine & _
                                        Form1.tr.GetTrans(43) & "1: " & firma1 & vbNewLine & _
                                        Form1.tr.GetTrans(43) & "2: " & firma2 & vbNewLine & _
                                        Form1.tr.GetTrans(47) & ": " & strasse & vbNewLine & _
                                        Form1.tr.GetTrans(62) & ": " & hnr & vbNewLine & _
                                        Form1.tr.GetTrans(44) & ": " & plz & vbNewLine & _
                                        Form1.tr.GetTrans(45) & ": " & ort & vbNewLine & _
                                        Form1.tr.GetTrans(46) & ": " & land & vbNewLine & _
                                        Form1.tr.GetTrans(48) & ": " & posdesc & vbNewLine & vbNewLine & _
                                        Form1.tr.GetTrans(158), MsgBoxStyle.YesNo, Form1.programName)
                                Case 1 'Ignore - Duplikate aufnehmen
                                    storerecord = MsgBoxResult.Yes
                                Case 2 'Abbrechen - VBCancel
                                    storerecord = MsgBoxResult.No
                            End Select
                        End If
                        ' accountcounter counts stored records only and feeds the status line and
                        ' the final message.
                        If storerecord = MsgBoxResult.Yes Then
                            ' store_daten takes the fields in a different order from CheckDouble,
                            ' so each call's argument order must match its own method.
                            localDB.store_daten(0, firma1, firma2, plz, ort, strasse, hnr, land, 0, posdesc)
                            accountcounter += 1
                        End If
                    End If
                    ' The status line updates after every record, including the header and skipped
                    ' records, and DoEvents lets it repaint during the loop.
                    ToolStripStatusLabel1.Text = Form1.tr.GetTrans(100) & (accountcounter).ToString & Form1.tr.GetTrans(105)
                    'feed the OS
                    System.Windows.Forms.Application.DoEvents()

                    'clear vars that should be cleared
                    eol = False
                    ' All per-record state is reset so the next record starts outside quotes with
                    ' empty fields.
                    linefeed = False
                    txtdelimiter = False
                    tmpline = ""
                    tmpchar = Nothing
                    firma1 = ""
                    firma2 = ""
                    ort = ""
                    plz = ""
                    land = ""
                    strasse = ""
                    hnr = ""
                    posdesc = ""
                Loop

                'close file
                End Using

                'feed the OS just in case there are any events lost
                System.Windows.Forms.Application.DoEvents()
            End If
            'feed the OS
            System.Windows.Forms.Application.DoEvents()
            ' Controls are re-enabled and the count is reported both after a full run and after a
            ' cancel from a critical-character prompt.
            EnableControls()
            WriteDebug("Import: Abgeschlossen - " & accountcounter.ToString & " Datensätze")
            MsgBox(Form1.tr.GetTrans(106) & accountcounter.ToString & Form1.tr.GetTrans(107), MsgBoxStyle.OkOnly, Form1.programName)
        Else
            ' Nothing is read when neither company field is mapped.
            MsgBox(Form1.tr.GetTrans(164), MsgBoxStyle.Information, Form1.programName)
        End If

    End Sub
    ''' <summary>
    ''' Removes the first and the last occurrence of delimiter, once each, then every tab, LF and
    ''' CR. Example with a double quote: "a""b" becomes a""b, so doubled quotes inside stay doubled,
    ''' and a value with a single quote loses just that one.
    ''' </summary>
    Public Function DeleteDelimiter(ByVal text As String, ByVal delimiter As String) As String
        'delimiter löschen
        ' remove all other chars
        If Not text.IndexOf(delimiter) = -1 Then
            text = text.Remove(text.IndexOf(delimiter), 1)
        End If
        If text.LastIndexOf(delimiter) > -1 Then
            text = text.Remove(text.LastIndexOf(delimiter), 1)
        End If

        While Not text.IndexOf(vbTab) = -1
            text = text.Remove(text.IndexOf(vbTab), 1)
        End While
        While Not text.IndexOf(vbLf) = -1
            text = text.Remove(text.IndexOf(vbLf), 1)
        End While
        While Not text.IndexOf(vbCr) = -1
            text = text.Remove(text.IndexOf(vbCr), 1)
        End While
        While Not text.IndexOf(vbCrLf) = -1
            text = text.Remove(text.IndexOf(vbCrLf), 1)
        End While

        DeleteDelimiter = text
    End Function
    ''' <summary>
    ''' Changing the header, sort or format options resets the dialog to the check step, because the
    ''' stored column table may no longer fit.
    ''' </summary>
    Private Sub chk_firstrowishead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_firstrowishead.CheckedChanged
        checkconditions()
    End Sub
    Private Sub chk_sort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_sort.CheckedChanged
        checkconditions()
    End Sub
    Private Sub cmb_trenner_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_trenner.SelectedValueChanged
        checkconditions()
    End Sub
    Private Sub cmb_begrenzer_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_begrenzer.SelectedValueChanged
        checkconditions()
    End Sub

    Private Sub cmb_zeilenende_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_zeilenende.SelectedValueChanged
        checkconditions()
    End Sub

    ''' <summary>
    ''' Opens the help page with the default handler: the German page when Form1.language is DE,
    ''' otherwise the English one.
    ''' </summary>
    Private Sub HilfeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HilfeToolStripMenuItem1.Click
        Select Case Form1.language
            Case "DE"
                System.Diagnostics.Process.Start("http://de.help.example/wiki/index.php/Geocoder#Import_CSV_Datei")
            Case Else
                System.Diagnostics.Process.Start("http://en.help.example/wiki/index.php/Geocoder#import_csv_file")
        End Select
    End Sub
    ''' <summary>
    ''' Locks every step and the close button during the import so options and mapping cannot change
    ''' mid-run; DoEvents lets the disabled state paint before the long loop.
    ''' </summary>
    Private Sub DisableControls()
        grp1.Enabled = False
        grp2.Enabled = False
        btn_importcheck.Enabled = False
        grp4.Enabled = False
        grp5.Enabled = False
        btn_importstart.Enabled = False
        btn_close.Enabled = False
        L_importCheck.Enabled = False
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Re-enables all steps at once, unlike checkconditions, so another import can start with the
    ''' same mapping.
    ''' </summary>
    Private Sub EnableControls()
        grp1.Enabled = True
        grp2.Enabled = True
        btn_importcheck.Enabled = True
        grp4.Enabled = True
        grp5.Enabled = True
        btn_importstart.Enabled = True
        btn_close.Enabled = True
        L_importCheck.Enabled = True
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Delete resets the mapping to the empty entry at index 0, so the field is not imported.
    ''' </summary>
    Private Sub cmb_in_firma1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_in_firma1.KeyUp
        If e.KeyCode = Keys.Delete Then cmb_in_firma1.SelectedIndex = 0
    End Sub

    Private Sub cmb_in_firma2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_in_firma2.KeyUp
        If e.KeyCode = Keys.Delete Then cmb_in_firma2.SelectedIndex = 0
    End Sub

    Private Sub cmb_in_hausnummer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_in_hausnummer.KeyUp
        If e.KeyCode = Keys.Delete Then cmb_in_hausnummer.SelectedIndex = 0
    End Sub

    Private Sub cmb_in_land_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_in_land.KeyUp
        If e.KeyCode = Keys.Delete Then cmb_in_land.SelectedIndex = 0
    End Sub

    Private Sub cmb_in_ort_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_in_ort.KeyUp
        If e.KeyCode = Keys.Delete Then cmb_in_ort.SelectedIndex = 0
    End Sub

    Private Sub cmb_in_plz_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_in_plz.KeyUp
        If e.KeyCode = Keys.Delete Then cmb_in_plz.SelectedIndex = 0
    End Sub

    Private Sub cmb_in_posdesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_in_posdesc.KeyUp
        If e.KeyCode = Keys.Delete Then cmb_in_posdesc.SelectedIndex = 0
    End Sub

    Private Sub cmb_in_strasse_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_in_strasse.KeyUp
        If e.KeyCode = Keys.Delete Then cmb_in_strasse.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Scans the buffered record for a quote that sits inside a value. A quote is kept when it is
    ''' at position 0, is the last character, stands right before the first CR or LF, or has the
    ''' tracked separator directly before or after it. The first quote failing all of these is
    ''' removed, %FALSE% is put in front and the scan stops. Example with comma: in x,"ab"c the
    ''' quote at position 5 has no comma beside it, so the result is the marker followed by x,"abc.
    ''' </summary>
    Private Function CheckInvalidQuotes(ByVal line As String, ByVal textDelimiter As String, ByVal fieldSeperator As String, ByVal endOfLine As String) As String
        Dim index As Integer
        Dim firstSeperatorAfterFirstQuoteIndex As Integer
        Dim nextCrLf As Integer
        Dim nextLf As Integer
        Dim nextEndOfLineAfterFirstQuote As Integer

        index = line.IndexOf(textDelimiter)
        firstSeperatorAfterFirstQuoteIndex = line.IndexOf(fieldSeperator)
        nextCrLf = line.IndexOf(vbCr)
        nextLf = line.IndexOf(vbLf)
        nextEndOfLineAfterFirstQuote = line.IndexOf(endOfLine)

        While index > -1
            If index > 0 And (Not index = line.Length - 1) And (Not index = nextCrLf - 1) And (Not index = nextLf - 1) And (Not index = nextEndOfLineAfterFirstQuote - endOfLine.Length) Then
                If (Not firstSeperatorAfterFirstQuoteIndex = index - 1) And (Not firstSeperatorAfterFirstQuoteIndex = index + 1) Then
                    line = line.Remove(index, 1)
                    line = "%FALSE%" + line
                    Exit While
                End If
            End If

            'Here we check the own string for differences - so we can check multiple fields in one csv.
            index = line.IndexOf(textDelimiter, index + 1)

            ' The separator search restarts one character before the found quote, so a separator
            ' directly before the quote is found; a quote at position 0 starts the search at the
            ' quote itself.
            If index > 0 Then
                firstSeperatorAfterFirstQuoteIndex = line.IndexOf(fieldSeperator, index - 1)
            ElseIf index > -1 Then
                firstSeperatorAfterFirstQuoteIndex = line.IndexOf(fieldSeperator, index)
            End If
        End While

        Return line
    End Function
End Class
