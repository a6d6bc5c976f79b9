''' <summary>
''' Lets the user pick a .yfg project file from the application's startup folder and passes the
''' choice to Form1.loadedDB. On load, captions come from Form1.tr translations and the combo box is
''' filled with file names. OK passes the full path, and Cancel passes an empty path with the same
''' other arguments.
''' </summary>
Public Class openDialog

    Private Sub filllist()
        Dim proj As String = Application.StartupPath
        fileoperations.WriteDebug("openDialog: filllist - directory: " & proj)
        cmbprojekte.Items.Clear()
        Dim FileSystemObjekt As New IO.DirectoryInfo(proj)
        ' Only the startup folder itself is searched, not subfolders.
        Dim Verzeichnisinfos() As System.IO.FileInfo = FileSystemObjekt.GetFiles("*.yfg")
        Dim MyFile As IO.FileInfo
        For Each MyFile In Verzeichnisinfos
            fileoperations.WriteDebug("openDialog: filllist - Add: " & MyFile.Name)
            ' Only the bare name is stored, so OK has to rebuild the full path from the startup
            ' folder.
            cmbprojekte.Items.Add(MyFile.Name)
        Next MyFile
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        fileoperations.WriteDebug("openDialog: OK Button Klick - Projekt: " & cmbprojekte.Text)
        ' With no selection the click is ignored and the dialog stays open.
        If Len(cmbprojekte.Text) = 0 Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Choosing "demo.yfg" gives StartupPath & "\demo.yfg".
        Form1.loadedDB(Application.StartupPath & "\" & cmbprojekte.Text, False, 0, 100)
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        fileoperations.WriteDebug("openDialog: Abbrechen Button Klick: ")
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Form1.loadedDB("", False, 0, 100)
        Me.Close()
    End Sub

    Private Sub openDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Form1.tr.GetTrans(12)
        Me.Label1.Text = Form1.tr.GetTrans(138)
        Me.OK_Button.Text = Form1.tr.GetTrans(6)
        Me.Cancel_Button.Text = Form1.tr.GetTrans(120)
        filllist()
    End Sub

    Private Sub cmbprojekte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbprojekte.KeyPress
        ' Replacing the key with Chr(0) discards typed characters.
        e.KeyChar = Chr(0)
    End Sub

End Class
