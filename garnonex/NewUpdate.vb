''' <summary>
''' Dialog that asks whether to run an update: the constructor shows the two version strings, and
''' the Yes button, the No button or the Escape key writes the choice to Form1.executeUpdate, logs
''' it through fileoperations.WriteDebug and closes the form. Closing the window any other way
''' leaves Form1.executeUpdate unchanged. Captions come from Form1.tr.GetTrans at Load.
''' </summary>
Public Class NewUpdate

    Sub New(ByVal versionProg As String, ByVal versionWeb As String)
        MyBase.New()

        InitializeComponent()

        ' Labels kommen nun dem übergebenen Werten!
        LB_vProg.Text = " " & versionProg
        LB_vWeb.Text = " " & versionWeb

        fileoperations.WriteDebug("NewUpdate: versionProg: " & versionProg & " - versionWeb:" & versionWeb)
    End Sub

    Private Sub BTN_NO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_NO.Click
        fileoperations.WriteDebug("NewUpdate: User klickt Nein")
        Form1.executeUpdate = False
        Me.Close()
    End Sub

    Private Sub BTN_YES_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_YES.Click
        fileoperations.WriteDebug("NewUpdate: User klickt JA")
        Form1.executeUpdate = True
        Me.Close()
    End Sub

    Private Sub NewUpdate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then ' ESC
            fileoperations.WriteDebug("NewUpdate: User klickt ESC")
            Form1.executeUpdate = False
            Me.Close()
        End If
    End Sub

    Private Sub NewUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load runs after the constructor, so only the fixed captions are replaced here and the
        ' version labels keep their values.
        Me.Text = Form1.tr.GetTrans(132)
        Lb_Text.Text = Form1.tr.GetTrans(133)
        L_vProg.Text = Form1.tr.GetTrans(134)
        L_vWeb.Text = Form1.tr.GetTrans(135)
        BTN_YES.Text = Form1.tr.GetTrans(136)
        BTN_NO.Text = Form1.tr.GetTrans(137)
    End Sub
End Class
