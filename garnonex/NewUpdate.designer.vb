<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewUpdate
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BTN_YES = New System.Windows.Forms.Button()
        Me.BTN_NO = New System.Windows.Forms.Button()
        Me.Lb_Text = New System.Windows.Forms.Label()
        Me.LB_vProg = New System.Windows.Forms.Label()
        Me.LB_vWeb = New System.Windows.Forms.Label()
        Me.L_vProg = New System.Windows.Forms.Label()
        Me.L_vWeb = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'BTN_YES
        '
        Me.BTN_YES.Location = New System.Drawing.Point(12, 114)
        Me.BTN_YES.Name = "BTN_YES"
        Me.BTN_YES.Size = New System.Drawing.Size(123, 23)
        Me.BTN_YES.TabIndex = 0
        Me.BTN_YES.Text = "Ja"
        Me.BTN_YES.UseVisualStyleBackColor = True
        '
        'BTN_NO
        '
        Me.BTN_NO.Location = New System.Drawing.Point(199, 114)
        Me.BTN_NO.Name = "BTN_NO"
        Me.BTN_NO.Size = New System.Drawing.Size(123, 23)
        Me.BTN_NO.TabIndex = 1
        Me.BTN_NO.Text = "Nein"
        Me.BTN_NO.UseVisualStyleBackColor = True
        '
        'Lb_Text
        '
        Me.Lb_Text.AutoSize = True
        Me.Lb_Text.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Text.Location = New System.Drawing.Point(30, 18)
        Me.Lb_Text.Name = "Lb_Text"
        Me.Lb_Text.Size = New System.Drawing.Size(170, 13)
        Me.Lb_Text.TabIndex = 2
        Me.Lb_Text.Text = "Wollen Sie dieses nun installieren?"
        '
        'LB_vProg
        '
        Me.LB_vProg.AutoSize = True
        Me.LB_vProg.Location = New System.Drawing.Point(150, 54)
        Me.LB_vProg.Name = "LB_vProg"
        Me.LB_vProg.Size = New System.Drawing.Size(35, 13)
        Me.LB_vProg.TabIndex = 3
        Me.LB_vProg.Text = "vProg"
        '
        'LB_vWeb
        '
        Me.LB_vWeb.AutoSize = True
        Me.LB_vWeb.Location = New System.Drawing.Point(150, 85)
        Me.LB_vWeb.Name = "LB_vWeb"
        Me.LB_vWeb.Size = New System.Drawing.Size(36, 13)
        Me.LB_vWeb.TabIndex = 4
        Me.LB_vWeb.Text = "vWeb"
        '
        'L_vProg
        '
        Me.L_vProg.AutoSize = True
        Me.L_vProg.Location = New System.Drawing.Point(30, 54)
        Me.L_vProg.Name = "L_vProg"
        Me.L_vProg.Size = New System.Drawing.Size(95, 13)
        Me.L_vProg.TabIndex = 5
        Me.L_vProg.Text = "Installierte Version:"
        '
        'L_vWeb
        '
        Me.L_vWeb.AutoSize = True
        Me.L_vWeb.Location = New System.Drawing.Point(30, 85)
        Me.L_vWeb.Name = "L_vWeb"
        Me.L_vWeb.Size = New System.Drawing.Size(100, 13)
        Me.L_vWeb.TabIndex = 6
        Me.L_vWeb.Text = "Verfügbare Version:"
        '
        'NewUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(334, 156)
        Me.ControlBox = False
        Me.Controls.Add(Me.L_vWeb)
        Me.Controls.Add(Me.L_vProg)
        Me.Controls.Add(Me.LB_vWeb)
        Me.Controls.Add(Me.LB_vProg)
        Me.Controls.Add(Me.Lb_Text)
        Me.Controls.Add(Me.BTN_NO)
        Me.Controls.Add(Me.BTN_YES)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Neues Update verfügbar"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BTN_YES As System.Windows.Forms.Button
    Friend WithEvents BTN_NO As System.Windows.Forms.Button
    Friend WithEvents Lb_Text As System.Windows.Forms.Label
    Friend WithEvents LB_vProg As System.Windows.Forms.Label
    Friend WithEvents LB_vWeb As System.Windows.Forms.Label
    Friend WithEvents L_vProg As System.Windows.Forms.Label
    Friend WithEvents L_vWeb As System.Windows.Forms.Label
End Class
