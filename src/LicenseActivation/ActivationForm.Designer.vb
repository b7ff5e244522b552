Namespace LicenseActivation
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivationForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.panelClient = New System.Windows.Forms.Panel()
        Me.panelErr = New System.Windows.Forms.Panel()
        Me.labelErrText = New System.Windows.Forms.LinkLabel()
        Me.pictureBoxErr = New System.Windows.Forms.PictureBox()
        Me.textBox2 = New System.Windows.Forms.TextBox()
        Me.labelEx2 = New System.Windows.Forms.Label()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.labelEx1 = New System.Windows.Forms.Label()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.panelClient.SuspendLayout()
        Me.panelErr.SuspendLayout()
        CType(Me.pictureBoxErr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelClient
        '
        Me.panelClient.Controls.Add(Me.panelErr)
        Me.panelClient.Controls.Add(Me.textBox2)
        Me.panelClient.Controls.Add(Me.labelEx2)
        Me.panelClient.Controls.Add(Me.textBox1)
        Me.panelClient.Controls.Add(Me.labelEx1)
        Me.panelClient.Controls.Add(Me.buttonCancel)
        Me.panelClient.Controls.Add(Me.buttonOK)
        Me.panelClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelClient.Location = New System.Drawing.Point(1, 1)
        Me.panelClient.Name = "panelClient"
        Me.panelClient.Size = New System.Drawing.Size(353, 153)
        Me.panelClient.TabIndex = 0
        '
        'panelErr
        '
        Me.panelErr.Controls.Add(Me.labelErrText)
        Me.panelErr.Controls.Add(Me.pictureBoxErr)
        Me.panelErr.Location = New System.Drawing.Point(13, 120)
        Me.panelErr.Name = "panelErr"
        Me.panelErr.Size = New System.Drawing.Size(328, 70)
        Me.panelErr.TabIndex = 6
        Me.panelErr.Visible = False
        '
        'labelErrText
        '
        Me.labelErrText.ForeColor = System.Drawing.Color.Red
        Me.labelErrText.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.labelErrText.Location = New System.Drawing.Point(38, 0)
        Me.labelErrText.Name = "labelErrText"
        Me.labelErrText.Size = New System.Drawing.Size(287, 55)
        Me.labelErrText.TabIndex = 1
        Me.labelErrText.Text = "labelErrText"
        '
        'pictureBoxErr
        '
        Me.pictureBoxErr.Location = New System.Drawing.Point(0, 0)
        Me.pictureBoxErr.Name = "pictureBoxErr"
        Me.pictureBoxErr.Size = New System.Drawing.Size(32, 32)
        Me.pictureBoxErr.TabIndex = 0
        Me.pictureBoxErr.TabStop = False
        '
        'textBox2
        '
        Me.textBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textBox2.Location = New System.Drawing.Point(13, 77)
        Me.textBox2.Name = "textBox2"
        Me.textBox2.Size = New System.Drawing.Size(328, 23)
        Me.textBox2.TabIndex = 3
        '
        'labelEx2
        '
        Me.labelEx2.AutoSize = True
        Me.labelEx2.Location = New System.Drawing.Point(10, 61)
        Me.labelEx2.Name = "labelEx2"
        Me.labelEx2.Size = New System.Drawing.Size(71, 15)
        Me.labelEx2.TabIndex = 2
        Me.labelEx2.Text = "License key:"
        '
        'textBox1
        '
        Me.textBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textBox1.Location = New System.Drawing.Point(13, 34)
        Me.textBox1.Name = "textBox1"
        Me.textBox1.Size = New System.Drawing.Size(328, 23)
        Me.textBox1.TabIndex = 1
        '
        'labelEx1
        '
        Me.labelEx1.AutoSize = True
        Me.labelEx1.Location = New System.Drawing.Point(10, 18)
        Me.labelEx1.Name = "labelEx1"
        Me.labelEx1.Size = New System.Drawing.Size(84, 15)
        Me.labelEx1.TabIndex = 0
        Me.labelEx1.Text = "License name:"
        '
        'buttonCancel
        '
        Me.buttonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Location = New System.Drawing.Point(267, 123)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 23)
        Me.buttonCancel.TabIndex = 5
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.UseCompatibleTextRendering = True
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buttonOK.Enabled = False
        Me.buttonOK.Location = New System.Drawing.Point(186, 123)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 23)
        Me.buttonOK.TabIndex = 4
        Me.buttonOK.Text = "Save"
        Me.buttonOK.UseCompatibleTextRendering = True
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'ActivationForm
        '
        Me.AcceptButton = Me.buttonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(355, 155)
        Me.Controls.Add(Me.panelClient)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ActivationForm"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "IxriDex Form3 double"
        Me.panelClient.ResumeLayout(False)
        Me.panelClient.PerformLayout()
        Me.panelErr.ResumeLayout(False)
        CType(Me.pictureBoxErr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents panelClient As System.Windows.Forms.Panel
    Private WithEvents buttonOK As System.Windows.Forms.Button
    Private WithEvents buttonCancel As System.Windows.Forms.Button
    Private WithEvents labelEx1 As System.Windows.Forms.Label
    Private WithEvents textBox2 As System.Windows.Forms.TextBox
    Private WithEvents labelEx2 As System.Windows.Forms.Label
    Private WithEvents textBox1 As System.Windows.Forms.TextBox
    Private WithEvents panelErr As Panel
    Private WithEvents pictureBoxErr As PictureBox
    Private WithEvents labelErrText As LinkLabel
End Class
End Namespace
