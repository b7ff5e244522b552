Namespace weltaTro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumberBurnerNewR2
    Inherits weltaTro.ModalSelect.SelectManager.FloatingForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NumberBurnerNewR2))
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New weltaTro.TabControl()
        Me.TabPageNumbers = New System.Windows.Forms.TabPage()
        Me.btnColor = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelSuffix = New System.Windows.Forms.Label()
        Me.txtSuffix = New System.Windows.Forms.TextBox()
        Me.lblBuyNow = New System.Windows.Forms.LinkLabel()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnNumber = New System.Windows.Forms.Button()
        Me.LineControl1 = New weltaTro.LineControl()
        Me.txtStartingSlide = New weltaTro.Spinner()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPageUpdate = New System.Windows.Forms.TabPage()
        Me.LineControl2 = New weltaTro.LineControl()
        Me.btnFindDuplicates = New System.Windows.Forms.Button()
        Me.btnColor2 = New System.Windows.Forms.Button()
        Me.lblFontColor = New System.Windows.Forms.Label()
        Me.btnFormatRoller = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSuffix2 = New System.Windows.Forms.TextBox()
        Me.txtPrefix2 = New System.Windows.Forms.TextBox()
        Me.btnClose1 = New System.Windows.Forms.Button()
        Me.btnReNumber = New System.Windows.Forms.Button()
        Me.txtStartingSlide2 = New weltaTro.Spinner()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPageNumbers.SuspendLayout()
        CType(Me.txtStartingSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageUpdate.SuspendLayout()
        CType(Me.txtStartingSlide2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(10, 166)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(78, 25)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Delete"
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete the Selected Number")
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(462, 99)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 29
        Me.PictureBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox3, "Color of the number text")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(286, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "First number to be placed")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(47, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Text placed in front of each number")
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(462, 92)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.TabIndex = 34
        Me.PictureBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox4, "Color of the number text")
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(258, 16)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.TabIndex = 26
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, "Current starting number")
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(92, 16)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.TabIndex = 25
        Me.PictureBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox6, "Prefix of the numbers")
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
        Me.TabControl1.Size = New System.Drawing.Size(504, 232)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPageNumbers
        '
        Me.TabPageNumbers.Controls.Add(Me.PictureBox3)
        Me.TabPageNumbers.Controls.Add(Me.btnColor)
        Me.TabPageNumbers.Controls.Add(Me.Label3)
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
        Me.TabPageNumbers.Location = New System.Drawing.Point(4, 25)
        Me.TabPageNumbers.Name = "TabPageNumbers"
        Me.TabPageNumbers.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageNumbers.Size = New System.Drawing.Size(496, 203)
        Me.TabPageNumbers.TabIndex = 0
        Me.TabPageNumbers.Text = "Numbers"
        Me.TabPageNumbers.UseVisualStyleBackColor = True
        '
        'btnColor
        '
        Me.btnColor.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnColor.Location = New System.Drawing.Point(416, 96)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(40, 23)
        Me.btnColor.TabIndex = 3
        Me.btnColor.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(351, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 15)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Font Color :"
        '
        'LabelSuffix
        '
        Me.LabelSuffix.AutoSize = True
        Me.LabelSuffix.Location = New System.Drawing.Point(319, 14)
        Me.LabelSuffix.Name = "LabelSuffix"
        Me.LabelSuffix.Size = New System.Drawing.Size(39, 15)
        Me.LabelSuffix.TabIndex = 25
        Me.LabelSuffix.Text = "Suffix"
        '
        'txtSuffix
        '
        Me.txtSuffix.AccessibleDescription = ""
        Me.txtSuffix.Location = New System.Drawing.Point(317, 37)
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(166, 23)
        Me.txtSuffix.TabIndex = 2
        '
        'lblBuyNow
        '
        Me.lblBuyNow.AutoSize = True
        Me.lblBuyNow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblBuyNow.Location = New System.Drawing.Point(7, 169)
        Me.lblBuyNow.Name = "lblBuyNow"
        Me.lblBuyNow.Size = New System.Drawing.Size(96, 17)
        Me.lblBuyNow.TabIndex = 6
        Me.lblBuyNow.TabStop = True
        Me.lblBuyNow.Text = "vendor.example"
        '
        'txtPrefix
        '
        Me.txtPrefix.AccessibleDescription = ""
        Me.txtPrefix.Location = New System.Drawing.Point(10, 37)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(140, 23)
        Me.txtPrefix.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(405, 164)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(78, 25)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnNumber
        '
        Me.btnNumber.Location = New System.Drawing.Point(317, 164)
        Me.btnNumber.Name = "btnNumber"
        Me.btnNumber.Size = New System.Drawing.Size(78, 25)
        Me.btnNumber.TabIndex = 4
        Me.btnNumber.Text = "Number"
        Me.btnNumber.UseVisualStyleBackColor = True
        '
        'LineControl1
        '
        Me.LineControl1.BackColor = System.Drawing.Color.LightGray
        Me.LineControl1.Location = New System.Drawing.Point(8, 155)
        Me.LineControl1.Name = "LineControl1"
        Me.LineControl1.Size = New System.Drawing.Size(475, 1)
        Me.LineControl1.TabIndex = 12
        '
        'txtStartingSlide
        '
        Me.txtStartingSlide.Location = New System.Drawing.Point(160, 37)
        Me.txtStartingSlide.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtStartingSlide.MeasureUnit = ""
        Me.txtStartingSlide.Name = "txtStartingSlide"
        Me.txtStartingSlide.Size = New System.Drawing.Size(148, 23)
        Me.txtStartingSlide.TabIndex = 1
        Me.txtStartingSlide.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStartingSlide.ValueLength = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(158, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Beginning slide Suffix"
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
        'TabPageUpdate
        '
        Me.TabPageUpdate.Controls.Add(Me.LineControl2)
        Me.TabPageUpdate.Controls.Add(Me.btnFindDuplicates)
        Me.TabPageUpdate.Controls.Add(Me.btnColor2)
        Me.TabPageUpdate.Controls.Add(Me.lblFontColor)
        Me.TabPageUpdate.Controls.Add(Me.btnFormatRoller)
        Me.TabPageUpdate.Controls.Add(Me.Label7)
        Me.TabPageUpdate.Controls.Add(Me.txtSuffix2)
        Me.TabPageUpdate.Controls.Add(Me.btnDelete)
        Me.TabPageUpdate.Controls.Add(Me.txtPrefix2)
        Me.TabPageUpdate.Controls.Add(Me.btnClose1)
        Me.TabPageUpdate.Controls.Add(Me.btnReNumber)
        Me.TabPageUpdate.Controls.Add(Me.txtStartingSlide2)
        Me.TabPageUpdate.Controls.Add(Me.Label5)
        Me.TabPageUpdate.Controls.Add(Me.Label6)
        Me.TabPageUpdate.Controls.Add(Me.PictureBox4)
        Me.TabPageUpdate.Controls.Add(Me.PictureBox5)
        Me.TabPageUpdate.Controls.Add(Me.PictureBox6)
        Me.TabPageUpdate.Location = New System.Drawing.Point(4, 25)
        Me.TabPageUpdate.Name = "TabPageUpdate"
        Me.TabPageUpdate.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageUpdate.Size = New System.Drawing.Size(496, 203)
        Me.TabPageUpdate.TabIndex = 1
        Me.TabPageUpdate.Text = "Update"
        Me.TabPageUpdate.UseVisualStyleBackColor = True
        '
        'LineControl2
        '
        Me.LineControl2.BackColor = System.Drawing.Color.LightGray
        Me.LineControl2.Location = New System.Drawing.Point(8, 155)
        Me.LineControl2.Name = "LineControl2"
        Me.LineControl2.Size = New System.Drawing.Size(475, 1)
        Me.LineControl2.TabIndex = 36
        '
        'btnFindDuplicates
        '
        Me.btnFindDuplicates.Location = New System.Drawing.Point(94, 166)
        Me.btnFindDuplicates.Name = "btnFindDuplicates"
        Me.btnFindDuplicates.Size = New System.Drawing.Size(104, 25)
        Me.btnFindDuplicates.TabIndex = 6
        Me.btnFindDuplicates.Text = "Find Duplicates"
        Me.btnFindDuplicates.UseVisualStyleBackColor = True
        '
        'btnColor2
        '
        Me.btnColor2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnColor2.Location = New System.Drawing.Point(416, 89)
        Me.btnColor2.Name = "btnColor2"
        Me.btnColor2.Size = New System.Drawing.Size(40, 23)
        Me.btnColor2.TabIndex = 4
        Me.btnColor2.UseVisualStyleBackColor = False
        '
        'lblFontColor
        '
        Me.lblFontColor.AutoSize = True
        Me.lblFontColor.Location = New System.Drawing.Point(351, 93)
        Me.lblFontColor.Name = "lblFontColor"
        Me.lblFontColor.Size = New System.Drawing.Size(64, 15)
        Me.lblFontColor.TabIndex = 33
        Me.lblFontColor.Text = "Font Color :"
        '
        'btnFormatRoller
        '
        Me.btnFormatRoller.AutoSize = True
        Me.btnFormatRoller.Location = New System.Drawing.Point(11, 92)
        Me.btnFormatRoller.Name = "btnFormatRoller"
        Me.btnFormatRoller.Size = New System.Drawing.Size(180, 19)
        Me.btnFormatRoller.TabIndex = 3
        Me.btnFormatRoller.Text = "Use this as a FORMAT ROLLER"
        Me.btnFormatRoller.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(319, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 15)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Suffix"
        '
        'txtSuffix2
        '
        Me.txtSuffix2.AccessibleDescription = ""
        Me.txtSuffix2.Location = New System.Drawing.Point(317, 37)
        Me.txtSuffix2.Name = "txtSuffix2"
        Me.txtSuffix2.Size = New System.Drawing.Size(166, 23)
        Me.txtSuffix2.TabIndex = 2
        '
        'txtPrefix2
        '
        Me.txtPrefix2.AccessibleDescription = ""
        Me.txtPrefix2.Enabled = False
        Me.txtPrefix2.Location = New System.Drawing.Point(10, 37)
        Me.txtPrefix2.Name = "txtPrefix2"
        Me.txtPrefix2.Size = New System.Drawing.Size(140, 23)
        Me.txtPrefix2.TabIndex = 0
        '
        'btnClose1
        '
        Me.btnClose1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose1.Location = New System.Drawing.Point(405, 164)
        Me.btnClose1.Name = "btnClose1"
        Me.btnClose1.Size = New System.Drawing.Size(78, 25)
        Me.btnClose1.TabIndex = 8
        Me.btnClose1.Text = "&Close"
        Me.btnClose1.UseVisualStyleBackColor = True
        '
        'btnReNumber
        '
        Me.btnReNumber.Location = New System.Drawing.Point(317, 164)
        Me.btnReNumber.Name = "btnReNumber"
        Me.btnReNumber.Size = New System.Drawing.Size(78, 25)
        Me.btnReNumber.TabIndex = 7
        Me.btnReNumber.Text = "ReNumber"
        Me.btnReNumber.UseVisualStyleBackColor = True
        '
        'txtStartingSlide2
        '
        Me.txtStartingSlide2.Enabled = False
        Me.txtStartingSlide2.Location = New System.Drawing.Point(160, 37)
        Me.txtStartingSlide2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtStartingSlide2.MeasureUnit = ""
        Me.txtStartingSlide2.Name = "txtStartingSlide2"
        Me.txtStartingSlide2.Size = New System.Drawing.Size(148, 23)
        Me.txtStartingSlide2.TabIndex = 1
        Me.txtStartingSlide2.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStartingSlide2.ValueLength = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(161, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 15)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Starting Number"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 15)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "U Prefix (text)"
        '
        'NumberBurnerNewR2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(516, 244)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NumberBurnerNewR2"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Control the numbers"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageNumbers.ResumeLayout(False)
        Me.TabPageNumbers.PerformLayout()
        CType(Me.txtStartingSlide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageUpdate.ResumeLayout(False)
        Me.TabPageUpdate.PerformLayout()
        CType(Me.txtStartingSlide2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents TabControl1 As weltaTro.TabControl
    Friend WithEvents TabPageNumbers As System.Windows.Forms.TabPage
    Friend WithEvents TabPageUpdate As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStartingSlide As weltaTro.Spinner
    Friend WithEvents LineControl1 As weltaTro.LineControl
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnNumber As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtPrefix2 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose1 As System.Windows.Forms.Button
    Friend WithEvents btnReNumber As System.Windows.Forms.Button
    Friend WithEvents txtStartingSlide2 As weltaTro.Spinner
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblBuyNow As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelSuffix As System.Windows.Forms.Label
    Friend WithEvents txtSuffix As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSuffix2 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnFormatRoller As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents btnColor2 As System.Windows.Forms.Button
    Friend WithEvents lblFontColor As System.Windows.Forms.Label
    Friend WithEvents btnFindDuplicates As System.Windows.Forms.Button
    Friend WithEvents LineControl2 As weltaTro.LineControl
End Class
End Namespace
