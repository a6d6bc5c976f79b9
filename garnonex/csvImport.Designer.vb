<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class csvImport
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
        Me.btn_close = New System.Windows.Forms.Button()
        Me.grp2 = New System.Windows.Forms.GroupBox()
        Me.L_fieldnamesort = New System.Windows.Forms.Label()
        Me.chk_sort = New System.Windows.Forms.CheckBox()
        Me.L_eol = New System.Windows.Forms.Label()
        Me.cmb_zeilenende = New System.Windows.Forms.ComboBox()
        Me.chk_firstrowishead = New System.Windows.Forms.CheckBox()
        Me.L_headrow = New System.Windows.Forms.Label()
        Me.cmb_begrenzer = New System.Windows.Forms.ComboBox()
        Me.cmb_trenner = New System.Windows.Forms.ComboBox()
        Me.L_TextDelimiter = New System.Windows.Forms.Label()
        Me.L_seperator = New System.Windows.Forms.Label()
        Me.grp4 = New System.Windows.Forms.GroupBox()
        Me.L_CheckDefaultText = New System.Windows.Forms.Label()
        Me.chk_def_posdesc = New System.Windows.Forms.CheckBox()
        Me.chk_def_hnr = New System.Windows.Forms.CheckBox()
        Me.chk_def_Strasse = New System.Windows.Forms.CheckBox()
        Me.chk_def_Land = New System.Windows.Forms.CheckBox()
        Me.chk_def_PLZ = New System.Windows.Forms.CheckBox()
        Me.chk_def_ort = New System.Windows.Forms.CheckBox()
        Me.chk_def_firma2 = New System.Windows.Forms.CheckBox()
        Me.chk_def_firma1 = New System.Windows.Forms.CheckBox()
        Me.L_DefaultText = New System.Windows.Forms.Label()
        Me.L_sourcefield = New System.Windows.Forms.Label()
        Me.tb_def_posdesc = New System.Windows.Forms.TextBox()
        Me.tb_def_strasse = New System.Windows.Forms.TextBox()
        Me.tb_def_hnr = New System.Windows.Forms.TextBox()
        Me.tb_def_land = New System.Windows.Forms.TextBox()
        Me.tb_def_plz = New System.Windows.Forms.TextBox()
        Me.tb_def_ort = New System.Windows.Forms.TextBox()
        Me.tb_def_firma2 = New System.Windows.Forms.TextBox()
        Me.tb_def_firma1 = New System.Windows.Forms.TextBox()
        Me.cmb_in_posdesc = New System.Windows.Forms.ComboBox()
        Me.L_posdesc = New System.Windows.Forms.Label()
        Me.cmb_in_hausnummer = New System.Windows.Forms.ComboBox()
        Me.L_hnr = New System.Windows.Forms.Label()
        Me.cmb_in_strasse = New System.Windows.Forms.ComboBox()
        Me.L_street = New System.Windows.Forms.Label()
        Me.cmb_in_land = New System.Windows.Forms.ComboBox()
        Me.L_country = New System.Windows.Forms.Label()
        Me.cmb_in_plz = New System.Windows.Forms.ComboBox()
        Me.L_postcode = New System.Windows.Forms.Label()
        Me.cmb_in_ort = New System.Windows.Forms.ComboBox()
        Me.L_city = New System.Windows.Forms.Label()
        Me.cmb_in_firma2 = New System.Windows.Forms.ComboBox()
        Me.cmb_in_firma1 = New System.Windows.Forms.ComboBox()
        Me.L_company2 = New System.Windows.Forms.Label()
        Me.L_company1 = New System.Windows.Forms.Label()
        Me.L_step1 = New System.Windows.Forms.Label()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.filebox = New System.Windows.Forms.TextBox()
        Me.btn_open = New System.Windows.Forms.Button()
        Me.L_step2 = New System.Windows.Forms.Label()
        Me.L_step3 = New System.Windows.Forms.Label()
        Me.btn_importcheck = New System.Windows.Forms.Button()
        Me.L_step4 = New System.Windows.Forms.Label()
        Me.L_step5 = New System.Windows.Forms.Label()
        Me.btn_importstart = New System.Windows.Forms.Button()
        Me.grp5 = New System.Windows.Forms.GroupBox()
        Me.L_duplicates = New System.Windows.Forms.Label()
        Me.cmb_duplicates = New System.Windows.Forms.ComboBox()
        Me.rb_append = New System.Windows.Forms.RadioButton()
        Me.rb_delete = New System.Windows.Forms.RadioButton()
        Me.L_step6 = New System.Windows.Forms.Label()
        Me.openfile = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.L_importCheck = New System.Windows.Forms.Label()
        Me.grp2.SuspendLayout()
        Me.grp4.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.grp5.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_close.Location = New System.Drawing.Point(663, 617)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(133, 36)
        Me.btn_close.TabIndex = 1
        Me.btn_close.Text = "Schliessen"
        '
        'grp2
        '
        Me.grp2.Controls.Add(Me.L_fieldnamesort)
        Me.grp2.Controls.Add(Me.chk_sort)
        Me.grp2.Controls.Add(Me.L_eol)
        Me.grp2.Controls.Add(Me.cmb_zeilenende)
        Me.grp2.Controls.Add(Me.chk_firstrowishead)
        Me.grp2.Controls.Add(Me.L_headrow)
        Me.grp2.Controls.Add(Me.cmb_begrenzer)
        Me.grp2.Controls.Add(Me.cmb_trenner)
        Me.grp2.Controls.Add(Me.L_TextDelimiter)
        Me.grp2.Controls.Add(Me.L_seperator)
        Me.grp2.Location = New System.Drawing.Point(176, 92)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(620, 96)
        Me.grp2.TabIndex = 2
        Me.grp2.TabStop = False
        Me.grp2.Text = "CSV-Details festlegen"
        '
        'L_fieldnamesort
        '
        Me.L_fieldnamesort.AutoSize = True
        Me.L_fieldnamesort.Location = New System.Drawing.Point(285, 46)
        Me.L_fieldnamesort.Name = "L_fieldnamesort"
        Me.L_fieldnamesort.Size = New System.Drawing.Size(102, 13)
        Me.L_fieldnamesort.TabIndex = 9
        Me.L_fieldnamesort.Text = "Feldnamen sortieren"
        '
        'chk_sort
        '
        Me.chk_sort.AutoSize = True
        Me.chk_sort.Location = New System.Drawing.Point(399, 45)
        Me.chk_sort.Name = "chk_sort"
        Me.chk_sort.Size = New System.Drawing.Size(15, 14)
        Me.chk_sort.TabIndex = 8
        Me.chk_sort.UseVisualStyleBackColor = True
        '
        'L_eol
        '
        Me.L_eol.AutoSize = True
        Me.L_eol.Location = New System.Drawing.Point(285, 19)
        Me.L_eol.Name = "L_eol"
        Me.L_eol.Size = New System.Drawing.Size(97, 13)
        Me.L_eol.TabIndex = 7
        Me.L_eol.Text = "Zeilenendezeichen"
        '
        'cmb_zeilenende
        '
        Me.cmb_zeilenende.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_zeilenende.FormattingEnabled = True
        Me.cmb_zeilenende.Location = New System.Drawing.Point(399, 16)
        Me.cmb_zeilenende.Name = "cmb_zeilenende"
        Me.cmb_zeilenende.Size = New System.Drawing.Size(148, 21)
        Me.cmb_zeilenende.TabIndex = 6
        '
        'chk_firstrowishead
        '
        Me.chk_firstrowishead.AutoSize = True
        Me.chk_firstrowishead.Location = New System.Drawing.Point(119, 71)
        Me.chk_firstrowishead.Name = "chk_firstrowishead"
        Me.chk_firstrowishead.Size = New System.Drawing.Size(148, 17)
        Me.chk_firstrowishead.TabIndex = 5
        Me.chk_firstrowishead.Text = "1. Zeile enthält Kopfdaten"
        Me.chk_firstrowishead.UseVisualStyleBackColor = True
        '
        'L_headrow
        '
        Me.L_headrow.AutoSize = True
        Me.L_headrow.Location = New System.Drawing.Point(6, 72)
        Me.L_headrow.Name = "L_headrow"
        Me.L_headrow.Size = New System.Drawing.Size(50, 13)
        Me.L_headrow.TabIndex = 4
        Me.L_headrow.Text = "Kopfzeile"
        '
        'cmb_begrenzer
        '
        Me.cmb_begrenzer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_begrenzer.FormattingEnabled = True
        Me.cmb_begrenzer.Location = New System.Drawing.Point(119, 43)
        Me.cmb_begrenzer.Name = "cmb_begrenzer"
        Me.cmb_begrenzer.Size = New System.Drawing.Size(148, 21)
        Me.cmb_begrenzer.TabIndex = 3
        '
        'cmb_trenner
        '
        Me.cmb_trenner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_trenner.FormattingEnabled = True
        Me.cmb_trenner.Location = New System.Drawing.Point(119, 16)
        Me.cmb_trenner.Name = "cmb_trenner"
        Me.cmb_trenner.Size = New System.Drawing.Size(148, 21)
        Me.cmb_trenner.TabIndex = 2
        '
        'L_TextDelimiter
        '
        Me.L_TextDelimiter.AutoSize = True
        Me.L_TextDelimiter.Location = New System.Drawing.Point(6, 46)
        Me.L_TextDelimiter.Name = "L_TextDelimiter"
        Me.L_TextDelimiter.Size = New System.Drawing.Size(84, 13)
        Me.L_TextDelimiter.TabIndex = 1
        Me.L_TextDelimiter.Text = "Textbegrenzung"
        '
        'L_seperator
        '
        Me.L_seperator.AutoSize = True
        Me.L_seperator.Location = New System.Drawing.Point(6, 19)
        Me.L_seperator.Name = "L_seperator"
        Me.L_seperator.Size = New System.Drawing.Size(72, 13)
        Me.L_seperator.TabIndex = 0
        Me.L_seperator.Text = "Trennzeichen"
        '
        'grp4
        '
        Me.grp4.Controls.Add(Me.L_CheckDefaultText)
        Me.grp4.Controls.Add(Me.chk_def_posdesc)
        Me.grp4.Controls.Add(Me.chk_def_hnr)
        Me.grp4.Controls.Add(Me.chk_def_Strasse)
        Me.grp4.Controls.Add(Me.chk_def_Land)
        Me.grp4.Controls.Add(Me.chk_def_PLZ)
        Me.grp4.Controls.Add(Me.chk_def_ort)
        Me.grp4.Controls.Add(Me.chk_def_firma2)
        Me.grp4.Controls.Add(Me.chk_def_firma1)
        Me.grp4.Controls.Add(Me.L_DefaultText)
        Me.grp4.Controls.Add(Me.L_sourcefield)
        Me.grp4.Controls.Add(Me.tb_def_posdesc)
        Me.grp4.Controls.Add(Me.tb_def_strasse)
        Me.grp4.Controls.Add(Me.tb_def_hnr)
        Me.grp4.Controls.Add(Me.tb_def_land)
        Me.grp4.Controls.Add(Me.tb_def_plz)
        Me.grp4.Controls.Add(Me.tb_def_ort)
        Me.grp4.Controls.Add(Me.tb_def_firma2)
        Me.grp4.Controls.Add(Me.tb_def_firma1)
        Me.grp4.Controls.Add(Me.cmb_in_posdesc)
        Me.grp4.Controls.Add(Me.L_posdesc)
        Me.grp4.Controls.Add(Me.cmb_in_hausnummer)
        Me.grp4.Controls.Add(Me.L_hnr)
        Me.grp4.Controls.Add(Me.cmb_in_strasse)
        Me.grp4.Controls.Add(Me.L_street)
        Me.grp4.Controls.Add(Me.cmb_in_land)
        Me.grp4.Controls.Add(Me.L_country)
        Me.grp4.Controls.Add(Me.cmb_in_plz)
        Me.grp4.Controls.Add(Me.L_postcode)
        Me.grp4.Controls.Add(Me.cmb_in_ort)
        Me.grp4.Controls.Add(Me.L_city)
        Me.grp4.Controls.Add(Me.cmb_in_firma2)
        Me.grp4.Controls.Add(Me.cmb_in_firma1)
        Me.grp4.Controls.Add(Me.L_company2)
        Me.grp4.Controls.Add(Me.L_company1)
        Me.grp4.Location = New System.Drawing.Point(176, 237)
        Me.grp4.Name = "grp4"
        Me.grp4.Size = New System.Drawing.Size(620, 287)
        Me.grp4.TabIndex = 3
        Me.grp4.TabStop = False
        Me.grp4.Text = "Datenzuordnung"
        '
        'L_CheckDefaultText
        '
        Me.L_CheckDefaultText.Location = New System.Drawing.Point(425, 16)
        Me.L_CheckDefaultText.MaximumSize = New System.Drawing.Size(180, 30)
        Me.L_CheckDefaultText.Name = "L_CheckDefaultText"
        Me.L_CheckDefaultText.Size = New System.Drawing.Size(180, 30)
        Me.L_CheckDefaultText.TabIndex = 39
        Me.L_CheckDefaultText.Text = "Vorgabe gilt nur bei leerem Quellfeld"
        Me.L_CheckDefaultText.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'chk_def_posdesc
        '
        Me.chk_def_posdesc.AutoSize = True
        Me.chk_def_posdesc.Location = New System.Drawing.Point(428, 249)
        Me.chk_def_posdesc.Name = "chk_def_posdesc"
        Me.chk_def_posdesc.Size = New System.Drawing.Size(15, 14)
        Me.chk_def_posdesc.TabIndex = 38
        Me.chk_def_posdesc.UseVisualStyleBackColor = True
        '
        'chk_def_hnr
        '
        Me.chk_def_hnr.AutoSize = True
        Me.chk_def_hnr.Location = New System.Drawing.Point(428, 222)
        Me.chk_def_hnr.Name = "chk_def_hnr"
        Me.chk_def_hnr.Size = New System.Drawing.Size(15, 14)
        Me.chk_def_hnr.TabIndex = 37
        Me.chk_def_hnr.UseVisualStyleBackColor = True
        '
        'chk_def_Strasse
        '
        Me.chk_def_Strasse.AutoSize = True
        Me.chk_def_Strasse.Location = New System.Drawing.Point(428, 195)
        Me.chk_def_Strasse.Name = "chk_def_Strasse"
        Me.chk_def_Strasse.Size = New System.Drawing.Size(15, 14)
        Me.chk_def_Strasse.TabIndex = 36
        Me.chk_def_Strasse.UseVisualStyleBackColor = True
        '
        'chk_def_Land
        '
        Me.chk_def_Land.AutoSize = True
        Me.chk_def_Land.Location = New System.Drawing.Point(428, 168)
        Me.chk_def_Land.Name = "chk_def_Land"
        Me.chk_def_Land.Size = New System.Drawing.Size(15, 14)
        Me.chk_def_Land.TabIndex = 35
        Me.chk_def_Land.UseVisualStyleBackColor = True
        '
        'chk_def_PLZ
        '
        Me.chk_def_PLZ.AutoSize = True
        Me.chk_def_PLZ.Location = New System.Drawing.Point(428, 141)
        Me.chk_def_PLZ.Name = "chk_def_PLZ"
        Me.chk_def_PLZ.Size = New System.Drawing.Size(15, 14)
        Me.chk_def_PLZ.TabIndex = 34
        Me.chk_def_PLZ.UseVisualStyleBackColor = True
        '
        'chk_def_ort
        '
        Me.chk_def_ort.AutoSize = True
        Me.chk_def_ort.Location = New System.Drawing.Point(428, 114)
        Me.chk_def_ort.Name = "chk_def_ort"
        Me.chk_def_ort.Size = New System.Drawing.Size(15, 14)
        Me.chk_def_ort.TabIndex = 33
        Me.chk_def_ort.UseVisualStyleBackColor = True
        '
        'chk_def_firma2
        '
        Me.chk_def_firma2.AutoSize = True
        Me.chk_def_firma2.Location = New System.Drawing.Point(428, 87)
        Me.chk_def_firma2.Name = "chk_def_firma2"
        Me.chk_def_firma2.Size = New System.Drawing.Size(15, 14)
        Me.chk_def_firma2.TabIndex = 32
        Me.chk_def_firma2.UseVisualStyleBackColor = True
        '
        'chk_def_firma1
        '
        Me.chk_def_firma1.AutoSize = True
        Me.chk_def_firma1.Location = New System.Drawing.Point(428, 60)
        Me.chk_def_firma1.Name = "chk_def_firma1"
        Me.chk_def_firma1.Size = New System.Drawing.Size(15, 14)
        Me.chk_def_firma1.TabIndex = 31
        Me.chk_def_firma1.UseVisualStyleBackColor = True
        '
        'L_DefaultText
        '
        Me.L_DefaultText.AutoSize = True
        Me.L_DefaultText.Location = New System.Drawing.Point(269, 32)
        Me.L_DefaultText.Name = "L_DefaultText"
        Me.L_DefaultText.Size = New System.Drawing.Size(64, 13)
        Me.L_DefaultText.TabIndex = 30
        Me.L_DefaultText.Text = "Vorgabetext"
        '
        'L_sourcefield
        '
        Me.L_sourcefield.AutoSize = True
        Me.L_sourcefield.Location = New System.Drawing.Point(115, 32)
        Me.L_sourcefield.Name = "L_sourcefield"
        Me.L_sourcefield.Size = New System.Drawing.Size(48, 13)
        Me.L_sourcefield.TabIndex = 29
        Me.L_sourcefield.Text = "Quellfeld"
        '
        'tb_def_posdesc
        '
        Me.tb_def_posdesc.Location = New System.Drawing.Point(272, 247)
        Me.tb_def_posdesc.Name = "tb_def_posdesc"
        Me.tb_def_posdesc.Size = New System.Drawing.Size(141, 20)
        Me.tb_def_posdesc.TabIndex = 28
        '
        'tb_def_strasse
        '
        Me.tb_def_strasse.Location = New System.Drawing.Point(272, 193)
        Me.tb_def_strasse.Name = "tb_def_strasse"
        Me.tb_def_strasse.Size = New System.Drawing.Size(141, 20)
        Me.tb_def_strasse.TabIndex = 27
        '
        'tb_def_hnr
        '
        Me.tb_def_hnr.Location = New System.Drawing.Point(272, 220)
        Me.tb_def_hnr.Name = "tb_def_hnr"
        Me.tb_def_hnr.Size = New System.Drawing.Size(141, 20)
        Me.tb_def_hnr.TabIndex = 26
        '
        'tb_def_land
        '
        Me.tb_def_land.Location = New System.Drawing.Point(272, 166)
        Me.tb_def_land.Name = "tb_def_land"
        Me.tb_def_land.Size = New System.Drawing.Size(141, 20)
        Me.tb_def_land.TabIndex = 25
        '
        'tb_def_plz
        '
        Me.tb_def_plz.Location = New System.Drawing.Point(272, 139)
        Me.tb_def_plz.Name = "tb_def_plz"
        Me.tb_def_plz.Size = New System.Drawing.Size(141, 20)
        Me.tb_def_plz.TabIndex = 24
        '
        'tb_def_ort
        '
        Me.tb_def_ort.Location = New System.Drawing.Point(272, 112)
        Me.tb_def_ort.Name = "tb_def_ort"
        Me.tb_def_ort.Size = New System.Drawing.Size(141, 20)
        Me.tb_def_ort.TabIndex = 23
        '
        'tb_def_firma2
        '
        Me.tb_def_firma2.Location = New System.Drawing.Point(272, 85)
        Me.tb_def_firma2.Name = "tb_def_firma2"
        Me.tb_def_firma2.Size = New System.Drawing.Size(141, 20)
        Me.tb_def_firma2.TabIndex = 22
        '
        'tb_def_firma1
        '
        Me.tb_def_firma1.Location = New System.Drawing.Point(272, 58)
        Me.tb_def_firma1.Name = "tb_def_firma1"
        Me.tb_def_firma1.Size = New System.Drawing.Size(141, 20)
        Me.tb_def_firma1.TabIndex = 21
        '
        'cmb_in_posdesc
        '
        Me.cmb_in_posdesc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_in_posdesc.FormattingEnabled = True
        Me.cmb_in_posdesc.Location = New System.Drawing.Point(118, 247)
        Me.cmb_in_posdesc.Name = "cmb_in_posdesc"
        Me.cmb_in_posdesc.Size = New System.Drawing.Size(148, 21)
        Me.cmb_in_posdesc.TabIndex = 20
        '
        'L_posdesc
        '
        Me.L_posdesc.AutoSize = True
        Me.L_posdesc.Location = New System.Drawing.Point(14, 250)
        Me.L_posdesc.Name = "L_posdesc"
        Me.L_posdesc.Size = New System.Drawing.Size(62, 13)
        Me.L_posdesc.TabIndex = 19
        Me.L_posdesc.Text = "Anzeigetext"
        '
        'cmb_in_hausnummer
        '
        Me.cmb_in_hausnummer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_in_hausnummer.FormattingEnabled = True
        Me.cmb_in_hausnummer.Location = New System.Drawing.Point(118, 220)
        Me.cmb_in_hausnummer.Name = "cmb_in_hausnummer"
        Me.cmb_in_hausnummer.Size = New System.Drawing.Size(148, 21)
        Me.cmb_in_hausnummer.TabIndex = 18
        '
        'L_hnr
        '
        Me.L_hnr.AutoSize = True
        Me.L_hnr.Location = New System.Drawing.Point(14, 223)
        Me.L_hnr.Name = "L_hnr"
        Me.L_hnr.Size = New System.Drawing.Size(26, 13)
        Me.L_hnr.TabIndex = 17
        Me.L_hnr.Text = "HNr"
        '
        'cmb_in_strasse
        '
        Me.cmb_in_strasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_in_strasse.FormattingEnabled = True
        Me.cmb_in_strasse.Location = New System.Drawing.Point(118, 193)
        Me.cmb_in_strasse.Name = "cmb_in_strasse"
        Me.cmb_in_strasse.Size = New System.Drawing.Size(148, 21)
        Me.cmb_in_strasse.TabIndex = 16
        '
        'L_street
        '
        Me.L_street.AutoSize = True
        Me.L_street.Location = New System.Drawing.Point(14, 196)
        Me.L_street.Name = "L_street"
        Me.L_street.Size = New System.Drawing.Size(42, 13)
        Me.L_street.TabIndex = 15
        Me.L_street.Text = "Strasse"
        '
        'cmb_in_land
        '
        Me.cmb_in_land.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_in_land.FormattingEnabled = True
        Me.cmb_in_land.Location = New System.Drawing.Point(118, 166)
        Me.cmb_in_land.Name = "cmb_in_land"
        Me.cmb_in_land.Size = New System.Drawing.Size(148, 21)
        Me.cmb_in_land.TabIndex = 14
        '
        'L_country
        '
        Me.L_country.AutoSize = True
        Me.L_country.Location = New System.Drawing.Point(14, 169)
        Me.L_country.Name = "L_country"
        Me.L_country.Size = New System.Drawing.Size(31, 13)
        Me.L_country.TabIndex = 13
        Me.L_country.Text = "Land"
        '
        'cmb_in_plz
        '
        Me.cmb_in_plz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_in_plz.FormattingEnabled = True
        Me.cmb_in_plz.Location = New System.Drawing.Point(118, 139)
        Me.cmb_in_plz.Name = "cmb_in_plz"
        Me.cmb_in_plz.Size = New System.Drawing.Size(148, 21)
        Me.cmb_in_plz.TabIndex = 12
        '
        'L_postcode
        '
        Me.L_postcode.AutoSize = True
        Me.L_postcode.Location = New System.Drawing.Point(14, 142)
        Me.L_postcode.Name = "L_postcode"
        Me.L_postcode.Size = New System.Drawing.Size(27, 13)
        Me.L_postcode.TabIndex = 11
        Me.L_postcode.Text = "PLZ"
        '
        'cmb_in_ort
        '
        Me.cmb_in_ort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_in_ort.FormattingEnabled = True
        Me.cmb_in_ort.Location = New System.Drawing.Point(118, 112)
        Me.cmb_in_ort.Name = "cmb_in_ort"
        Me.cmb_in_ort.Size = New System.Drawing.Size(148, 21)
        Me.cmb_in_ort.TabIndex = 10
        '
        'L_city
        '
        Me.L_city.AutoSize = True
        Me.L_city.Location = New System.Drawing.Point(14, 115)
        Me.L_city.Name = "L_city"
        Me.L_city.Size = New System.Drawing.Size(21, 13)
        Me.L_city.TabIndex = 9
        Me.L_city.Text = "Ort"
        '
        'cmb_in_firma2
        '
        Me.cmb_in_firma2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_in_firma2.FormattingEnabled = True
        Me.cmb_in_firma2.Location = New System.Drawing.Point(118, 85)
        Me.cmb_in_firma2.Name = "cmb_in_firma2"
        Me.cmb_in_firma2.Size = New System.Drawing.Size(148, 21)
        Me.cmb_in_firma2.TabIndex = 8
        '
        'cmb_in_firma1
        '
        Me.cmb_in_firma1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_in_firma1.FormattingEnabled = True
        Me.cmb_in_firma1.Location = New System.Drawing.Point(118, 58)
        Me.cmb_in_firma1.Name = "cmb_in_firma1"
        Me.cmb_in_firma1.Size = New System.Drawing.Size(148, 21)
        Me.cmb_in_firma1.TabIndex = 7
        '
        'L_company2
        '
        Me.L_company2.AutoSize = True
        Me.L_company2.Location = New System.Drawing.Point(14, 88)
        Me.L_company2.Name = "L_company2"
        Me.L_company2.Size = New System.Drawing.Size(38, 13)
        Me.L_company2.TabIndex = 6
        Me.L_company2.Text = "Firma2"
        '
        'L_company1
        '
        Me.L_company1.AutoSize = True
        Me.L_company1.Location = New System.Drawing.Point(14, 61)
        Me.L_company1.Name = "L_company1"
        Me.L_company1.Size = New System.Drawing.Size(38, 13)
        Me.L_company1.TabIndex = 0
        Me.L_company1.Text = "Firma1"
        '
        'L_step1
        '
        Me.L_step1.AutoSize = True
        Me.L_step1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_step1.Location = New System.Drawing.Point(13, 34)
        Me.L_step1.Name = "L_step1"
        Me.L_step1.Size = New System.Drawing.Size(107, 25)
        Me.L_step1.TabIndex = 4
        Me.L_step1.Text = "1. Schritt"
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.filebox)
        Me.grp1.Controls.Add(Me.btn_open)
        Me.grp1.Location = New System.Drawing.Point(176, 34)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(620, 50)
        Me.grp1.TabIndex = 5
        Me.grp1.TabStop = False
        Me.grp1.Text = "CSV-Quelle auswählen"
        '
        'filebox
        '
        Me.filebox.Location = New System.Drawing.Point(9, 21)
        Me.filebox.Name = "filebox"
        Me.filebox.Size = New System.Drawing.Size(472, 20)
        Me.filebox.TabIndex = 1
        '
        'btn_open
        '
        Me.btn_open.Location = New System.Drawing.Point(487, 15)
        Me.btn_open.Name = "btn_open"
        Me.btn_open.Size = New System.Drawing.Size(127, 30)
        Me.btn_open.TabIndex = 0
        Me.btn_open.Text = "öffnen"
        Me.btn_open.UseVisualStyleBackColor = True
        '
        'L_step2
        '
        Me.L_step2.AutoSize = True
        Me.L_step2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_step2.Location = New System.Drawing.Point(13, 96)
        Me.L_step2.Name = "L_step2"
        Me.L_step2.Size = New System.Drawing.Size(107, 25)
        Me.L_step2.TabIndex = 6
        Me.L_step2.Text = "2. Schritt"
        '
        'L_step3
        '
        Me.L_step3.AutoSize = True
        Me.L_step3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_step3.Location = New System.Drawing.Point(13, 198)
        Me.L_step3.Name = "L_step3"
        Me.L_step3.Size = New System.Drawing.Size(107, 25)
        Me.L_step3.TabIndex = 7
        Me.L_step3.Text = "3. Schritt"
        '
        'btn_importcheck
        '
        Me.btn_importcheck.Location = New System.Drawing.Point(176, 196)
        Me.btn_importcheck.Name = "btn_importcheck"
        Me.btn_importcheck.Size = New System.Drawing.Size(194, 36)
        Me.btn_importcheck.TabIndex = 8
        Me.btn_importcheck.Text = "Importdatei prüfen"
        Me.btn_importcheck.UseVisualStyleBackColor = True
        '
        'L_step4
        '
        Me.L_step4.AutoSize = True
        Me.L_step4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_step4.Location = New System.Drawing.Point(13, 240)
        Me.L_step4.Name = "L_step4"
        Me.L_step4.Size = New System.Drawing.Size(107, 25)
        Me.L_step4.TabIndex = 9
        Me.L_step4.Text = "4. Schritt"
        '
        'L_step5
        '
        Me.L_step5.AutoSize = True
        Me.L_step5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_step5.Location = New System.Drawing.Point(13, 530)
        Me.L_step5.Name = "L_step5"
        Me.L_step5.Size = New System.Drawing.Size(107, 25)
        Me.L_step5.TabIndex = 10
        Me.L_step5.Text = "5. Schritt"
        '
        'btn_importstart
        '
        Me.btn_importstart.Location = New System.Drawing.Point(176, 617)
        Me.btn_importstart.Name = "btn_importstart"
        Me.btn_importstart.Size = New System.Drawing.Size(194, 36)
        Me.btn_importstart.TabIndex = 11
        Me.btn_importstart.Text = "Import starten"
        Me.btn_importstart.UseVisualStyleBackColor = True
        '
        'grp5
        '
        Me.grp5.Controls.Add(Me.L_duplicates)
        Me.grp5.Controls.Add(Me.cmb_duplicates)
        Me.grp5.Controls.Add(Me.rb_append)
        Me.grp5.Controls.Add(Me.rb_delete)
        Me.grp5.Location = New System.Drawing.Point(176, 530)
        Me.grp5.Name = "grp5"
        Me.grp5.Size = New System.Drawing.Size(620, 81)
        Me.grp5.TabIndex = 12
        Me.grp5.TabStop = False
        Me.grp5.Text = "Importoptionen"
        '
        'L_duplicates
        '
        Me.L_duplicates.AutoSize = True
        Me.L_duplicates.Location = New System.Drawing.Point(14, 47)
        Me.L_duplicates.Name = "L_duplicates"
        Me.L_duplicates.Size = New System.Drawing.Size(54, 13)
        Me.L_duplicates.TabIndex = 3
        Me.L_duplicates.Text = "L_duplicates"
        '
        'cmb_duplicates
        '
        Me.cmb_duplicates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_duplicates.FormattingEnabled = True
        Me.cmb_duplicates.Location = New System.Drawing.Point(272, 44)
        Me.cmb_duplicates.Name = "cmb_duplicates"
        Me.cmb_duplicates.Size = New System.Drawing.Size(148, 21)
        Me.cmb_duplicates.TabIndex = 2
        '
        'rb_append
        '
        Me.rb_append.AutoSize = True
        Me.rb_append.Location = New System.Drawing.Point(288, 17)
        Me.rb_append.Name = "rb_append"
        Me.rb_append.Size = New System.Drawing.Size(296, 17)
        Me.rb_append.TabIndex = 1
        Me.rb_append.TabStop = True
        Me.rb_append.Text = "Importdaten zu bestehenden Daten im Projekt hinzufügen"
        Me.rb_append.UseVisualStyleBackColor = True
        '
        'rb_delete
        '
        Me.rb_delete.AutoSize = True
        Me.rb_delete.Location = New System.Drawing.Point(16, 17)
        Me.rb_delete.Name = "rb_delete"
        Me.rb_delete.Size = New System.Drawing.Size(222, 17)
        Me.rb_delete.TabIndex = 0
        Me.rb_delete.TabStop = True
        Me.rb_delete.Text = "Daten im aktuellen Projekt vorher löschen"
        Me.rb_delete.UseVisualStyleBackColor = True
        '
        'L_step6
        '
        Me.L_step6.AutoSize = True
        Me.L_step6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_step6.Location = New System.Drawing.Point(13, 617)
        Me.L_step6.Name = "L_step6"
        Me.L_step6.Size = New System.Drawing.Size(107, 25)
        Me.L_step6.TabIndex = 13
        Me.L_step6.Text = "6. Schritt"
        '
        'openfile
        '
        Me.openfile.DefaultExt = "*.csv"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 670)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(803, 22)
        Me.StatusStrip1.TabIndex = 14
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(42, 17)
        Me.ToolStripStatusLabel1.Text = "Status:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(803, 24)
        Me.MenuStrip1.TabIndex = 15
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
        Me.HilfeToolStripMenuItem1.AccessibleDescription = "Hilfe"
        Me.HilfeToolStripMenuItem1.Name = "HilfeToolStripMenuItem1"
        Me.HilfeToolStripMenuItem1.ShortcutKeyDisplayString = "F1"
        Me.HilfeToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HilfeToolStripMenuItem1.Size = New System.Drawing.Size(125, 22)
        Me.HilfeToolStripMenuItem1.Text = "Hilfe"
        '
        'L_importCheck
        '
        Me.L_importCheck.AutoSize = True
        Me.L_importCheck.Location = New System.Drawing.Point(402, 207)
        Me.L_importCheck.Name = "L_importCheck"
        Me.L_importCheck.Size = New System.Drawing.Size(78, 13)
        Me.L_importCheck.TabIndex = 16
        Me.L_importCheck.Text = "L_importCheck"
        Me.L_importCheck.Visible = False
        '
        'csvImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(803, 692)
        Me.Controls.Add(Me.L_importCheck)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.L_step6)
        Me.Controls.Add(Me.grp5)
        Me.Controls.Add(Me.btn_importstart)
        Me.Controls.Add(Me.L_step5)
        Me.Controls.Add(Me.L_step4)
        Me.Controls.Add(Me.btn_importcheck)
        Me.Controls.Add(Me.L_step3)
        Me.Controls.Add(Me.L_step2)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.L_step1)
        Me.Controls.Add(Me.grp4)
        Me.Controls.Add(Me.grp2)
        Me.Controls.Add(Me.btn_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "csvImport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CSV-Datenimport"
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.grp4.ResumeLayout(False)
        Me.grp4.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.grp5.ResumeLayout(False)
        Me.grp5.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_close As System.Windows.Forms.Button
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents L_headrow As System.Windows.Forms.Label
    Friend WithEvents cmb_begrenzer As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_trenner As System.Windows.Forms.ComboBox
    Friend WithEvents L_TextDelimiter As System.Windows.Forms.Label
    Friend WithEvents L_seperator As System.Windows.Forms.Label
    Friend WithEvents chk_firstrowishead As System.Windows.Forms.CheckBox
    Friend WithEvents grp4 As System.Windows.Forms.GroupBox
    Friend WithEvents L_company2 As System.Windows.Forms.Label
    Friend WithEvents L_company1 As System.Windows.Forms.Label
    Friend WithEvents cmb_in_hausnummer As System.Windows.Forms.ComboBox
    Friend WithEvents L_hnr As System.Windows.Forms.Label
    Friend WithEvents cmb_in_strasse As System.Windows.Forms.ComboBox
    Friend WithEvents L_street As System.Windows.Forms.Label
    Friend WithEvents cmb_in_land As System.Windows.Forms.ComboBox
    Friend WithEvents L_country As System.Windows.Forms.Label
    Friend WithEvents cmb_in_plz As System.Windows.Forms.ComboBox
    Friend WithEvents L_postcode As System.Windows.Forms.Label
    Friend WithEvents cmb_in_ort As System.Windows.Forms.ComboBox
    Friend WithEvents L_city As System.Windows.Forms.Label
    Friend WithEvents cmb_in_firma2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_in_firma1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_in_posdesc As System.Windows.Forms.ComboBox
    Friend WithEvents L_posdesc As System.Windows.Forms.Label
    Friend WithEvents tb_def_firma1 As System.Windows.Forms.TextBox
    Friend WithEvents L_DefaultText As System.Windows.Forms.Label
    Friend WithEvents L_sourcefield As System.Windows.Forms.Label
    Friend WithEvents tb_def_posdesc As System.Windows.Forms.TextBox
    Friend WithEvents tb_def_strasse As System.Windows.Forms.TextBox
    Friend WithEvents tb_def_hnr As System.Windows.Forms.TextBox
    Friend WithEvents tb_def_land As System.Windows.Forms.TextBox
    Friend WithEvents tb_def_plz As System.Windows.Forms.TextBox
    Friend WithEvents tb_def_ort As System.Windows.Forms.TextBox
    Friend WithEvents tb_def_firma2 As System.Windows.Forms.TextBox
    Friend WithEvents L_CheckDefaultText As System.Windows.Forms.Label
    Friend WithEvents chk_def_posdesc As System.Windows.Forms.CheckBox
    Friend WithEvents chk_def_hnr As System.Windows.Forms.CheckBox
    Friend WithEvents chk_def_Strasse As System.Windows.Forms.CheckBox
    Friend WithEvents chk_def_Land As System.Windows.Forms.CheckBox
    Friend WithEvents chk_def_PLZ As System.Windows.Forms.CheckBox
    Friend WithEvents chk_def_ort As System.Windows.Forms.CheckBox
    Friend WithEvents chk_def_firma2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_def_firma1 As System.Windows.Forms.CheckBox
    Friend WithEvents L_step1 As System.Windows.Forms.Label
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents L_step2 As System.Windows.Forms.Label
    Friend WithEvents L_step3 As System.Windows.Forms.Label
    Friend WithEvents btn_importcheck As System.Windows.Forms.Button
    Friend WithEvents L_step4 As System.Windows.Forms.Label
    Friend WithEvents L_step5 As System.Windows.Forms.Label
    Friend WithEvents btn_importstart As System.Windows.Forms.Button
    Friend WithEvents grp5 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_append As System.Windows.Forms.RadioButton
    Friend WithEvents rb_delete As System.Windows.Forms.RadioButton
    Friend WithEvents L_step6 As System.Windows.Forms.Label
    Friend WithEvents filebox As System.Windows.Forms.TextBox
    Friend WithEvents btn_open As System.Windows.Forms.Button
    Friend WithEvents openfile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmb_zeilenende As System.Windows.Forms.ComboBox
    Friend WithEvents L_eol As System.Windows.Forms.Label
    Friend WithEvents L_fieldnamesort As System.Windows.Forms.Label
    Friend WithEvents chk_sort As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents L_duplicates As System.Windows.Forms.Label
    Friend WithEvents cmb_duplicates As System.Windows.Forms.ComboBox
    Friend WithEvents L_importCheck As System.Windows.Forms.Label
End Class
