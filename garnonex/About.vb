''' <summary>
''' Shows an about window titled from Form1's translator and showing Form1's version text; any click
''' on the form or any key release closes it.
''' </summary>
Public Class About

    Private Sub About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Any released key closes the window, not only Escape or Enter.
    ''' </summary>
    Private Sub About_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Me.Close()
    End Sub

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Form1.tr.GetTrans(27)
        LB_Version.Text = Form1.version
    End Sub
End Class
