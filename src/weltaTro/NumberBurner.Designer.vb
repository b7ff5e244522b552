Namespace weltaTro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumberBurner
    Inherits System.Windows.Forms.Form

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NumberBurner))
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New weltaTro.TabControl()
        Me.TabPageNumbers = New System.Windows.Forms.TabPage()
        Me.lblBuyNow = New System.Windows.Forms.LinkLabel()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnNumber = New System.Windows.Forms.Button()
        Me.LineControl1 = New weltaTro.LineControl()
        Me.btnColor = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtStartingSlide = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPageUpdate = New System.Windows.Forms.TabPage()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.txtPrefix2 = New System.Windows.Forms.TextBox()
        Me.btnClose1 = New System.Windows.Forms.Button()
        Me.btnReNumber = New System.Windows.Forms.Button()
        Me.txtFontColor2 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtStartingSlide2 = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LineControl2 = New weltaTro.LineControl()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPageNumbers.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStartingSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageUpdate.SuspendLayout()
        CType(Me.txtStartingSlide2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TabControl1.Name = CStr(GetLocalizedText(11122))
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(322, 231)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPageNumbers
        '
        Me.TabPageNumbers.Controls.Add(Me.lblBuyNow)
        Me.TabPageNumbers.Controls.Add(Me.txtPrefix)
        Me.TabPageNumbers.Controls.Add(Me.PictureBox3)
        Me.TabPageNumbers.Controls.Add(Me.PictureBox2)
        Me.TabPageNumbers.Controls.Add(Me.PictureBox1)
        Me.TabPageNumbers.Controls.Add(Me.btnClose)
        Me.TabPageNumbers.Controls.Add(Me.btnNumber)
        Me.TabPageNumbers.Controls.Add(Me.LineControl1)
        Me.TabPageNumbers.Controls.Add(Me.btnColor)
        Me.TabPageNumbers.Controls.Add(Me.Label3)
        Me.TabPageNumbers.Controls.Add(Me.txtStartingSlide)
        Me.TabPageNumbers.Controls.Add(Me.Label2)
        Me.TabPageNumbers.Controls.Add(Me.Label1)
        Me.TabPageNumbers.Location = New System.Drawing.Point(4, 25)
        Me.TabPageNumbers.Name = CStr(GetLocalizedText(11148))
        Me.TabPageNumbers.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageNumbers.Size = New System.Drawing.Size(314, 202)
        Me.TabPageNumbers.TabIndex = 0
        Me.TabPageNumbers.Text = CStr(GetLocalizedText(11180))
        Me.TabPageNumbers.UseVisualStyleBackColor = True
        '
        'lblBuyNow
        '
        Me.lblBuyNow.AutoSize = True
        Me.lblBuyNow.Font = New System.Drawing.Font(CStr(GetLocalizedText(1102)), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblBuyNow.Location = New System.Drawing.Point(7, 173)
        Me.lblBuyNow.Name = CStr(GetLocalizedText(11326))
        Me.lblBuyNow.Size = New System.Drawing.Size(60, 17)
        Me.lblBuyNow.TabIndex = 16
        Me.lblBuyNow.TabStop = True
        Me.lblBuyNow.Text = CStr(GetLocalizedText(12336))
        '
        'txtPrefix
        '
        Me.txtPrefix.AccessibleDescription = ""
        Me.txtPrefix.Location = New System.Drawing.Point(10, 37)
        Me.txtPrefix.Name = CStr(GetLocalizedText(11348))
        Me.txtPrefix.Size = New System.Drawing.Size(294, 23)
        Me.txtPrefix.TabIndex = 0
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject(CStr(GetLocalizedText(10234))), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(289, 102)
        Me.PictureBox3.Name = CStr(GetLocalizedText(10272))
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 15
        Me.PictureBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox3, CStr(GetLocalizedText(10298)))
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject(CStr(GetLocalizedText(10376))), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(132, 78)
        Me.PictureBox2.Name = CStr(GetLocalizedText(10414))
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, CStr(GetLocalizedText(10440)))
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject(CStr(GetLocalizedText(10598))), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(47, 16)
        Me.PictureBox1.Name = CStr(GetLocalizedText(1746))
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, CStr(GetLocalizedText(10636)))
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(226, 170)
        Me.btnClose.Name = CStr(GetLocalizedText(7324))
        Me.btnClose.Size = New System.Drawing.Size(78, 25)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = CStr(GetLocalizedText(11370))
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnNumber
        '
        Me.btnNumber.Location = New System.Drawing.Point(138, 170)
        Me.btnNumber.Name = CStr(GetLocalizedText(11384))
        Me.btnNumber.Size = New System.Drawing.Size(78, 25)
        Me.btnNumber.TabIndex = 3
        Me.btnNumber.Text = CStr(GetLocalizedText(2976))
        Me.btnNumber.UseVisualStyleBackColor = True
        '
        'LineControl1
        '
        Me.LineControl1.BackColor = System.Drawing.Color.LightGray
        Me.LineControl1.Location = New System.Drawing.Point(8, 160)
        Me.LineControl1.Name = CStr(GetLocalizedText(1800))
        Me.LineControl1.Size = New System.Drawing.Size(296, 1)
        Me.LineControl1.TabIndex = 12
        '
        'btnColor
        '
        Me.btnColor.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnColor.Location = New System.Drawing.Point(243, 99)
        Me.btnColor.Name = CStr(GetLocalizedText(11198))
        Me.btnColor.Size = New System.Drawing.Size(40, 23)
        Me.btnColor.TabIndex = 2
        Me.btnColor.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(178, 103)
        Me.Label3.Name = CStr(GetLocalizedText(11218))
        Me.Label3.Size = New System.Drawing.Size(64, 15)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = CStr(GetLocalizedText(11234))
        '
        'txtStartingSlide
        '
        Me.txtStartingSlide.Location = New System.Drawing.Point(10, 99)
        Me.txtStartingSlide.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtStartingSlide.Name = CStr(GetLocalizedText(11406))
        Me.txtStartingSlide.Size = New System.Drawing.Size(151, 23)
        Me.txtStartingSlide.TabIndex = 1
        Me.txtStartingSlide.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 76)
        Me.Label2.Name = CStr(GetLocalizedText(6866))
        Me.Label2.Size = New System.Drawing.Size(123, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = CStr(GetLocalizedText(11442))
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Name = CStr(GetLocalizedText(6826))
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = CStr(GetLocalizedText(11490))
        '
        'TabPageUpdate
        '
        Me.TabPageUpdate.Controls.Add(Me.btnDelete)
        Me.TabPageUpdate.Controls.Add(Me.txtPrefix2)
        Me.TabPageUpdate.Controls.Add(Me.btnClose1)
        Me.TabPageUpdate.Controls.Add(Me.btnReNumber)
        Me.TabPageUpdate.Controls.Add(Me.txtFontColor2)
        Me.TabPageUpdate.Controls.Add(Me.Label4)
        Me.TabPageUpdate.Controls.Add(Me.txtStartingSlide2)
        Me.TabPageUpdate.Controls.Add(Me.Label5)
        Me.TabPageUpdate.Controls.Add(Me.Label6)
        Me.TabPageUpdate.Controls.Add(Me.LineControl2)
        Me.TabPageUpdate.Controls.Add(Me.PictureBox4)
        Me.TabPageUpdate.Controls.Add(Me.PictureBox5)
        Me.TabPageUpdate.Controls.Add(Me.PictureBox6)
        Me.TabPageUpdate.Location = New System.Drawing.Point(4, 25)
        Me.TabPageUpdate.Name = CStr(GetLocalizedText(11508))
        Me.TabPageUpdate.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageUpdate.Size = New System.Drawing.Size(314, 202)
        Me.TabPageUpdate.TabIndex = 1
        Me.TabPageUpdate.Text = CStr(GetLocalizedText(11538))
        Me.TabPageUpdate.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(10, 170)
        Me.btnDelete.Name = CStr(GetLocalizedText(10048))
        Me.btnDelete.Size = New System.Drawing.Size(78, 25)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = CStr(GetLocalizedText(10070))
        Me.ToolTip1.SetToolTip(Me.btnDelete, CStr(GetLocalizedText(10096)))
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'txtPrefix2
        '
        Me.txtPrefix2.AccessibleDescription = ""
        Me.txtPrefix2.Enabled = False
        Me.txtPrefix2.Location = New System.Drawing.Point(10, 37)
        Me.txtPrefix2.Name = CStr(GetLocalizedText(11828))
        Me.txtPrefix2.Size = New System.Drawing.Size(294, 23)
        Me.txtPrefix2.TabIndex = 0
        '
        'btnClose1
        '
        Me.btnClose1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose1.Location = New System.Drawing.Point(226, 170)
        Me.btnClose1.Name = CStr(GetLocalizedText(11852))
        Me.btnClose1.Size = New System.Drawing.Size(78, 25)
        Me.btnClose1.TabIndex = 5
        Me.btnClose1.Text = CStr(GetLocalizedText(11370))
        Me.btnClose1.UseVisualStyleBackColor = True
        '
        'btnReNumber
        '
        Me.btnReNumber.Location = New System.Drawing.Point(138, 170)
        Me.btnReNumber.Name = CStr(GetLocalizedText(11874))
        Me.btnReNumber.Size = New System.Drawing.Size(78, 25)
        Me.btnReNumber.TabIndex = 4
        Me.btnReNumber.Text = CStr(GetLocalizedText(11900))
        Me.btnReNumber.UseVisualStyleBackColor = True
        '
        'txtFontColor2
        '
        Me.txtFontColor2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.txtFontColor2.Location = New System.Drawing.Point(243, 99)
        Me.txtFontColor2.Name = CStr(GetLocalizedText(13658))
        Me.txtFontColor2.Size = New System.Drawing.Size(40, 23)
        Me.txtFontColor2.TabIndex = 2
        Me.txtFontColor2.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(178, 103)
        Me.Label4.Name = CStr(GetLocalizedText(13688))
        Me.Label4.Size = New System.Drawing.Size(64, 15)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = CStr(GetLocalizedText(11234))
        '
        'txtStartingSlide2
        '
        Me.txtStartingSlide2.Enabled = False
        Me.txtStartingSlide2.Location = New System.Drawing.Point(10, 99)
        Me.txtStartingSlide2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtStartingSlide2.Name = CStr(GetLocalizedText(11916))
        Me.txtStartingSlide2.Size = New System.Drawing.Size(151, 23)
        Me.txtStartingSlide2.TabIndex = 1
        Me.txtStartingSlide2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 76)
        Me.Label5.Name = CStr(GetLocalizedText(11954))
        Me.Label5.Size = New System.Drawing.Size(94, 15)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = CStr(GetLocalizedText(11970))
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 14)
        Me.Label6.Name = CStr(GetLocalizedText(12008))
        Me.Label6.Size = New System.Drawing.Size(82, 15)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = CStr(GetLocalizedText(12024))
        '
        'LineControl2
        '
        Me.LineControl2.BackColor = System.Drawing.Color.LightGray
        Me.LineControl2.Location = New System.Drawing.Point(8, 160)
        Me.LineControl2.Name = CStr(GetLocalizedText(1772))
        Me.LineControl2.Size = New System.Drawing.Size(296, 1)
        Me.LineControl2.TabIndex = 24
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject(CStr(GetLocalizedText(10760))), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(289, 102)
        Me.PictureBox4.Name = CStr(GetLocalizedText(10798))
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.TabIndex = 27
        Me.PictureBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox4, CStr(GetLocalizedText(13704)))
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject(CStr(GetLocalizedText(10824))), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(104, 78)
        Me.PictureBox5.Name = CStr(GetLocalizedText(10862))
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.TabIndex = 26
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, CStr(GetLocalizedText(10888)))
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject(CStr(GetLocalizedText(10934))), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(92, 16)
        Me.PictureBox6.Name = CStr(GetLocalizedText(10972))
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.TabIndex = 25
        Me.PictureBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox6, CStr(GetLocalizedText(10998)))
        '
        'NumberBurner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(334, 243)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font(CStr(GetLocalizedText(1102)), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(CStr(GetLocalizedText(12060))), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = CStr(GetLocalizedText(13834))
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = CStr(GetLocalizedText(1154))
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageNumbers.ResumeLayout(False)
        Me.TabPageNumbers.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStartingSlide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageUpdate.ResumeLayout(False)
        Me.TabPageUpdate.PerformLayout()
        CType(Me.txtStartingSlide2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents TabControl1 As weltaTro.TabControl
    Friend WithEvents TabPageNumbers As System.Windows.Forms.TabPage
    Friend WithEvents TabPageUpdate As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStartingSlide As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents LineControl1 As weltaTro.LineControl
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnNumber As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtPrefix2 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose1 As System.Windows.Forms.Button
    Friend WithEvents btnReNumber As System.Windows.Forms.Button
    Friend WithEvents LineControl2 As weltaTro.LineControl
    Friend WithEvents txtFontColor2 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtStartingSlide2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblBuyNow As System.Windows.Forms.LinkLabel
End Class
End Namespace
