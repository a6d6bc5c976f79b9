<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuesProjektToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjektÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjektSchließenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSVDateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdressdatenbankLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZugangsschlüsselToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpracheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeutschToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglischToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.NachUpdatesSuchenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ÜberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.DebuggingToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebuggingLöschenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.frm_grpbox1 = New System.Windows.Forms.GroupBox()
        Me.btn_ReloadTable = New System.Windows.Forms.Button()
        Me.btn_DeleteDisplayed = New System.Windows.Forms.Button()
        Me.btn_GeocodeDisplayed = New System.Windows.Forms.Button()
        Me.L_load = New System.Windows.Forms.Label()
        Me.btn_ImportDisplayed = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.L_contains = New System.Windows.Forms.Label()
        Me.L_Field = New System.Windows.Forms.Label()
        Me.cmb_feldname = New System.Windows.Forms.ComboBox()
        Me.cmb_filter = New System.Windows.Forms.ComboBox()
        Me.grid = New System.Windows.Forms.DataGridView()
        Me.grid_rightclickmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DatensatzLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatensatzBearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuStrip1.SuspendLayout()
        Me.frm_grpbox1.SuspendLayout()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grid_rightclickmenu.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.ImportToolStripMenuItem, Me.EinstellungenToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(926, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuesProjektToolStripMenuItem, Me.ProjektÖffnenToolStripMenuItem, Me.ProjektSchließenToolStripMenuItem, Me.ToolStripMenuItem2, Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'NeuesProjektToolStripMenuItem
        '
        Me.NeuesProjektToolStripMenuItem.Name = "NeuesProjektToolStripMenuItem"
        Me.NeuesProjektToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.NeuesProjektToolStripMenuItem.Text = "Neues Projekt"
        '
        'ProjektÖffnenToolStripMenuItem
        '
        Me.ProjektÖffnenToolStripMenuItem.Name = "ProjektÖffnenToolStripMenuItem"
        Me.ProjektÖffnenToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ProjektÖffnenToolStripMenuItem.Text = "Projekt öffnen"
        '
        'ProjektSchließenToolStripMenuItem
        '
        Me.ProjektSchließenToolStripMenuItem.Name = "ProjektSchließenToolStripMenuItem"
        Me.ProjektSchließenToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ProjektSchließenToolStripMenuItem.Text = "Projekt Schließen"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(164, 6)
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.BeendenToolStripMenuItem.Text = "&Beenden"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSVDateiToolStripMenuItem, Me.ToolStripSeparator4, Me.AdressdatenbankLöschenToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(74, 20)
        Me.ImportToolStripMenuItem.Text = "Im-/ Export"
        '
        'CSVDateiToolStripMenuItem
        '
        Me.CSVDateiToolStripMenuItem.Name = "CSVDateiToolStripMenuItem"
        Me.CSVDateiToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.CSVDateiToolStripMenuItem.Text = "Import CSV-Datei"
        '
        'AdressdatenbankLöschenToolStripMenuItem
        '
        Me.AdressdatenbankLöschenToolStripMenuItem.Name = "AdressdatenbankLöschenToolStripMenuItem"
        Me.AdressdatenbankLöschenToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.AdressdatenbankLöschenToolStripMenuItem.Text = "Portal-Adressdatenbank löschen"
        '
        'EinstellungenToolStripMenuItem
        '
        Me.EinstellungenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZugangsschlüsselToolStripMenuItem, Me.SpracheToolStripMenuItem, Me.ToolStripSeparator5})
        Me.EinstellungenToolStripMenuItem.Name = "EinstellungenToolStripMenuItem"
        Me.EinstellungenToolStripMenuItem.Size = New System.Drawing.Size(82, 20)
        Me.EinstellungenToolStripMenuItem.Text = "Einstellungen"
        '
        'ZugangsschlüsselToolStripMenuItem
        '
        Me.ZugangsschlüsselToolStripMenuItem.Name = "ZugangsschlüsselToolStripMenuItem"
        Me.ZugangsschlüsselToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ZugangsschlüsselToolStripMenuItem.Text = "Zugangsschlüssel"
        '
        'SpracheToolStripMenuItem
        '
        Me.SpracheToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeutschToolStripMenuItem, Me.EnglischToolStripMenuItem})
        Me.SpracheToolStripMenuItem.Name = "SpracheToolStripMenuItem"
        Me.SpracheToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.SpracheToolStripMenuItem.Text = "Sprache"
        '
        'DeutschToolStripMenuItem
        '
        Me.DeutschToolStripMenuItem.Name = "DeutschToolStripMenuItem"
        Me.DeutschToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeutschToolStripMenuItem.Text = "Deutsch"
        '
        'EnglischToolStripMenuItem
        '
        Me.EnglischToolStripMenuItem.Name = "EnglischToolStripMenuItem"
        Me.EnglischToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EnglischToolStripMenuItem.Text = "Englisch"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeToolStripMenuItem1, Me.ToolStripSeparator1, Me.DebuggingToolStripMenuItem1, Me.DebuggingLöschenToolStripMenuItem1, Me.ToolStripSeparator2, Me.NachUpdatesSuchenToolStripMenuItem1, Me.ToolStripSeparator3, Me.ÜberToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HilfeToolStripMenuItem.Text = "&Hilfe"
        '
        'HilfeToolStripMenuItem1
        '
        Me.HilfeToolStripMenuItem1.Name = "HilfeToolStripMenuItem1"
        Me.HilfeToolStripMenuItem1.ShortcutKeyDisplayString = "F1"
        Me.HilfeToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HilfeToolStripMenuItem1.Size = New System.Drawing.Size(201, 22)
        Me.HilfeToolStripMenuItem1.Text = "Hilfe"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(198, 6)
        '
        'NachUpdatesSuchenToolStripMenuItem1
        '
        Me.NachUpdatesSuchenToolStripMenuItem1.Name = "NachUpdatesSuchenToolStripMenuItem1"
        Me.NachUpdatesSuchenToolStripMenuItem1.Size = New System.Drawing.Size(201, 22)
        Me.NachUpdatesSuchenToolStripMenuItem1.Text = "Nach Updates suchen..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(198, 6)
        '
        'ÜberToolStripMenuItem
        '
        Me.ÜberToolStripMenuItem.Name = "ÜberToolStripMenuItem"
        Me.ÜberToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ÜberToolStripMenuItem.Text = "übe&r"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(198, 6)
        '
        'DebuggingToolStripMenuItem1
        '
        Me.DebuggingToolStripMenuItem1.Name = "DebuggingToolStripMenuItem1"
        Me.DebuggingToolStripMenuItem1.Size = New System.Drawing.Size(201, 22)
        Me.DebuggingToolStripMenuItem1.Text = "Debugging"
        '
        'DebuggingLöschenToolStripMenuItem1
        '
        Me.DebuggingLöschenToolStripMenuItem1.Name = "DebuggingLöschenToolStripMenuItem1"
        Me.DebuggingLöschenToolStripMenuItem1.Size = New System.Drawing.Size(201, 22)
        Me.DebuggingLöschenToolStripMenuItem1.Text = "Debugging löschen"
        '
        'frm_grpbox1
        '
        Me.frm_grpbox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_grpbox1.Controls.Add(Me.btn_ReloadTable)
        Me.frm_grpbox1.Controls.Add(Me.btn_DeleteDisplayed)
        Me.frm_grpbox1.Controls.Add(Me.btn_GeocodeDisplayed)
        Me.frm_grpbox1.Controls.Add(Me.L_load)
        Me.frm_grpbox1.Controls.Add(Me.btn_ImportDisplayed)
        Me.frm_grpbox1.Controls.Add(Me.Label3)
        Me.frm_grpbox1.Controls.Add(Me.btn_OK)
        Me.frm_grpbox1.Controls.Add(Me.TextBox1)
        Me.frm_grpbox1.Controls.Add(Me.L_contains)
        Me.frm_grpbox1.Controls.Add(Me.L_Field)
        Me.frm_grpbox1.Controls.Add(Me.cmb_feldname)
        Me.frm_grpbox1.Controls.Add(Me.cmb_filter)
        Me.frm_grpbox1.Controls.Add(Me.grid)
        Me.frm_grpbox1.Location = New System.Drawing.Point(12, 30)
        Me.frm_grpbox1.Name = "frm_grpbox1"
        Me.frm_grpbox1.Size = New System.Drawing.Size(902, 568)
        Me.frm_grpbox1.TabIndex = 1
        Me.frm_grpbox1.TabStop = False
        Me.frm_grpbox1.Text = "Datenansicht"
        Me.frm_grpbox1.Visible = False
        '
        'btn_ReloadTable
        '
        Me.btn_ReloadTable.Enabled = False
        Me.btn_ReloadTable.Location = New System.Drawing.Point(683, 16)
        Me.btn_ReloadTable.Name = "btn_ReloadTable"
        Me.btn_ReloadTable.Size = New System.Drawing.Size(127, 23)
        Me.btn_ReloadTable.TabIndex = 11
        Me.btn_ReloadTable.Text = "Tabelle neu laden"
        Me.btn_ReloadTable.UseVisualStyleBackColor = True
        '
        'btn_DeleteDisplayed
        '
        Me.btn_DeleteDisplayed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_DeleteDisplayed.Location = New System.Drawing.Point(420, 537)
        Me.btn_DeleteDisplayed.Name = "btn_DeleteDisplayed"
        Me.btn_DeleteDisplayed.Size = New System.Drawing.Size(152, 25)
        Me.btn_DeleteDisplayed.TabIndex = 10
        Me.btn_DeleteDisplayed.Text = "Angezeigte löschen"
        Me.btn_DeleteDisplayed.UseVisualStyleBackColor = True
        '
        'btn_GeocodeDisplayed
        '
        Me.btn_GeocodeDisplayed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_GeocodeDisplayed.Location = New System.Drawing.Point(578, 537)
        Me.btn_GeocodeDisplayed.Name = "btn_GeocodeDisplayed"
        Me.btn_GeocodeDisplayed.Size = New System.Drawing.Size(152, 25)
        Me.btn_GeocodeDisplayed.TabIndex = 9
        Me.btn_GeocodeDisplayed.Text = "Angezeigte geocodieren"
        Me.btn_GeocodeDisplayed.UseVisualStyleBackColor = True
        '
        'L_load
        '
        Me.L_load.AutoSize = True
        Me.L_load.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_load.Location = New System.Drawing.Point(6, 16)
        Me.L_load.Name = "L_load"
        Me.L_load.Size = New System.Drawing.Size(515, 33)
        Me.L_load.TabIndex = 3
        Me.L_load.Text = "...bitte warten, Programm wird geladen"
        '
        'btn_ImportDisplayed
        '
        Me.btn_ImportDisplayed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ImportDisplayed.Location = New System.Drawing.Point(736, 537)
        Me.btn_ImportDisplayed.Name = "btn_ImportDisplayed"
        Me.btn_ImportDisplayed.Size = New System.Drawing.Size(152, 25)
        Me.btn_ImportDisplayed.TabIndex = 8
        Me.btn_ImportDisplayed.Text = "Angezeigte übertragen"
        Me.btn_ImportDisplayed.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 550)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Label3"
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(632, 17)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(45, 22)
        Me.btn_OK.TabIndex = 6
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(467, 18)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(159, 20)
        Me.TextBox1.TabIndex = 5
        '
        'L_contains
        '
        Me.L_contains.AutoSize = True
        Me.L_contains.Location = New System.Drawing.Point(419, 21)
        Me.L_contains.Name = "L_contains"
        Me.L_contains.Size = New System.Drawing.Size(39, 13)
        Me.L_contains.TabIndex = 4
        Me.L_contains.Text = "enthält"
        '
        'L_Field
        '
        Me.L_Field.AutoSize = True
        Me.L_Field.Location = New System.Drawing.Point(224, 21)
        Me.L_Field.Name = "L_Field"
        Me.L_Field.Size = New System.Drawing.Size(27, 13)
        Me.L_Field.TabIndex = 3
        Me.L_Field.Text = "Feld"
        '
        'cmb_feldname
        '
        Me.cmb_feldname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_feldname.FormattingEnabled = True
        Me.cmb_feldname.Location = New System.Drawing.Point(257, 18)
        Me.cmb_feldname.Name = "cmb_feldname"
        Me.cmb_feldname.Size = New System.Drawing.Size(156, 21)
        Me.cmb_feldname.TabIndex = 2
        '
        'cmb_filter
        '
        Me.cmb_filter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_filter.FormattingEnabled = True
        Me.cmb_filter.Location = New System.Drawing.Point(6, 18)
        Me.cmb_filter.Name = "cmb_filter"
        Me.cmb_filter.Size = New System.Drawing.Size(208, 21)
        Me.cmb_filter.TabIndex = 1
        '
        'grid
        '
        Me.grid.AllowUserToResizeRows = False
        Me.grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid.ContextMenuStrip = Me.grid_rightclickmenu
        Me.grid.Location = New System.Drawing.Point(6, 45)
        Me.grid.MultiSelect = False
        Me.grid.Name = "grid"
        Me.grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grid.Size = New System.Drawing.Size(883, 486)
        Me.grid.TabIndex = 0
        '
        'grid_rightclickmenu
        '
        Me.grid_rightclickmenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatensatzLöschenToolStripMenuItem, Me.DatensatzBearbeitenToolStripMenuItem})
        Me.grid_rightclickmenu.Name = "ContextMenuStrip1"
        Me.grid_rightclickmenu.Size = New System.Drawing.Size(190, 48)
        '
        'DatensatzLöschenToolStripMenuItem
        '
        Me.DatensatzLöschenToolStripMenuItem.Name = "DatensatzLöschenToolStripMenuItem"
        Me.DatensatzLöschenToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.DatensatzLöschenToolStripMenuItem.Text = "Datensatz löschen"
        '
        'DatensatzBearbeitenToolStripMenuItem
        '
        Me.DatensatzBearbeitenToolStripMenuItem.Name = "DatensatzBearbeitenToolStripMenuItem"
        Me.DatensatzBearbeitenToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.DatensatzBearbeitenToolStripMenuItem.Text = "Datensatz bearbeiten"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 609)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(926, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(300, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(151, 17)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.AutoSize = False
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(300, 16)
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(237, 6)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(165, 6)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(926, 631)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.frm_grpbox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(855, 500)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SelveNia Geocoder"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.frm_grpbox1.ResumeLayout(False)
        Me.frm_grpbox1.PerformLayout()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grid_rightclickmenu.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuesProjektToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjektÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÜberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents frm_grpbox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grid As System.Windows.Forms.DataGridView
    Friend WithEvents EinstellungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZugangsschlüsselToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents grid_rightclickmenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DatensatzLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents L_contains As System.Windows.Forms.Label
    Friend WithEvents L_Field As System.Windows.Forms.Label
    Friend WithEvents cmb_feldname As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_filter As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn_DeleteDisplayed As System.Windows.Forms.Button
    Friend WithEvents btn_GeocodeDisplayed As System.Windows.Forms.Button
    Friend WithEvents btn_ImportDisplayed As System.Windows.Forms.Button
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSVDateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatensatzBearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn_ReloadTable As System.Windows.Forms.Button
    Friend WithEvents AdressdatenbankLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjektSchließenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpracheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeutschToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnglischToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents L_load As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NachUpdatesSuchenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DebuggingToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DebuggingLöschenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
End Class
