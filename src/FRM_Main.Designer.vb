Partial Class FRM_Main
    Inherits System.Windows.Forms.Form

    'NOTE: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_Main))
        Me.zg1 = New ZedGraph.ZedGraphControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ÖffnenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SpeichernToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DruckenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.KopierenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernunterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeiteEinrichtenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeitenansichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.EinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErfassungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinzelsequenzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScrollModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WiederholuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.StopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerstärkungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Level1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Level2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Level3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Level4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Level5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Level6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutogainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BandwidthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KHzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KHzToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HzToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filter1ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filter2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filter3ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filter4ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filter5ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.NoFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filter1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filter2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filter3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filter4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filter5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutonullToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutonullResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.InvertingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoninvertingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InhaltToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuchenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TZAInfoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lbl_powerdisplay = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'zg1
        '
        Me.zg1.EditButtons = System.Windows.Forms.MouseButtons.Left
        Me.zg1.Location = New System.Drawing.Point(3, 52)
        Me.zg1.Name = "zg1"
        Me.zg1.PanModifierKeys = System.Windows.Forms.Keys.Shift
        Me.zg1.ScrollGrace = 0R
        Me.zg1.ScrollMaxX = 0R
        Me.zg1.ScrollMaxY = 0R
        Me.zg1.ScrollMaxY2 = 0R
        Me.zg1.ScrollMinX = 0R
        Me.zg1.ScrollMinY = 0R
        Me.zg1.ScrollMinY2 = 0R
        Me.zg1.Size = New System.Drawing.Size(652, 353)
        Me.zg1.TabIndex = 0
        Me.zg1.UseExtendedPrintDialog = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripButton, Me.SpeichernToolStripButton, Me.DruckenToolStripButton, Me.toolStripSeparator, Me.KopierenToolStripButton, Me.toolStripSeparator1, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton7, Me.ToolStripButton4, Me.ToolStripButton3, Me.ToolStripSeparator9, Me.ToolStripLabel1, Me.ToolStripTextBox1, Me.ToolStripLabel2, Me.ToolStripSeparator12, Me.ToolStripLabel3, Me.ToolStripTextBox2, Me.ToolStripLabel4, Me.ToolStripSeparator10, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton8})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(655, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ÖffnenToolStripButton
        '
        Me.ÖffnenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ÖffnenToolStripButton.Image = CType(resources.GetObject("ÖffnenToolStripButton.Image"), System.Drawing.Image)
        Me.ÖffnenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ÖffnenToolStripButton.Name = "ÖffnenToolStripButton"
        Me.ÖffnenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ÖffnenToolStripButton.Text = "Ö&ffnen"
        '
        'SpeichernToolStripButton
        '
        Me.SpeichernToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SpeichernToolStripButton.Image = CType(resources.GetObject("SpeichernToolStripButton.Image"), System.Drawing.Image)
        Me.SpeichernToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SpeichernToolStripButton.Name = "SpeichernToolStripButton"
        Me.SpeichernToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SpeichernToolStripButton.Text = "&Speichern"
        '
        'DruckenToolStripButton
        '
        Me.DruckenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DruckenToolStripButton.Image = CType(resources.GetObject("DruckenToolStripButton.Image"), System.Drawing.Image)
        Me.DruckenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DruckenToolStripButton.Name = "DruckenToolStripButton"
        Me.DruckenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DruckenToolStripButton.Text = "&Drucken"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'KopierenToolStripButton
        '
        Me.KopierenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.KopierenToolStripButton.Image = CType(resources.GetObject("KopierenToolStripButton.Image"), System.Drawing.Image)
        Me.KopierenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KopierenToolStripButton.Name = "KopierenToolStripButton"
        Me.KopierenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.KopierenToolStripButton.Text = "&Kopieren"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "Logging Mode"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "Repeat Mode"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton7.Text = "ToolStripButton7"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "Stop"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "Graph löschen"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Enabled = False
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(69, 22)
        Me.ToolStripLabel1.Text = "Wavelength:"
        Me.ToolStripLabel1.Visible = False
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1.HideSelection = False
        Me.ToolStripTextBox1.MaxLength = 4
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(30, 25)
        Me.ToolStripTextBox1.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolStripTextBox1.Visible = False
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(21, 22)
        Me.ToolStripLabel2.Text = "nm"
        Me.ToolStripLabel2.Visible = False
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator12.Visible = False
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(82, 22)
        Me.ToolStripLabel3.Text = "Sampling Period"
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripTextBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox2.HideSelection = False
        Me.ToolStripTextBox2.MaxLength = 6
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(50, 25)
        Me.ToolStripTextBox2.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(20, 22)
        Me.ToolStripLabel4.Text = "ms"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton5.Text = "Graph"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "Display"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = My.Resources.Average_off
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = "ToolStripButton8"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel2, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 408)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(655, 25)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabel1.Image = CType(resources.GetObject("ToolStripStatusLabel1.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(179, 20)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = "TZA500 not found"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabel3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(179, 20)
        Me.ToolStripStatusLabel3.Spring = True
        Me.ToolStripStatusLabel3.Text = "Bandwidth"
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(179, 20)
        Me.ToolStripStatusLabel2.Spring = True
        Me.ToolStripStatusLabel2.Text = "Gain"
        Me.ToolStripStatusLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 19)
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BearbeitenToolStripMenuItem, Me.ErfassungToolStripMenuItem, Me.VerstärkungToolStripMenuItem, Me.BandwidthToolStripMenuItem, Me.FilterToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(655, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.toolStripSeparator2, Me.SpeichernToolStripMenuItem, Me.SpeichernunterToolStripMenuItem, Me.ExportierenToolStripMenuItem, Me.toolStripSeparator3, Me.DruckenToolStripMenuItem, Me.SeiteEinrichtenToolStripMenuItem, Me.SeitenansichtToolStripMenuItem, Me.toolStripSeparator4, Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.DateiToolStripMenuItem.Text = "&File"
        '
        'ÖffnenToolStripMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Image = CType(resources.GetObject("ÖffnenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ÖffnenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ÖffnenToolStripMenuItem.Name = "ÖffnenToolStripMenuItem"
        Me.ÖffnenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ÖffnenToolStripMenuItem.Text = "O&pen"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(145, 6)
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Image = CType(resources.GetObject("SpeichernToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SpeichernToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SpeichernToolStripMenuItem.Text = "&Save"
        '
        'SpeichernunterToolStripMenuItem
        '
        Me.SpeichernunterToolStripMenuItem.Name = "SpeichernunterToolStripMenuItem"
        Me.SpeichernunterToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SpeichernunterToolStripMenuItem.Text = "Save &as"
        '
        'ExportierenToolStripMenuItem
        '
        Me.ExportierenToolStripMenuItem.Name = "ExportierenToolStripMenuItem"
        Me.ExportierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ExportierenToolStripMenuItem.Text = "Export"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(145, 6)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Image = CType(resources.GetObject("DruckenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DruckenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.DruckenToolStripMenuItem.Text = "&Print"
        '
        'SeiteEinrichtenToolStripMenuItem
        '
        Me.SeiteEinrichtenToolStripMenuItem.Name = "SeiteEinrichtenToolStripMenuItem"
        Me.SeiteEinrichtenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SeiteEinrichtenToolStripMenuItem.Text = "Page setup"
        '
        'SeitenansichtToolStripMenuItem
        '
        Me.SeitenansichtToolStripMenuItem.Image = CType(resources.GetObject("SeitenansichtToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SeitenansichtToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SeitenansichtToolStripMenuItem.Name = "SeitenansichtToolStripMenuItem"
        Me.SeitenansichtToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SeitenansichtToolStripMenuItem.Text = "&Preview"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(145, 6)
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BeendenToolStripMenuItem.Text = "&Exit"
        '
        'BearbeitenToolStripMenuItem
        '
        Me.BearbeitenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripSeparator5, Me.KopierenToolStripMenuItem, Me.toolStripSeparator6, Me.EinstellungenToolStripMenuItem})
        Me.BearbeitenToolStripMenuItem.Name = "BearbeitenToolStripMenuItem"
        Me.BearbeitenToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.BearbeitenToolStripMenuItem.Text = "&Edit"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(143, 6)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Image = CType(resources.GetObject("KopierenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.KopierenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
        Me.KopierenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.KopierenToolStripMenuItem.Text = "&Copy"
        '
        'toolStripSeparator6
        '
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        Me.toolStripSeparator6.Size = New System.Drawing.Size(143, 6)
        '
        'EinstellungenToolStripMenuItem
        '
        Me.EinstellungenToolStripMenuItem.Name = "EinstellungenToolStripMenuItem"
        Me.EinstellungenToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.EinstellungenToolStripMenuItem.Text = "Preferences"
        '
        'ErfassungToolStripMenuItem
        '
        Me.ErfassungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EinzelsequenzToolStripMenuItem, Me.ScrollModeToolStripMenuItem, Me.WiederholuToolStripMenuItem, Me.ToolStripSeparator8, Me.StopToolStripMenuItem, Me.LöschenToolStripMenuItem})
        Me.ErfassungToolStripMenuItem.Name = "ErfassungToolStripMenuItem"
        Me.ErfassungToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.ErfassungToolStripMenuItem.Text = "Acquisition"
        '
        'EinzelsequenzToolStripMenuItem
        '
        Me.EinzelsequenzToolStripMenuItem.Name = "EinzelsequenzToolStripMenuItem"
        Me.EinzelsequenzToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.EinzelsequenzToolStripMenuItem.Text = "Logger Mode"
        '
        'ScrollModeToolStripMenuItem
        '
        Me.ScrollModeToolStripMenuItem.Name = "ScrollModeToolStripMenuItem"
        Me.ScrollModeToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.ScrollModeToolStripMenuItem.Text = "Scroll Mode"
        '
        'WiederholuToolStripMenuItem
        '
        Me.WiederholuToolStripMenuItem.Name = "WiederholuToolStripMenuItem"
        Me.WiederholuToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.WiederholuToolStripMenuItem.Text = "Repeat Mode"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(142, 6)
        '
        'StopToolStripMenuItem
        '
        Me.StopToolStripMenuItem.Name = "StopToolStripMenuItem"
        Me.StopToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.StopToolStripMenuItem.Text = "Stop"
        '
        'LöschenToolStripMenuItem
        '
        Me.LöschenToolStripMenuItem.Name = "LöschenToolStripMenuItem"
        Me.LöschenToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.LöschenToolStripMenuItem.Text = "Clear Graph"
        '
        'VerstärkungToolStripMenuItem
        '
        Me.VerstärkungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Level1ToolStripMenuItem, Me.Level2ToolStripMenuItem, Me.Level3ToolStripMenuItem, Me.Level4ToolStripMenuItem, Me.Level5ToolStripMenuItem, Me.Level6ToolStripMenuItem, Me.AutogainToolStripMenuItem})
        Me.VerstärkungToolStripMenuItem.Name = "VerstärkungToolStripMenuItem"
        Me.VerstärkungToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.VerstärkungToolStripMenuItem.Text = "Gain"
        '
        'Level1ToolStripMenuItem
        '
        Me.Level1ToolStripMenuItem.Name = "Level1ToolStripMenuItem"
        Me.Level1ToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.Level1ToolStripMenuItem.Text = "Level 1"
        '
        'Level2ToolStripMenuItem
        '
        Me.Level2ToolStripMenuItem.Name = "Level2ToolStripMenuItem"
        Me.Level2ToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.Level2ToolStripMenuItem.Text = "Level 2"
        '
        'Level3ToolStripMenuItem
        '
        Me.Level3ToolStripMenuItem.Name = "Level3ToolStripMenuItem"
        Me.Level3ToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.Level3ToolStripMenuItem.Text = "Level 3"
        '
        'Level4ToolStripMenuItem
        '
        Me.Level4ToolStripMenuItem.Name = "Level4ToolStripMenuItem"
        Me.Level4ToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.Level4ToolStripMenuItem.Text = "Level 4"
        '
        'Level5ToolStripMenuItem
        '
        Me.Level5ToolStripMenuItem.Name = "Level5ToolStripMenuItem"
        Me.Level5ToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.Level5ToolStripMenuItem.Text = "Level 5"
        '
        'Level6ToolStripMenuItem
        '
        Me.Level6ToolStripMenuItem.Name = "Level6ToolStripMenuItem"
        Me.Level6ToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.Level6ToolStripMenuItem.Text = "Level 6"
        '
        'AutogainToolStripMenuItem
        '
        Me.AutogainToolStripMenuItem.Name = "AutogainToolStripMenuItem"
        Me.AutogainToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.AutogainToolStripMenuItem.Text = "Auto gain"
        '
        'BandwidthToolStripMenuItem
        '
        Me.BandwidthToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KHzToolStripMenuItem, Me.KHzToolStripMenuItem1, Me.HzToolStripMenuItem, Me.HzToolStripMenuItem1})
        Me.BandwidthToolStripMenuItem.Name = "BandwidthToolStripMenuItem"
        Me.BandwidthToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.BandwidthToolStripMenuItem.Text = "Bandwidth"
        '
        'KHzToolStripMenuItem
        '
        Me.KHzToolStripMenuItem.Name = "KHzToolStripMenuItem"
        Me.KHzToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.KHzToolStripMenuItem.Text = "10KHz"
        '
        'KHzToolStripMenuItem1
        '
        Me.KHzToolStripMenuItem1.Name = "KHzToolStripMenuItem1"
        Me.KHzToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.KHzToolStripMenuItem1.Text = "1KHz"
        '
        'HzToolStripMenuItem
        '
        Me.HzToolStripMenuItem.Name = "HzToolStripMenuItem"
        Me.HzToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.HzToolStripMenuItem.Text = "100Hz"
        '
        'HzToolStripMenuItem1
        '
        Me.HzToolStripMenuItem1.Name = "HzToolStripMenuItem1"
        Me.HzToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.HzToolStripMenuItem1.Text = "10Hz"
        '
        'FilterToolStripMenuItem
        '
        Me.FilterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadFilterToolStripMenuItem, Me.DeleteFilterToolStripMenuItem, Me.ToolStripSeparator11, Me.NoFilterToolStripMenuItem, Me.Filter1ToolStripMenuItem, Me.Filter2ToolStripMenuItem, Me.Filter3ToolStripMenuItem, Me.Filter4ToolStripMenuItem, Me.Filter5ToolStripMenuItem})
        Me.FilterToolStripMenuItem.Name = "FilterToolStripMenuItem"
        Me.FilterToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.FilterToolStripMenuItem.Text = "Filter"
        Me.FilterToolStripMenuItem.Visible = False
        '
        'LoadFilterToolStripMenuItem
        '
        Me.LoadFilterToolStripMenuItem.Name = "LoadFilterToolStripMenuItem"
        Me.LoadFilterToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.LoadFilterToolStripMenuItem.Text = "Load Filter"
        '
        'DeleteFilterToolStripMenuItem
        '
        Me.DeleteFilterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Filter1ToolStripMenuItem1, Me.Filter2ToolStripMenuItem1, Me.Filter3ToolStripMenuItem1, Me.Filter4ToolStripMenuItem1, Me.Filter5ToolStripMenuItem1})
        Me.DeleteFilterToolStripMenuItem.Name = "DeleteFilterToolStripMenuItem"
        Me.DeleteFilterToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.DeleteFilterToolStripMenuItem.Text = "Delete Filter"
        '
        'Filter1ToolStripMenuItem1
        '
        Me.Filter1ToolStripMenuItem1.Name = "Filter1ToolStripMenuItem1"
        Me.Filter1ToolStripMenuItem1.Size = New System.Drawing.Size(106, 22)
        Me.Filter1ToolStripMenuItem1.Text = "Filter1"
        Me.Filter1ToolStripMenuItem1.Visible = False
        '
        'Filter2ToolStripMenuItem1
        '
        Me.Filter2ToolStripMenuItem1.Name = "Filter2ToolStripMenuItem1"
        Me.Filter2ToolStripMenuItem1.Size = New System.Drawing.Size(106, 22)
        Me.Filter2ToolStripMenuItem1.Text = "Filter2"
        Me.Filter2ToolStripMenuItem1.Visible = False
        '
        'Filter3ToolStripMenuItem1
        '
        Me.Filter3ToolStripMenuItem1.Name = "Filter3ToolStripMenuItem1"
        Me.Filter3ToolStripMenuItem1.Size = New System.Drawing.Size(106, 22)
        Me.Filter3ToolStripMenuItem1.Text = "Filter3"
        Me.Filter3ToolStripMenuItem1.Visible = False
        '
        'Filter4ToolStripMenuItem1
        '
        Me.Filter4ToolStripMenuItem1.Name = "Filter4ToolStripMenuItem1"
        Me.Filter4ToolStripMenuItem1.Size = New System.Drawing.Size(106, 22)
        Me.Filter4ToolStripMenuItem1.Text = "Filter4"
        Me.Filter4ToolStripMenuItem1.Visible = False
        '
        'Filter5ToolStripMenuItem1
        '
        Me.Filter5ToolStripMenuItem1.Name = "Filter5ToolStripMenuItem1"
        Me.Filter5ToolStripMenuItem1.Size = New System.Drawing.Size(106, 22)
        Me.Filter5ToolStripMenuItem1.Text = "Filter5"
        Me.Filter5ToolStripMenuItem1.Visible = False
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(133, 6)
        '
        'NoFilterToolStripMenuItem
        '
        Me.NoFilterToolStripMenuItem.Name = "NoFilterToolStripMenuItem"
        Me.NoFilterToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.NoFilterToolStripMenuItem.Text = "No Filter"
        '
        'Filter1ToolStripMenuItem
        '
        Me.Filter1ToolStripMenuItem.Name = "Filter1ToolStripMenuItem"
        Me.Filter1ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.Filter1ToolStripMenuItem.Text = "Filter1"
        Me.Filter1ToolStripMenuItem.Visible = False
        '
        'Filter2ToolStripMenuItem
        '
        Me.Filter2ToolStripMenuItem.Name = "Filter2ToolStripMenuItem"
        Me.Filter2ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.Filter2ToolStripMenuItem.Text = "Filter2"
        Me.Filter2ToolStripMenuItem.Visible = False
        '
        'Filter3ToolStripMenuItem
        '
        Me.Filter3ToolStripMenuItem.Name = "Filter3ToolStripMenuItem"
        Me.Filter3ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.Filter3ToolStripMenuItem.Text = "Filter3"
        Me.Filter3ToolStripMenuItem.Visible = False
        '
        'Filter4ToolStripMenuItem
        '
        Me.Filter4ToolStripMenuItem.Name = "Filter4ToolStripMenuItem"
        Me.Filter4ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.Filter4ToolStripMenuItem.Text = "Filter4"
        Me.Filter4ToolStripMenuItem.Visible = False
        '
        'Filter5ToolStripMenuItem
        '
        Me.Filter5ToolStripMenuItem.Name = "Filter5ToolStripMenuItem"
        Me.Filter5ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.Filter5ToolStripMenuItem.Text = "Filter5"
        Me.Filter5ToolStripMenuItem.Visible = False
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutonullToolStripMenuItem, Me.AutonullResetToolStripMenuItem, Me.ToolStripSeparator13, Me.InvertingToolStripMenuItem, Me.NoninvertingToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'AutonullToolStripMenuItem
        '
        Me.AutonullToolStripMenuItem.Name = "AutonullToolStripMenuItem"
        Me.AutonullToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.AutonullToolStripMenuItem.Text = "Autonull"
        '
        'AutonullResetToolStripMenuItem
        '
        Me.AutonullResetToolStripMenuItem.Name = "AutonullResetToolStripMenuItem"
        Me.AutonullResetToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.AutonullResetToolStripMenuItem.Text = "Autonull - Reset"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(156, 6)
        '
        'InvertingToolStripMenuItem
        '
        Me.InvertingToolStripMenuItem.Name = "InvertingToolStripMenuItem"
        Me.InvertingToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.InvertingToolStripMenuItem.Text = "Inverting"
        '
        'NoninvertingToolStripMenuItem
        '
        Me.NoninvertingToolStripMenuItem.Name = "NoninvertingToolStripMenuItem"
        Me.NoninvertingToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.NoninvertingToolStripMenuItem.Text = "Noninverting"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InhaltToolStripMenuItem, Me.IndexToolStripMenuItem, Me.SuchenToolStripMenuItem, Me.toolStripSeparator7, Me.InfoToolStripMenuItem, Me.TZAInfoToolStripMenuItem1})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HilfeToolStripMenuItem.Text = "&Help"
        '
        'InhaltToolStripMenuItem
        '
        Me.InhaltToolStripMenuItem.Enabled = False
        Me.InhaltToolStripMenuItem.Name = "InhaltToolStripMenuItem"
        Me.InhaltToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.InhaltToolStripMenuItem.Text = "C&ontents"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Enabled = False
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.IndexToolStripMenuItem.Text = "&Index"
        '
        'SuchenToolStripMenuItem
        '
        Me.SuchenToolStripMenuItem.Enabled = False
        Me.SuchenToolStripMenuItem.Name = "SuchenToolStripMenuItem"
        Me.SuchenToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.SuchenToolStripMenuItem.Text = "&Search"
        '
        'toolStripSeparator7
        '
        Me.toolStripSeparator7.Name = "toolStripSeparator7"
        Me.toolStripSeparator7.Size = New System.Drawing.Size(119, 6)
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.InfoToolStripMenuItem.Text = "Inf&o..."
        '
        'TZAInfoToolStripMenuItem1
        '
        Me.TZAInfoToolStripMenuItem1.Name = "TZAInfoToolStripMenuItem1"
        Me.TZAInfoToolStripMenuItem1.Size = New System.Drawing.Size(122, 22)
        Me.TZAInfoToolStripMenuItem1.Text = "TZA Info"
        '
        'lbl_powerdisplay
        '
        Me.lbl_powerdisplay.AutoSize = True
        Me.lbl_powerdisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_powerdisplay.Location = New System.Drawing.Point(266, 167)
        Me.lbl_powerdisplay.Name = "lbl_powerdisplay"
        Me.lbl_powerdisplay.Size = New System.Drawing.Size(168, 73)
        Me.lbl_powerdisplay.TabIndex = 4
        Me.lbl_powerdisplay.Text = "        "
        Me.lbl_powerdisplay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_powerdisplay.Visible = False
        '
        'FRM_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(655, 433)
        Me.Controls.Add(Me.lbl_powerdisplay)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.zg1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FRM_Main"
        Me.Text = "TZA500"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
