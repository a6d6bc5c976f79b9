''' <summary>
''' Dialog for entering two 32-character keys: a company key and an import key. On load it fills
''' both boxes from Form1's stored keys and sets its captions through Form1.tr. OK saves the keys
''' with writekey and copies them to Form1 only after both checks pass. The check button sends the
''' typed text to CheckRTIKeys, and the help item opens a page chosen by Form1.language.
''' </summary>
Public Class keyDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' If either box is empty, message 146 is shown. Otherwise the company length is checked
        ' before the import length, so only the first failure is reported: a 32-character company
        ' key with a 31-character import key gives message 148.
        If Len(TB_rti_company.Text) > 0 And Len(TB_rti_import.Text) > 0 Then
            'Key length check
            If Len(TB_rti_company.Text) = 32 Then
                If Len(TB_rti_import.Text) = 32 Then
                    Call WriteDebug("KeyDialog: Speichere Schlüssel")
                    ' The keys are written to storage before Form1's copies change, so both hold
                    ' the same pair once OK succeeds.
                    Call writekey(TB_rti_company.Text, TB_rti_import.Text)
                    Form1.rtikey = TB_rti_company.Text
                    Form1.rti_import_key = TB_rti_import.Text
                    Call WriteDebug("KeyDialog: Schlüssel gespeichert")
                    ' Returning OK tells the caller of ShowDialog that new keys were stored.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    MsgBox(Form1.tr.GetTrans(148), Microsoft.VisualBasic.MsgBoxStyle.Information, Form1.programName)
                End If
            Else
                MsgBox(Form1.tr.GetTrans(147), Microsoft.VisualBasic.MsgBoxStyle.Information, Form1.programName)
            End If
        Else
            MsgBox(Form1.tr.GetTrans(146), Microsoft.VisualBasic.MsgBoxStyle.Information, Form1.programName)
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel leaves both the stored keys and Form1's keys as they were.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub keyDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'assign fields
        TB_rti_company.Text = Form1.rtikey
        TB_rti_import.Text = Form1.rti_import_key


        'Translation
        btn_CheckKeys.Text = Form1.tr.GetTrans(145)
        Me.Text = Form1.tr.GetTrans(20)
        HilfeToolStripMenuItem.Text = Form1.tr.GetTrans(26)
        HilfeToolStripMenuItem1.Text = Form1.tr.GetTrans(26)
        L_rtiFirm.Text = Form1.tr.GetTrans(118)
        L_rtiImport.Text = Form1.tr.GetTrans(119)
        OK_Button.Text = Form1.tr.GetTrans(6)
        Cancel_Button.Text = Form1.tr.GetTrans(120)

    End Sub

    Private Sub HilfeToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HilfeToolStripMenuItem1.Click
        ' Any language value other than "DE" gets the English page.
        Select Case Form1.language
            Case "DE"
                System.Diagnostics.Process.Start("http://de.wiki.geocoder-help.example/wiki/index.php/Geocoder#Zugangsschl.C3.BCssel")
            Case Else
                System.Diagnostics.Process.Start("http://en.wiki.geocoder-help.example/wiki/index.php/Geocoder#access_code")
        End Select
    End Sub

    Private Sub btn_CheckKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CheckKeys.Click
        Dim key_ok As Boolean
        ' This checks the text currently in the boxes, with no length check, and saves nothing.
        key_ok = CheckRTIKeys(TB_rti_company.Text, TB_rti_import.Text)

        If key_ok Then
            MsgBox(Form1.tr.GetTrans(149), Microsoft.VisualBasic.MsgBoxStyle.Information, Form1.programName)
        Else
            'clears the fields
            TB_rti_company.Text = ""
            TB_rti_import.Text = ""
            MsgBox(Form1.tr.GetTrans(150), Microsoft.VisualBasic.MsgBoxStyle.Exclamation, Form1.programName)

        End If
    End Sub
End Class
