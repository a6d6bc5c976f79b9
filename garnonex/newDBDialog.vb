''' <summary>
''' Dialog that creates a database file named from TextBox1 in the application's startup folder.
''' Each run of the OK handler ends in exactly one Form1.loadedDB call: with the new path on
''' success, or with an empty path if creation fails, the user declines overwriting, or deletion
''' fails. Pressing Enter in the text box goes through the same handler.
''' </summary>
Public Class newDBDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' This is set before any file work, so the result is OK even when no database is loaded.
        DialogResult = Windows.Forms.DialogResult.OK

        ' For example, "test" becomes StartupPath\test.yfg, and an empty box gives
        ' StartupPath\.yfg.
        Dim tmpDB As String = Application.StartupPath & "\" & TextBox1.Text & ".yfg"
        If fileoperations.existfile(tmpDB) = False Then
            If localDB.trycreatedb(tmpDB) = False Then
                Form1.loadedDB("", False, 0, 100)
            Else
                Form1.loadedDB(tmpDB, False, 0, 100)
            End If
        Else
            Dim YesNo As MsgBoxResult
            ' The entered name is placed between two text fragments from Form1.tr.GetTrans.
            YesNo = MsgBox(Form1.tr.GetTrans(130) & TextBox1.Text & Form1.tr.GetTrans(131), vbYesNo + vbQuestion, Form1.programName)
            If YesNo = MsgBoxResult.Yes Then
                ' An existing file is only replaced once the delete has succeeded.
                If fileoperations.deletefile(tmpDB) = True Then
                    If localDB.trycreatedb(tmpDB) = False Then
                        Form1.loadedDB("", False, 0, 100)
                    Else
                        Form1.loadedDB(tmpDB, False, 0, 100)
                    End If
                Else
                    Form1.loadedDB("", False, 0, 100)
                End If
            Else
                Form1.loadedDB("", False, 0, 100)
            End If
        End If

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub newDBDialog_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        TextBox1.Focus()
    End Sub

    ' Enter
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Chr(13) is the carriage return that the Enter key produces.
        If e.KeyChar = Chr(13) Then
            OK_Button_Click(sender, e)
        End If
    End Sub

    Private Sub newDBDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = Form1.tr.GetTrans(128)
        Label1.Text = Form1.tr.GetTrans(129)
        OK_Button.Text = Form1.tr.GetTrans(6)
        Cancel_Button.Text = Form1.tr.GetTrans(120)
    End Sub
End Class
