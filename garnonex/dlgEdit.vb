''' <summary>
''' Lets the user pick one of several address candidates for record thisid and save its coordinates.
''' Load fetches a '~'-separated string from get_geodata_multiple, drops its first character and a
''' leading '~', and splits each entry on '|' into Mercator and decimal x/y, country, city,
''' postcode, street and house number. Each entry is stored in myadr at its own index and listed in
''' ComboBox1 with a '(#index)' suffix. OK takes an index from ComboBox1 through stripidfromcombobox
''' and passes that myadr entry to store_geodata. The KML button writes entries 0 to countFound-1
''' into cyverex.kml through the module's StartKML, WriteKmlPosition and EndKML, then opens that
''' file.
''' </summary>
Public Class dlgEdit
    Public thisid As Integer = 0

    Structure address
        Dim isfilled As Boolean
        Dim strasse As String
        Dim hausnummer As String
        Dim ort As String
        Dim plz As String
        Dim land As String
        Dim x_dec As Double
        Dim y_dec As Double
        Dim x_merc As Integer
        Dim y_merc As Integer
    End Structure

    Dim myadr(1000) As address
    Dim countFound As Integer = 0

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Dim ix As Integer = stripidfromcombobox(ComboBox1)
            WriteDebug("Speichere Datensatz (" & ix.ToString & ")")

            store_geodata(Me.thisid, myadr(ix).x_dec, myadr(ix).y_dec, myadr(ix).x_merc, myadr(ix).y_merc, 1, Form1.isgeocoded.queried_exact)

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            WriteDebug("DlgEdit - OK Button: " & ex.ToString)
            MsgBox(Form1.tr.GetTrans(123) & ex.Message)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        e.KeyChar = Chr(0)
    End Sub

    Private Sub dlgEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Form1.tr.GetTrans(121)
        Me.Label1.Text = Form1.tr.GetTrans(122)
        Me.OK_Button.Text = Form1.tr.GetTrans(6)
        Me.Cancel_Button.Text = Form1.tr.GetTrans(120)
        Me.btn_OpenKML.Text = Form1.tr.GetTrans(166)

        If Me.thisid.ToString.Length > 0 Then
            Me.ComboBox1.Items.Clear()
            WriteDebug("DlgEdit: Lade " & Me.thisid.ToString)
            Dim i As Integer

            For i = 0 To 999
                Me.myadr(i).isfilled = False
            Next

            Dim result As String = get_geodata_multiple(Me.thisid)
            Dim display As String = ""

            If Len(result) > 1 Then
                result = Microsoft.VisualBasic.Right(result, Len(result) - 1)
                If Microsoft.VisualBasic.Left(result, 1) = "~" Then
                    result = Microsoft.VisualBasic.Right(result, Len(result) - 1)
                End If

                Dim parts() As String = Split(result, "~")

                If parts.Length > 1 Then
                    For i = 0 To parts.Length - 1
                        Dim subParts() As String = Split(parts(i), "|")

                        Me.countFound = parts.Length - 1

                        If subParts.Length > 8 Then
                            Me.myadr(i).x_merc = CInt(subParts(0))
                            Me.myadr(i).y_merc = CInt(subParts(1))
                            ' The portal writes the decimals with a point, whatever the culture here.
                            Me.myadr(i).x_dec = Double.Parse(subParts(2), Globalization.CultureInfo.InvariantCulture)
                            Me.myadr(i).y_dec = Double.Parse(subParts(3), Globalization.CultureInfo.InvariantCulture)
                            Me.myadr(i).land = subParts(4)
                            Me.myadr(i).ort = subParts(5)
                            Me.myadr(i).plz = subParts(6)
                            Me.myadr(i).strasse = subParts(7)
                            Me.myadr(i).hausnummer = subParts(8)
                            display = Me.myadr(i).land & "-" & Me.myadr(i).plz & " " & Me.myadr(i).ort & ", " & Me.myadr(i).strasse & " " & Me.myadr(i).hausnummer & " (#" & i.ToString & ")"
                            Me.ComboBox1.Items.Add(display)

                            Me.myadr(i).isfilled = True
                        End If
                    Next
                    Me.ComboBox1.Text = display

                End If
            End If

            Exit Sub
        End If


    End Sub

    Private Sub btn_OpenKML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OpenKML.Click

        Try
            If CreateKML() Then
                System.Diagnostics.Process.Start(Application.StartupPath & "\cyverex.kml")
            Else
                MsgBox(Form1.tr.GetTrans(165), MsgBoxStyle.Information, Form1.programName)
            End If
        Catch ex As Exception
            WriteDebug("ERROR: KML Fehler:" & ex.ToString)
            MsgBox(Form1.tr.GetTrans(165), MsgBoxStyle.Information, Form1.programName)
        End Try
    End Sub

#Region "KML Functions"
    Private Function CreateKML() As Boolean

        Dim i As Integer = 0

        Dim success As Boolean = StartKML()

        For i = 0 To Me.countFound - 1

            WriteKmlPosition(i, myadr(i).land & "-" & myadr(i).plz & " " & myadr(i).ort & ", " & myadr(i).strasse & " " & myadr(i).hausnummer, Me.myadr(i).x_dec, Me.myadr(i).y_dec)
        Next

        Dim success2 As Boolean = EndKML()

        If success = True And success2 = True Then
            Return True
        Else
            Return False
        End If

    End Function
#End Region

End Class
