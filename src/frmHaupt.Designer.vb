Partial Class frmHaupt
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHaupt))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.DateiMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpracheMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.GermanMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChineseSimplifiedMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChineseTraditionalMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CzechMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.DutschMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrenchMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.HungarianMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItalianMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.JapaneseMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.KoreanMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PolishMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortugueseMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.RussianMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpanishMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SwedishMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.TurkishMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AusfuehrenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabelleMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.BearbeitenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernUnterMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuErstellenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoeschenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinstellunegnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvTabelle = New System.Windows.Forms.DataGridView()
        Me.Ueber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Otol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Utol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.TimerSetStartSettings = New System.Windows.Forms.Timer(Me.components)
        Me.butSpeichern = New System.Windows.Forms.Button()
        Me.butBearbeiten = New System.Windows.Forms.Button()
        Me.butSpeichernUnter = New System.Windows.Forms.Button()
        Me.butNeuErstellen = New System.Windows.Forms.Button()
        Me.butLoeschen = New System.Windows.Forms.Button()
        Me.butOeffnen = New System.Windows.Forms.Button()
        Me.butUebertragen = New System.Windows.Forms.Button()
        Me.Status = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.TimerThreadStarten = New System.Windows.Forms.Timer(Me.components)
        Me.lblTabellenName = New System.Windows.Forms.Label()
        Me.MenuStrip.SuspendLayout()
        CType(Me.dgvTabelle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Status.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(16, 20)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiMenu, Me.TabelleMenu, Me.EinstellunegnToolStripMenuItem, Me.InfoMenu})
        resources.ApplyResources(Me.MenuStrip, "MenuStrip")
        Me.MenuStrip.Name = "MenuStrip"
        '
        'DateiMenu
        '
        Me.DateiMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SpracheMenu, Me.AusfuehrenMenu, Me.BeendenMenu})
        resources.ApplyResources(Me.DateiMenu, "DateiMenu")
        Me.DateiMenu.ForeColor = System.Drawing.Color.White
        Me.DateiMenu.Name = "DateiMenu"
        '
        'SpracheMenu
        '
        Me.SpracheMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.SpracheMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SpracheMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishMenu, Me.GermanMenu, Me.ChineseSimplifiedMenu, Me.ChineseTraditionalMenu, Me.CzechMenu, Me.DutschMenu, Me.FrenchMenu, Me.HungarianMenu, Me.ItalianMenu, Me.JapaneseMenu, Me.KoreanMenu, Me.PolishMenu, Me.PortugueseMenu, Me.RussianMenu, Me.SpanishMenu, Me.SwedishMenu, Me.TurkishMenu})
        resources.ApplyResources(Me.SpracheMenu, "SpracheMenu")
        Me.SpracheMenu.ForeColor = System.Drawing.Color.White
        Me.SpracheMenu.Name = "SpracheMenu"
        '
        'EnglishMenu
        '
        Me.EnglishMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.EnglishMenu.ForeColor = System.Drawing.Color.White
        Me.EnglishMenu.Image = My.Resources.Resources.flag_great_britain
        Me.EnglishMenu.Name = "EnglishMenu"
        resources.ApplyResources(Me.EnglishMenu, "EnglishMenu")
        '
        'GermanMenu
        '
        Me.GermanMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.GermanMenu.ForeColor = System.Drawing.Color.White
        Me.GermanMenu.Image = My.Resources.Resources.flag_germany
        Me.GermanMenu.Name = "GermanMenu"
        resources.ApplyResources(Me.GermanMenu, "GermanMenu")
        '
        'ChineseSimplifiedMenu
        '
        Me.ChineseSimplifiedMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.ChineseSimplifiedMenu.ForeColor = System.Drawing.Color.White
        Me.ChineseSimplifiedMenu.Image = My.Resources.Resources.flag_china
        Me.ChineseSimplifiedMenu.Name = "ChineseSimplifiedMenu"
        resources.ApplyResources(Me.ChineseSimplifiedMenu, "ChineseSimplifiedMenu")
        '
        'ChineseTraditionalMenu
        '
        Me.ChineseTraditionalMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.ChineseTraditionalMenu.ForeColor = System.Drawing.Color.White
        Me.ChineseTraditionalMenu.Image = My.Resources.Resources.flag_china
        Me.ChineseTraditionalMenu.Name = "ChineseTraditionalMenu"
        resources.ApplyResources(Me.ChineseTraditionalMenu, "ChineseTraditionalMenu")
        '
        'CzechMenu
        '
        Me.CzechMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.CzechMenu.ForeColor = System.Drawing.Color.White
        Me.CzechMenu.Image = My.Resources.Resources.flag_czech_republic
        Me.CzechMenu.Name = "CzechMenu"
        resources.ApplyResources(Me.CzechMenu, "CzechMenu")
        '
        'DutschMenu
        '
        Me.DutschMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.DutschMenu.ForeColor = System.Drawing.Color.White
        Me.DutschMenu.Image = My.Resources.Resources.flag_netherlands
        Me.DutschMenu.Name = "DutschMenu"
        resources.ApplyResources(Me.DutschMenu, "DutschMenu")
        '
        'FrenchMenu
        '
        Me.FrenchMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.FrenchMenu.ForeColor = System.Drawing.Color.White
        Me.FrenchMenu.Image = My.Resources.Resources.flag_france
        Me.FrenchMenu.Name = "FrenchMenu"
        resources.ApplyResources(Me.FrenchMenu, "FrenchMenu")
        '
        'HungarianMenu
        '
        Me.HungarianMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.HungarianMenu.ForeColor = System.Drawing.Color.White
        Me.HungarianMenu.Image = My.Resources.Resources.flag_hungary
        Me.HungarianMenu.Name = "HungarianMenu"
        resources.ApplyResources(Me.HungarianMenu, "HungarianMenu")
        '
        'ItalianMenu
        '
        Me.ItalianMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.ItalianMenu.ForeColor = System.Drawing.Color.White
        Me.ItalianMenu.Image = My.Resources.Resources.flag_italy
        Me.ItalianMenu.Name = "ItalianMenu"
        resources.ApplyResources(Me.ItalianMenu, "ItalianMenu")
        '
        'JapaneseMenu
        '
        Me.JapaneseMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.JapaneseMenu.ForeColor = System.Drawing.Color.White
        Me.JapaneseMenu.Image = My.Resources.Resources.flag_japan
        Me.JapaneseMenu.Name = "JapaneseMenu"
        resources.ApplyResources(Me.JapaneseMenu, "JapaneseMenu")
        '
        'KoreanMenu
        '
        Me.KoreanMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.KoreanMenu.ForeColor = System.Drawing.Color.White
        Me.KoreanMenu.Image = My.Resources.Resources.flag_south_korea
        Me.KoreanMenu.Name = "KoreanMenu"
        resources.ApplyResources(Me.KoreanMenu, "KoreanMenu")
        '
        'PolishMenu
        '
        Me.PolishMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.PolishMenu.ForeColor = System.Drawing.Color.White
        Me.PolishMenu.Image = My.Resources.Resources.flag_poland
        Me.PolishMenu.Name = "PolishMenu"
        resources.ApplyResources(Me.PolishMenu, "PolishMenu")
        '
        'PortugueseMenu
        '
        Me.PortugueseMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.PortugueseMenu.ForeColor = System.Drawing.Color.White
        Me.PortugueseMenu.Image = My.Resources.Resources.flag_portugal
        Me.PortugueseMenu.Name = "PortugueseMenu"
        resources.ApplyResources(Me.PortugueseMenu, "PortugueseMenu")
        '
        'RussianMenu
        '
        Me.RussianMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.RussianMenu.ForeColor = System.Drawing.Color.White
        Me.RussianMenu.Image = My.Resources.Resources.flag_russia
        Me.RussianMenu.Name = "RussianMenu"
        resources.ApplyResources(Me.RussianMenu, "RussianMenu")
        '
        'SpanishMenu
        '
        Me.SpanishMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.SpanishMenu.ForeColor = System.Drawing.Color.White
        Me.SpanishMenu.Image = My.Resources.Resources.flag_spain
        Me.SpanishMenu.Name = "SpanishMenu"
        resources.ApplyResources(Me.SpanishMenu, "SpanishMenu")
        '
        'SwedishMenu
        '
        Me.SwedishMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.SwedishMenu.ForeColor = System.Drawing.Color.White
        Me.SwedishMenu.Image = My.Resources.Resources.flag_sweden
        Me.SwedishMenu.Name = "SwedishMenu"
        resources.ApplyResources(Me.SwedishMenu, "SwedishMenu")
        '
        'TurkishMenu
        '
        Me.TurkishMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.TurkishMenu.ForeColor = System.Drawing.Color.White
        Me.TurkishMenu.Image = My.Resources.Resources.flag_turkey
        Me.TurkishMenu.Name = "TurkishMenu"
        resources.ApplyResources(Me.TurkishMenu, "TurkishMenu")
        '
        'AusfuehrenMenu
        '
        Me.AusfuehrenMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        resources.ApplyResources(Me.AusfuehrenMenu, "AusfuehrenMenu")
        Me.AusfuehrenMenu.ForeColor = System.Drawing.Color.White
        Me.AusfuehrenMenu.Image = My.Resources.Resources.Refresh2
        Me.AusfuehrenMenu.Name = "AusfuehrenMenu"
        '
        'BeendenMenu
        '
        Me.BeendenMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        resources.ApplyResources(Me.BeendenMenu, "BeendenMenu")
        Me.BeendenMenu.ForeColor = System.Drawing.Color.White
        Me.BeendenMenu.Name = "BeendenMenu"
        '
        'TabelleMenu
        '
        Me.TabelleMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TabelleMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenMenu, Me.BearbeitenMenu, Me.SpeichernMenu, Me.SpeichernUnterMenu, Me.NeuErstellenMenu, Me.LoeschenMenu})
        resources.ApplyResources(Me.TabelleMenu, "TabelleMenu")
        Me.TabelleMenu.ForeColor = System.Drawing.Color.White
        Me.TabelleMenu.Name = "TabelleMenu"
        '
        'OeffnenMenu
        '
        Me.OeffnenMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        resources.ApplyResources(Me.OeffnenMenu, "OeffnenMenu")
        Me.OeffnenMenu.ForeColor = System.Drawing.Color.White
        Me.OeffnenMenu.Image = My.Resources.Resources.Open2
        Me.OeffnenMenu.Name = "OeffnenMenu"
        '
        'BearbeitenMenu
        '
        Me.BearbeitenMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        resources.ApplyResources(Me.BearbeitenMenu, "BearbeitenMenu")
        Me.BearbeitenMenu.ForeColor = System.Drawing.Color.White
        Me.BearbeitenMenu.Image = My.Resources.Resources.Write2
        Me.BearbeitenMenu.Name = "BearbeitenMenu"
        '
        'SpeichernMenu
        '
        Me.SpeichernMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        resources.ApplyResources(Me.SpeichernMenu, "SpeichernMenu")
        Me.SpeichernMenu.ForeColor = System.Drawing.Color.White
        Me.SpeichernMenu.Image = My.Resources.Resources.Save2
        Me.SpeichernMenu.Name = "SpeichernMenu"
        '
        'SpeichernUnterMenu
        '
        Me.SpeichernUnterMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        resources.ApplyResources(Me.SpeichernUnterMenu, "SpeichernUnterMenu")
        Me.SpeichernUnterMenu.ForeColor = System.Drawing.Color.White
        Me.SpeichernUnterMenu.Image = My.Resources.Resources.SaveAs2
        Me.SpeichernUnterMenu.Name = "SpeichernUnterMenu"
        '
        'NeuErstellenMenu
        '
        Me.NeuErstellenMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        resources.ApplyResources(Me.NeuErstellenMenu, "NeuErstellenMenu")
        Me.NeuErstellenMenu.ForeColor = System.Drawing.Color.White
        Me.NeuErstellenMenu.Image = My.Resources.Resources.Add2
        Me.NeuErstellenMenu.Name = "NeuErstellenMenu"
        '
        'LoeschenMenu
        '
        Me.LoeschenMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        resources.ApplyResources(Me.LoeschenMenu, "LoeschenMenu")
        Me.LoeschenMenu.ForeColor = System.Drawing.Color.White
        Me.LoeschenMenu.Image = My.Resources.Resources.Delete2
        Me.LoeschenMenu.Name = "LoeschenMenu"
        '
        'EinstellunegnToolStripMenuItem
        '
        Me.EinstellunegnToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.EinstellunegnToolStripMenuItem, "EinstellunegnToolStripMenuItem")
        Me.EinstellunegnToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.EinstellunegnToolStripMenuItem.Name = "EinstellunegnToolStripMenuItem"
        '
        'InfoMenu
        '
        resources.ApplyResources(Me.InfoMenu, "InfoMenu")
        Me.InfoMenu.ForeColor = System.Drawing.Color.White
        Me.InfoMenu.Name = "InfoMenu"
        '
        'dgvTabelle
        '
        Me.dgvTabelle.AllowUserToAddRows = False
        Me.dgvTabelle.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        Me.dgvTabelle.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.dgvTabelle, "dgvTabelle")
        Me.dgvTabelle.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvTabelle.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.dgvTabelle.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Open Sans", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTabelle.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvTabelle.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTabelle.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Ueber, Me.Bis, Me.Otol, Me.Utol})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Open Sans", 9.75!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTabelle.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvTabelle.GridColor = System.Drawing.Color.White
        Me.dgvTabelle.MultiSelect = False
        Me.dgvTabelle.Name = "dgvTabelle"
        Me.dgvTabelle.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Open Sans", 9.75!)
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTabelle.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvTabelle.RowHeadersVisible = False
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Open Sans", 9.75!)
        Me.dgvTabelle.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvTabelle.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.dgvTabelle.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.White
        Me.dgvTabelle.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'Ueber
        '
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.White
        Me.Ueber.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.Ueber, "Ueber")
        Me.Ueber.Name = "Ueber"
        Me.Ueber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Bis
        '
        resources.ApplyResources(Me.Bis, "Bis")
        Me.Bis.Name = "Bis"
        Me.Bis.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Otol
        '
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        Me.Otol.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Otol, "Otol")
        Me.Otol.Name = "Otol"
        Me.Otol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Utol
        '
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.White
        Me.Utol.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.Utol, "Utol")
        Me.Utol.Name = "Utol"
        Me.Utol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'butSpeichern
        '
        Me.butSpeichern.BackgroundImage = My.Resources.Resources.Save
        resources.ApplyResources(Me.butSpeichern, "butSpeichern")
        Me.butSpeichern.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.butSpeichern.FlatAppearance.BorderSize = 2
        Me.butSpeichern.ForeColor = System.Drawing.Color.White
        Me.butSpeichern.Name = "butSpeichern"
        Me.butSpeichern.UseVisualStyleBackColor = True
        '
        'butBearbeiten
        '
        Me.butBearbeiten.BackgroundImage = My.Resources.Resources.Write
        resources.ApplyResources(Me.butBearbeiten, "butBearbeiten")
        Me.butBearbeiten.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.butBearbeiten.FlatAppearance.BorderSize = 2
        Me.butBearbeiten.ForeColor = System.Drawing.Color.White
        Me.butBearbeiten.Name = "butBearbeiten"
        Me.butBearbeiten.UseVisualStyleBackColor = True
        '
        'butSpeichernUnter
        '
        Me.butSpeichernUnter.BackgroundImage = My.Resources.Resources.SaveAs
        resources.ApplyResources(Me.butSpeichernUnter, "butSpeichernUnter")
        Me.butSpeichernUnter.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.butSpeichernUnter.FlatAppearance.BorderSize = 2
        Me.butSpeichernUnter.ForeColor = System.Drawing.Color.White
        Me.butSpeichernUnter.Name = "butSpeichernUnter"
        Me.butSpeichernUnter.UseVisualStyleBackColor = True
        '
        'butNeuErstellen
        '
        Me.butNeuErstellen.BackgroundImage = My.Resources.Resources.Add
        resources.ApplyResources(Me.butNeuErstellen, "butNeuErstellen")
        Me.butNeuErstellen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.butNeuErstellen.FlatAppearance.BorderSize = 2
        Me.butNeuErstellen.ForeColor = System.Drawing.Color.White
        Me.butNeuErstellen.Name = "butNeuErstellen"
        Me.butNeuErstellen.UseVisualStyleBackColor = True
        '
        'butLoeschen
        '
        Me.butLoeschen.BackgroundImage = My.Resources.Resources.Delete
        resources.ApplyResources(Me.butLoeschen, "butLoeschen")
        Me.butLoeschen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.butLoeschen.FlatAppearance.BorderSize = 2
        Me.butLoeschen.ForeColor = System.Drawing.Color.White
        Me.butLoeschen.Name = "butLoeschen"
        Me.butLoeschen.UseVisualStyleBackColor = True
        '
        'butOeffnen
        '
        Me.butOeffnen.BackgroundImage = My.Resources.Resources.Open
        resources.ApplyResources(Me.butOeffnen, "butOeffnen")
        Me.butOeffnen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.butOeffnen.FlatAppearance.BorderSize = 2
        Me.butOeffnen.ForeColor = System.Drawing.Color.White
        Me.butOeffnen.Name = "butOeffnen"
        Me.butOeffnen.UseVisualStyleBackColor = True
        '
        'butUebertragen
        '
        resources.ApplyResources(Me.butUebertragen, "butUebertragen")
        Me.butUebertragen.BackgroundImage = My.Resources.Resources.Refresh
        Me.butUebertragen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.butUebertragen.FlatAppearance.BorderSize = 2
        Me.butUebertragen.Name = "butUebertragen"
        Me.butUebertragen.UseVisualStyleBackColor = True
        '
        'Status
        '
        resources.ApplyResources(Me.Status, "Status")
        Me.Status.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.Status.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.ProgressBar})
        Me.Status.Name = "Status"
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Name = "lblStatus"
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        '
        'ProgressBar
        '
        resources.ApplyResources(Me.ProgressBar, "ProgressBar")
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(0)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'lblTabellenName
        '
        resources.ApplyResources(Me.lblTabellenName, "lblTabellenName")
        Me.lblTabellenName.AutoEllipsis = True
        Me.lblTabellenName.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.lblTabellenName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTabellenName.ForeColor = System.Drawing.Color.White
        Me.lblTabellenName.Name = "lblTabellenName"
        '
        'frmHaupt
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.Controls.Add(Me.lblTabellenName)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.butSpeichern)
        Me.Controls.Add(Me.butBearbeiten)
        Me.Controls.Add(Me.butSpeichernUnter)
        Me.Controls.Add(Me.butNeuErstellen)
        Me.Controls.Add(Me.butLoeschen)
        Me.Controls.Add(Me.butOeffnen)
        Me.Controls.Add(Me.butUebertragen)
        Me.Controls.Add(Me.dgvTabelle)
        Me.Controls.Add(Me.MenuStrip)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHaupt"
        Me.Opacity = 0R
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        CType(Me.dgvTabelle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Status.ResumeLayout(False)
        Me.Status.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip As MenuStrip
    Friend WithEvents EinstellunegnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabelleMenu As ToolStripMenuItem
End Class
