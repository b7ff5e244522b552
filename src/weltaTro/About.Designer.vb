Namespace weltaTro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblVersionNumber = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lblCopyRight = New System.Windows.Forms.Label()
        Me.lblLicenseName = New System.Windows.Forms.Label()
        Me.lblLicense = New System.Windows.Forms.Label()
        Me.lblLicenseKey = New System.Windows.Forms.Label()
        Me.lblLicenseKeyName = New System.Windows.Forms.Label()
        Me.btnBuyNow = New System.Windows.Forms.Button()
        Me.btnEnterKey = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LineControl2 = New LineControl()
        Me.LineControl1 = New LineControl()
        Me.LabelExpires2 = New System.Windows.Forms.Label()
        Me.LabelExpires1 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblVersionNumber
        '
        Me.lblVersionNumber.AutoSize = True
        Me.lblVersionNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblVersionNumber.Location = New System.Drawing.Point(97, 58)
        Me.lblVersionNumber.Name = "lblVersionNumber"
        Me.lblVersionNumber.Size = New System.Drawing.Size(43, 15)
        Me.lblVersionNumber.TabIndex = 3
        Me.lblVersionNumber.Text = "Label3"
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblProductName.Location = New System.Drawing.Point(94, 27)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(134, 32)
        Me.lblProductName.TabIndex = 4
        Me.lblProductName.Text = "Label1"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(294, 329)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(69, 26)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "&OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblCopyRight
        '
        Me.lblCopyRight.AutoSize = True
        Me.lblCopyRight.Location = New System.Drawing.Point(19, 290)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.Size = New System.Drawing.Size(250, 15)
        Me.lblCopyRight.TabIndex = 8
        Me.lblCopyRight.Text = "Copyright 2013, MIVENO Information Services Corp."
        '
        'lblLicenseName
        '
        Me.lblLicenseName.AutoSize = True
        Me.lblLicenseName.Location = New System.Drawing.Point(19, 122)
        Me.lblLicenseName.Name = "lblLicenseName"
        Me.lblLicenseName.Size = New System.Drawing.Size(148, 15)
        Me.lblLicenseName.TabIndex = 10
        Me.lblLicenseName.Text = "Licensed to: Jane Doe"
        '
        'lblLicense
        '
        Me.lblLicense.AutoSize = True
        Me.lblLicense.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblLicense.Location = New System.Drawing.Point(19, 141)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(82, 15)
        Me.lblLicense.TabIndex = 11
        Me.lblLicense.Text = "Registration"
        '
        'lblLicenseKey
        '
        Me.lblLicenseKey.AutoSize = True
        Me.lblLicenseKey.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblLicenseKey.Location = New System.Drawing.Point(19, 192)
        Me.lblLicenseKey.Name = "lblLicenseKey"
        Me.lblLicenseKey.Size = New System.Drawing.Size(83, 15)
        Me.lblLicenseKey.TabIndex = 13
        Me.lblLicenseKey.Text = "License Key:"
        '
        'lblLicenseKeyName
        '
        Me.lblLicenseKeyName.AutoSize = True
        Me.lblLicenseKeyName.Location = New System.Drawing.Point(19, 174)
        Me.lblLicenseKeyName.Name = "lblLicenseKeyName"
        Me.lblLicenseKeyName.Size = New System.Drawing.Size(70, 15)
        Me.lblLicenseKeyName.TabIndex = 12
        Me.lblLicenseKeyName.Text = "The Addin"
        '
        'btnBuyNow
        '
        Me.btnBuyNow.Location = New System.Drawing.Point(22, 230)
        Me.btnBuyNow.Name = "btnBuyNow"
        Me.btnBuyNow.Size = New System.Drawing.Size(100, 26)
        Me.btnBuyNow.TabIndex = 15
        Me.btnBuyNow.Text = "Buy Now"
        Me.btnBuyNow.UseVisualStyleBackColor = True
        '
        'btnEnterKey
        '
        Me.btnEnterKey.Location = New System.Drawing.Point(132, 230)
        Me.btnEnterKey.Name = "btnEnterKey"
        Me.btnEnterKey.Size = New System.Drawing.Size(100, 26)
        Me.btnEnterKey.TabIndex = 16
        Me.btnEnterKey.Text = "Enter Key"
        Me.btnEnterKey.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Properties.Resources2.GetBitmap20()
        Me.PictureBox1.Location = New System.Drawing.Point(14, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 72)
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'LineControl2
        '
        Me.LineControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineControl2.BackColor = System.Drawing.Color.LightGray
        Me.LineControl2.Location = New System.Drawing.Point(17, 105)
        Me.LineControl2.Name = "LineControl2"
        Me.LineControl2.Size = New System.Drawing.Size(347, 1)
        Me.LineControl2.TabIndex = 9
        '
        'LineControl1
        '
        Me.LineControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineControl1.BackColor = System.Drawing.Color.LightGray
        Me.LineControl1.Location = New System.Drawing.Point(17, 277)
        Me.LineControl1.Name = "LineControl1"
        Me.LineControl1.Size = New System.Drawing.Size(347, 1)
        Me.LineControl1.TabIndex = 0
        '
        'LabelExpires2
        '
        Me.LabelExpires2.AutoSize = True
        Me.LabelExpires2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelExpires2.Location = New System.Drawing.Point(19, 244)
        Me.LabelExpires2.Name = "LabelExpires2"
        Me.LabelExpires2.Size = New System.Drawing.Size(49, 15)
        Me.LabelExpires2.TabIndex = 18
        Me.LabelExpires2.Text = "Expires"
        Me.LabelExpires2.Visible = False
        '
        'LabelExpires1
        '
        Me.LabelExpires1.AutoSize = True
        Me.LabelExpires1.Location = New System.Drawing.Point(19, 226)
        Me.LabelExpires1.Name = "LabelExpires1"
        Me.LabelExpires1.Size = New System.Drawing.Size(59, 15)
        Me.LabelExpires1.TabIndex = 17
        Me.LabelExpires1.Text = "Activated"
        Me.LabelExpires1.Visible = False
        '
        'About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(384, 371)
        Me.Controls.Add(Me.LabelExpires2)
        Me.Controls.Add(Me.LabelExpires1)
        Me.Controls.Add(Me.btnEnterKey)
        Me.Controls.Add(Me.btnBuyNow)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblVersionNumber)
        Me.Controls.Add(Me.lblLicenseKey)
        Me.Controls.Add(Me.lblLicenseKeyName)
        Me.Controls.Add(Me.lblLicense)
        Me.Controls.Add(Me.lblLicenseName)
        Me.Controls.Add(Me.LineControl2)
        Me.Controls.Add(Me.lblCopyRight)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.LineControl1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About Final Slides"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LineControl1 As LineControl
    Friend WithEvents lblVersionNumber As System.Windows.Forms.Label
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblCopyRight As System.Windows.Forms.Label
    Friend WithEvents LineControl2 As LineControl
    Friend WithEvents lblLicenseName As System.Windows.Forms.Label
    Friend WithEvents lblLicense As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKey As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKeyName As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnBuyNow As System.Windows.Forms.Button
    Friend WithEvents btnEnterKey As System.Windows.Forms.Button
    Friend WithEvents LabelExpires2 As System.Windows.Forms.Label
    Friend WithEvents LabelExpires1 As System.Windows.Forms.Label

End Class
End Namespace
