Namespace weltaTro
Partial Class NumberBurnerNew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NumberBurnerNew))
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.TabControl1 = New weltaTro.TabControl()
        Me.TabPageNumbers = New System.Windows.Forms.TabPage()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.LabelSuffix = New System.Windows.Forms.Label()
        Me.txtSuffix = New System.Windows.Forms.TextBox()
        Me.lblBuyNow = New System.Windows.Forms.LinkLabel()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnNumber = New System.Windows.Forms.Button()
        Me.LineControl1 = New weltaTro.LineControl()
        Me.txtStartingSlide = New weltaTro.Spinner()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelOptions = New System.Windows.Forms.Panel()
        Me.ExpPanelAlignment = New weltaTro.ExpandablePanel()
        Me.panelPlacementOptions = New System.Windows.Forms.Panel()
        Me.lblDist2 = New System.Windows.Forms.Label()
        Me.lblDist1 = New System.Windows.Forms.Label()
        Me.edDist1 = New weltaTro.Spinner()
        Me.edDist2 = New weltaTro.Spinner()
        Me.AlignControl1 = New weltaTro.AlignControl()
        Me.ExpPanelTextOptions = New weltaTro.ExpandablePanel()
        Me.panelTextOptions = New System.Windows.Forms.Panel()
        Me.btnUnderline = New System.Windows.Forms.CheckBox()
        Me.btnStrikeout = New System.Windows.Forms.CheckBox()
        Me.btnItalic = New System.Windows.Forms.CheckBox()
        Me.btnBold = New System.Windows.Forms.CheckBox()
        Me.comboFontSize = New weltaTro.ComboBoxExt()
        Me.comboFonts = New weltaTro.ComboBoxExt()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.btnColor = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPageUpdate = New System.Windows.Forms.TabPage()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSuffix2 = New System.Windows.Forms.TextBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.txtPrefix2 = New System.Windows.Forms.TextBox()
        Me.btnClose1 = New System.Windows.Forms.Button()
        Me.btnReNumber = New System.Windows.Forms.Button()
        Me.txtStartingSlide2 = New weltaTro.Spinner()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPageNumbers.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStartingSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOptions.SuspendLayout()
        Me.ExpPanelAlignment.PanelControls.SuspendLayout()
        Me.panelPlacementOptions.SuspendLayout()
        CType(Me.edDist1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDist2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpPanelTextOptions.PanelControls.SuspendLayout()
        Me.panelTextOptions.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageUpdate.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStartingSlide2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageNumbers)
        Me.TabControl1.Controls.Add(Me.TabPageUpdate)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.Location = New System.Drawing.Point(6, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(504, 343)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPageNumbers
        '
        Me.TabPageNumbers.Controls.Add(Me.PictureBox7)
        Me.TabPageNumbers.Controls.Add(Me.LabelSuffix)
        Me.TabPageNumbers.Controls.Add(Me.txtSuffix)
        Me.TabPageNumbers.Controls.Add(Me.lblBuyNow)
        Me.TabPageNumbers.Controls.Add(Me.txtPrefix)
        Me.TabPageNumbers.Controls.Add(Me.PictureBox2)
        Me.TabPageNumbers.Controls.Add(Me.PictureBox1)
        Me.TabPageNumbers.Controls.Add(Me.btnClose)
        Me.TabPageNumbers.Controls.Add(Me.btnNumber)
        Me.TabPageNumbers.Controls.Add(Me.LineControl1)
        Me.TabPageNumbers.Controls.Add(Me.txtStartingSlide)
        Me.TabPageNumbers.Controls.Add(Me.Label2)
        Me.TabPageNumbers.Controls.Add(Me.Label1)
        Me.TabPageNumbers.Controls.Add(Me.PanelOptions)
        Me.TabPageNumbers.Location = New System.Drawing.Point(4, 25)
        Me.TabPageNumbers.Name = "TabPageNumbers"
        Me.TabPageNumbers.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageNumbers.Size = New System.Drawing.Size(496, 314)
        Me.TabPageNumbers.TabIndex = 0
        Me.TabPageNumbers.Text = "Numbers"
        Me.TabPageNumbers.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(354, 16)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.TabIndex = 26
        Me.PictureBox7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox7, "Enter a prefix to add to your page numbers.")
        '
        'LabelSuffix
        '
        Me.LabelSuffix.AutoSize = True
        Me.LabelSuffix.Location = New System.Drawing.Point(314, 14)
        Me.LabelSuffix.Name = "LabelSuffix"
        Me.LabelSuffix.Size = New System.Drawing.Size(39, 15)
        Me.LabelSuffix.TabIndex = 25
        Me.LabelSuffix.Text = "Label7"
        '
        'txtSuffix
        '
        Me.txtSuffix.AccessibleDescription = ""
        Me.txtSuffix.Location = New System.Drawing.Point(317, 37)
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(166, 23)
        Me.txtSuffix.TabIndex = 24
        '
        'lblBuyNow
        '
        Me.lblBuyNow.AutoSize = True
        Me.lblBuyNow.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblBuyNow.Location = New System.Drawing.Point(7, 283)
        Me.lblBuyNow.Name = "lblBuyNow"
        Me.lblBuyNow.Size = New System.Drawing.Size(60, 17)
        Me.lblBuyNow.TabIndex = 16
        Me.lblBuyNow.TabStop = True
        Me.lblBuyNow.Text = "Buy Now"
        '
        'txtPrefix
        '
        Me.txtPrefix.AccessibleDescription = ""
        Me.txtPrefix.Location = New System.Drawing.Point(10, 37)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(124, 23)
        Me.txtPrefix.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(275, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Enter a suffix to add to your page numbers.")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(47, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Enter a prefix to add to your page numbers.")
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(405, 278)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(78, 25)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnNumber
        '
        Me.btnNumber.Location = New System.Drawing.Point(317, 278)
        Me.btnNumber.Name = "btnNumber"
        Me.btnNumber.Size = New System.Drawing.Size(78, 25)
        Me.btnNumber.TabIndex = 3
        Me.btnNumber.Text = "Number"
        Me.btnNumber.UseVisualStyleBackColor = True
        '
        'LineControl1
        '
        Me.LineControl1.BackColor = System.Drawing.Color.LightGray
        Me.LineControl1.Location = New System.Drawing.Point(8, 269)
        Me.LineControl1.Name = "LineControl1"
        Me.LineControl1.Size = New System.Drawing.Size(475, 1)
        Me.LineControl1.TabIndex = 12
        '
        'txtStartingSlide
        '
        Me.txtStartingSlide.Location = New System.Drawing.Point(153, 37)
        Me.txtStartingSlide.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtStartingSlide.MeasureUnit = ""
        Me.txtStartingSlide.Name = "txtStartingSlide"
        Me.txtStartingSlide.Size = New System.Drawing.Size(151, 23)
        Me.txtStartingSlide.TabIndex = 1
        Me.txtStartingSlide.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStartingSlide.ValueLength = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(150, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Starting Page Number"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Prefix"
        '
        'PanelOptions
        '
        Me.PanelOptions.Controls.Add(Me.ExpPanelAlignment)
        Me.PanelOptions.Controls.Add(Me.ExpPanelTextOptions)
        Me.PanelOptions.Location = New System.Drawing.Point(3, 75)
        Me.PanelOptions.Name = "PanelOptions"
        Me.PanelOptions.Size = New System.Drawing.Size(490, 188)
        Me.PanelOptions.TabIndex = 1
        '
        'ExpPanelAlignment
        '
        Me.ExpPanelAlignment.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpPanelAlignment.Caption = "Placement"
        Me.ExpPanelAlignment.DefaultHeight = 133
        Me.ExpPanelAlignment.Description = ""
        Me.ExpPanelAlignment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpPanelAlignment.Expanded = True
        Me.ExpPanelAlignment.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ExpPanelAlignment.Location = New System.Drawing.Point(222, 0)
        Me.ExpPanelAlignment.Name = "ExpPanelAlignment"
        '
        'ExpPanelAlignment.PanelControls
        '
        Me.ExpPanelAlignment.PanelControls.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpPanelAlignment.PanelControls.Controls.Add(Me.panelPlacementOptions)
        Me.ExpPanelAlignment.PanelControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpPanelAlignment.PanelControls.Location = New System.Drawing.Point(0, 36)
        Me.ExpPanelAlignment.PanelControls.Name = "PanelControls"
        Me.ExpPanelAlignment.PanelControls.Size = New System.Drawing.Size(268, 152)
        Me.ExpPanelAlignment.PanelControls.TabIndex = 2
        Me.ExpPanelAlignment.ShowDescription = False
        Me.ExpPanelAlignment.Size = New System.Drawing.Size(268, 188)
        Me.ExpPanelAlignment.TabIndex = 28
        '
        'panelPlacementOptions
        '
        Me.panelPlacementOptions.Controls.Add(Me.lblDist2)
        Me.panelPlacementOptions.Controls.Add(Me.lblDist1)
        Me.panelPlacementOptions.Controls.Add(Me.edDist1)
        Me.panelPlacementOptions.Controls.Add(Me.edDist2)
        Me.panelPlacementOptions.Controls.Add(Me.AlignControl1)
        Me.panelPlacementOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelPlacementOptions.Location = New System.Drawing.Point(0, 0)
        Me.panelPlacementOptions.Name = "panelPlacementOptions"
        Me.panelPlacementOptions.Size = New System.Drawing.Size(268, 152)
        Me.panelPlacementOptions.TabIndex = 18
        '
        'lblDist2
        '
        Me.lblDist2.AutoSize = True
        Me.lblDist2.Location = New System.Drawing.Point(114, 64)
        Me.lblDist2.Name = "lblDist2"
        Me.lblDist2.Size = New System.Drawing.Size(41, 15)
        Me.lblDist2.TabIndex = 22
        Me.lblDist2.Text = "Label5"
        '
        'lblDist1
        '
        Me.lblDist1.AutoSize = True
        Me.lblDist1.Location = New System.Drawing.Point(114, 4)
        Me.lblDist1.Name = "lblDist1"
        Me.lblDist1.Size = New System.Drawing.Size(41, 15)
        Me.lblDist1.TabIndex = 21
        Me.lblDist1.Text = "Label7"
        '
        'edDist1
        '
        Me.edDist1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.edDist1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.edDist1.Location = New System.Drawing.Point(115, 28)
        Me.edDist1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.edDist1.MeasureUnit = ""
        Me.edDist1.Name = "edDist1"
        Me.edDist1.Size = New System.Drawing.Size(146, 23)
        Me.edDist1.TabIndex = 20
        Me.edDist1.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.edDist1.ValueLength = 2
        '
        'edDist2
        '
        Me.edDist2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.edDist2.Location = New System.Drawing.Point(115, 85)
        Me.edDist2.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.edDist2.MeasureUnit = ""
        Me.edDist2.Name = "edDist2"
        Me.edDist2.Size = New System.Drawing.Size(146, 23)
        Me.edDist2.TabIndex = 19
        Me.edDist2.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.edDist2.ValueLength = 0
        '
        'AlignControl1
        '
        Me.AlignControl1.BackgroundImage = CType(resources.GetObject("AlignControl1.BackgroundImage"), System.Drawing.Image)
        Me.AlignControl1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.AlignControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AlignControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.AlignControl1.Location = New System.Drawing.Point(0, 4)
        Me.AlignControl1.Name = "AlignControl1"
        Me.AlignControl1.Size = New System.Drawing.Size(105, 104)
        Me.AlignControl1.TabIndex = 18
        '
        'ExpPanelTextOptions
        '
        Me.ExpPanelTextOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpPanelTextOptions.Caption = "Font"
        Me.ExpPanelTextOptions.DefaultHeight = 175
        Me.ExpPanelTextOptions.Description = ""
        Me.ExpPanelTextOptions.Dock = System.Windows.Forms.DockStyle.Left
        Me.ExpPanelTextOptions.Expanded = True
        Me.ExpPanelTextOptions.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ExpPanelTextOptions.Location = New System.Drawing.Point(0, 0)
        Me.ExpPanelTextOptions.Name = "ExpPanelTextOptions"
        '
        'ExpPanelTextOptions.PanelControls
        '
        Me.ExpPanelTextOptions.PanelControls.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpPanelTextOptions.PanelControls.Controls.Add(Me.panelTextOptions)
        Me.ExpPanelTextOptions.PanelControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpPanelTextOptions.PanelControls.Location = New System.Drawing.Point(0, 36)
        Me.ExpPanelTextOptions.PanelControls.Name = "PanelControls"
        Me.ExpPanelTextOptions.PanelControls.Size = New System.Drawing.Size(222, 152)
        Me.ExpPanelTextOptions.PanelControls.TabIndex = 2
        Me.ExpPanelTextOptions.ShowDescription = False
        Me.ExpPanelTextOptions.Size = New System.Drawing.Size(222, 188)
        Me.ExpPanelTextOptions.TabIndex = 27
        '
        'panelTextOptions
        '
        Me.panelTextOptions.Controls.Add(Me.btnUnderline)
        Me.panelTextOptions.Controls.Add(Me.btnStrikeout)
        Me.panelTextOptions.Controls.Add(Me.btnItalic)
        Me.panelTextOptions.Controls.Add(Me.btnBold)
        Me.panelTextOptions.Controls.Add(Me.comboFontSize)
        Me.panelTextOptions.Controls.Add(Me.comboFonts)
        Me.panelTextOptions.Controls.Add(Me.PictureBox3)
        Me.panelTextOptions.Controls.Add(Me.btnColor)
        Me.panelTextOptions.Controls.Add(Me.Label3)
        Me.panelTextOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTextOptions.Location = New System.Drawing.Point(0, 0)
        Me.panelTextOptions.Name = "panelTextOptions"
        Me.panelTextOptions.Size = New System.Drawing.Size(222, 152)
        Me.panelTextOptions.TabIndex = 28
        '
        'btnUnderline
        '
        Me.btnUnderline.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnUnderline.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUnderline.Location = New System.Drawing.Point(61, 36)
        Me.btnUnderline.Name = "btnUnderline"
        Me.btnUnderline.Size = New System.Drawing.Size(24, 24)
        Me.btnUnderline.TabIndex = 24
        Me.btnUnderline.Text = "abc"
        Me.btnUnderline.UseVisualStyleBackColor = True
        '
        'btnStrikeout
        '
        Me.btnStrikeout.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnStrikeout.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnStrikeout.Location = New System.Drawing.Point(91, 36)
        Me.btnStrikeout.Name = "btnStrikeout"
        Me.btnStrikeout.Size = New System.Drawing.Size(24, 24)
        Me.btnStrikeout.TabIndex = 23
        Me.btnStrikeout.Text = "abc"
        Me.btnStrikeout.UseVisualStyleBackColor = True
        '
        'btnItalic
        '
        Me.btnItalic.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnItalic.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnItalic.Location = New System.Drawing.Point(31, 36)
        Me.btnItalic.Name = "btnItalic"
        Me.btnItalic.Size = New System.Drawing.Size(24, 24)
        Me.btnItalic.TabIndex = 22
        Me.btnItalic.Text = "abc"
        Me.btnItalic.UseVisualStyleBackColor = True
        '
        'btnBold
        '
        Me.btnBold.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnBold.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnBold.Location = New System.Drawing.Point(3, 36)
        Me.btnBold.Name = "btnBold"
        Me.btnBold.Size = New System.Drawing.Size(24, 24)
        Me.btnBold.TabIndex = 21
        Me.btnBold.Text = "abc"
        Me.btnBold.UseVisualStyleBackColor = True
        '
        'comboFontSize
        '
        Me.comboFontSize.CountStoredItems = 5
        Me.comboFontSize.FormattingEnabled = True
        Me.comboFontSize.Location = New System.Drawing.Point(159, 6)
        Me.comboFontSize.Name = "comboFontSize"
        Me.comboFontSize.Size = New System.Drawing.Size(36, 23)
        Me.comboFontSize.TabIndex = 20
        Me.comboFontSize.Text = ""
        '
        'comboFonts
        '
        Me.comboFonts.BackColor = System.Drawing.Color.White
        Me.comboFonts.CountStoredItems = 5
        Me.comboFonts.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.comboFonts.Location = New System.Drawing.Point(3, 6)
        Me.comboFonts.Name = "comboFonts"
        Me.comboFonts.Size = New System.Drawing.Size(151, 24)
        Me.comboFonts.TabIndex = 19
        Me.comboFonts.Text = ""
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(117, 99)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 18
        Me.PictureBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox3, "Sort by name (pg_01 before pg_1)")
        '
        'btnColor
        '
        Me.btnColor.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnColor.Location = New System.Drawing.Point(71, 96)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(40, 23)
        Me.btnColor.TabIndex = 16
        Me.btnColor.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 15)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Sort by Title"
        '
        'TabPageUpdate
        '
        Me.TabPageUpdate.Controls.Add(Me.PictureBox8)
        Me.TabPageUpdate.Controls.Add(Me.Label7)
        Me.TabPageUpdate.Controls.Add(Me.txtSuffix2)
        Me.TabPageUpdate.Controls.Add(Me.btnDelete)
        Me.TabPageUpdate.Controls.Add(Me.txtPrefix2)
        Me.TabPageUpdate.Controls.Add(Me.btnClose1)
        Me.TabPageUpdate.Controls.Add(Me.btnReNumber)
        Me.TabPageUpdate.Controls.Add(Me.txtStartingSlide2)
        Me.TabPageUpdate.Controls.Add(Me.Label5)
        Me.TabPageUpdate.Controls.Add(Me.Label6)
        Me.TabPageUpdate.Controls.Add(Me.PictureBox5)
        Me.TabPageUpdate.Controls.Add(Me.PictureBox6)
        Me.TabPageUpdate.Location = New System.Drawing.Point(4, 25)
        Me.TabPageUpdate.Name = "TabPageUpdate"
        Me.TabPageUpdate.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageUpdate.Size = New System.Drawing.Size(496, 314)
        Me.TabPageUpdate.TabIndex = 1
        Me.TabPageUpdate.Text = "Update"
        Me.TabPageUpdate.UseVisualStyleBackColor = True
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(359, 16)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.TabIndex = 30
        Me.PictureBox8.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox8, "Enter a prefix to add to your page numbers.")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(319, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 15)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Label7"
        '
        'txtSuffix2
        '
        Me.txtSuffix2.AccessibleDescription = ""
        Me.txtSuffix2.Location = New System.Drawing.Point(322, 37)
        Me.txtSuffix2.Name = "txtSuffix2"
        Me.txtSuffix2.Size = New System.Drawing.Size(166, 23)
        Me.txtSuffix2.TabIndex = 28
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(10, 280)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(78, 25)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Remove"
        Me.ToolTip1.SetToolTip(Me.btnDelete, "")
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'txtPrefix2
        '
        Me.txtPrefix2.AccessibleDescription = ""
        Me.txtPrefix2.Enabled = False
        Me.txtPrefix2.Location = New System.Drawing.Point(10, 37)
        Me.txtPrefix2.Name = "txtPrefix2"
        Me.txtPrefix2.Size = New System.Drawing.Size(151, 23)
        Me.txtPrefix2.TabIndex = 0
        '
        'btnClose1
        '
        Me.btnClose1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose1.Location = New System.Drawing.Point(406, 280)
        Me.btnClose1.Name = "btnClose1"
        Me.btnClose1.Size = New System.Drawing.Size(78, 25)
        Me.btnClose1.TabIndex = 5
        Me.btnClose1.Text = "Close"
        Me.btnClose1.UseVisualStyleBackColor = True
        '
        'btnReNumber
        '
        Me.btnReNumber.Location = New System.Drawing.Point(318, 280)
        Me.btnReNumber.Name = "btnReNumber"
        Me.btnReNumber.Size = New System.Drawing.Size(78, 25)
        Me.btnReNumber.TabIndex = 4
        Me.btnReNumber.Text = "ReNumber"
        Me.btnReNumber.UseVisualStyleBackColor = True
        '
        'txtStartingSlide2
        '
        Me.txtStartingSlide2.Enabled = False
        Me.txtStartingSlide2.Location = New System.Drawing.Point(167, 37)
        Me.txtStartingSlide2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtStartingSlide2.MeasureUnit = ""
        Me.txtStartingSlide2.Name = "txtStartingSlide2"
        Me.txtStartingSlide2.Size = New System.Drawing.Size(151, 23)
        Me.txtStartingSlide2.TabIndex = 1
        Me.txtStartingSlide2.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStartingSlide2.ValueLength = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(164, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 15)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Suffix/Separator"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 15)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Distance From"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(261, 16)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.TabIndex = 26
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, "Enter a prefix to add to your page numbers.")
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(92, 16)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.TabIndex = 25
        Me.PictureBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox6, "Punctuation after the page number.")
        '
        'NumberBurnerNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(516, 355)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NumberBurnerNew"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PowerPoint Numbering Tool"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageNumbers.ResumeLayout(False)
        Me.TabPageNumbers.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStartingSlide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOptions.ResumeLayout(False)
        Me.ExpPanelAlignment.PanelControls.ResumeLayout(False)
        Me.panelPlacementOptions.ResumeLayout(False)
        Me.panelPlacementOptions.PerformLayout()
        CType(Me.edDist1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDist2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpPanelTextOptions.PanelControls.ResumeLayout(False)
        Me.panelTextOptions.ResumeLayout(False)
        Me.panelTextOptions.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageUpdate.ResumeLayout(False)
        Me.TabPageUpdate.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStartingSlide2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
