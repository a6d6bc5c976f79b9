<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class keyDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.L_rtiFirm = New System.Windows.Forms.Label
        Me.TB_rti_company = New System.Windows.Forms.TextBox
        Me.L_rtiImport = New System.Windows.Forms.Label
        Me.TB_rti_import = New System.Windows.Forms.TextBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btn_CheckKeys = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(285, 121)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(358, 121)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Abbrechen"
        '
        'L_rtiFirm
        '
        Me.L_rtiFirm.AutoSize = True
        Me.L_rtiFirm.Location = New System.Drawing.Point(7, 33)
        Me.L_rtiFirm.Name = "L_rtiFirm"
        Me.L_rtiFirm.Size = New System.Drawing.Size(194, 13)
        Me.L_rtiFirm.TabIndex = 1
        Me.L_rtiFirm.Text = "Autorisierungsschlüssel (RTI-Firmenkey)"
        '
        'TB_rti_company
        '
        Me.TB_rti_company.Location = New System.Drawing.Point(10, 49)
        Me.TB_rti_company.Name = "TB_rti_company"
        Me.TB_rti_company.Size = New System.Drawing.Size(415, 20)
        Me.TB_rti_company.TabIndex = 2
        '
        'L_rtiImport
        '
        Me.L_rtiImport.AutoSize = True
        Me.L_rtiImport.Location = New System.Drawing.Point(8, 75)
        Me.L_rtiImport.Name = "L_rtiImport"
        Me.L_rtiImport.Size = New System.Drawing.Size(192, 13)
        Me.L_rtiImport.TabIndex = 3
        Me.L_rtiImport.Text = "Autorisierungsschlüssel (RTI-Importkey)"
        '
        'TB_rti_import
        '
        Me.TB_rti_import.Location = New System.Drawing.Point(10, 93)
        Me.TB_rti_import.Name = "TB_rti_import"
        Me.TB_rti_import.Size = New System.Drawing.Size(415, 20)
        Me.TB_rti_import.TabIndex = 4
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(435, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeToolStripMenuItem1})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HilfeToolStripMenuItem.Text = "Hilfe"
        '
        'HilfeToolStripMenuItem1
        '
        Me.HilfeToolStripMenuItem1.Name = "HilfeToolStripMenuItem1"
        Me.HilfeToolStripMenuItem1.ShortcutKeyDisplayString = "F1"
        Me.HilfeToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HilfeToolStripMenuItem1.Size = New System.Drawing.Size(125, 22)
        Me.HilfeToolStripMenuItem1.Text = "Hilfe"
        '
        'btn_CheckKeys
        '
        Me.btn_CheckKeys.Location = New System.Drawing.Point(10, 120)
        Me.btn_CheckKeys.Name = "btn_CheckKeys"
        Me.btn_CheckKeys.Size = New System.Drawing.Size(241, 23)
        Me.btn_CheckKeys.TabIndex = 6
        Me.btn_CheckKeys.Text = "btn_CheckKeys"
        Me.btn_CheckKeys.UseVisualStyleBackColor = True
        '
        'keyDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 152)
        Me.Controls.Add(Me.btn_CheckKeys)
        Me.Controls.Add(Me.TB_rti_import)
        Me.Controls.Add(Me.L_rtiImport)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.TB_rti_company)
        Me.Controls.Add(Me.L_rtiFirm)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "keyDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Zugangsschlüssel"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents L_rtiFirm As System.Windows.Forms.Label
    Friend WithEvents TB_rti_company As System.Windows.Forms.TextBox
    Friend WithEvents L_rtiImport As System.Windows.Forms.Label
    Friend WithEvents TB_rti_import As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn_CheckKeys As System.Windows.Forms.Button

End Class
