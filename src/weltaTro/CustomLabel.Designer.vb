Namespace weltaTro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomLabel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    Private WithEvents mLabelCaption As Label
    Private WithEvents mLabelText As Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mLabelCaption = New System.Windows.Forms.Label()
        Me.mLabelText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'mLabelCaption
        '
        Me.mLabelCaption.AutoSize = True
        Me.mLabelCaption.Dock = System.Windows.Forms.DockStyle.Left
        Me.mLabelCaption.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.mLabelCaption.ForeColor = System.Drawing.Color.Gray
        Me.mLabelCaption.Location = New System.Drawing.Point(0, 0)
        Me.mLabelCaption.Name = "mLabelCaption"
        Me.mLabelCaption.Size = New System.Drawing.Size(46, 17)
        Me.mLabelCaption.TabIndex = 0
        Me.mLabelCaption.Text = "Caption"
        Me.mLabelCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLabelText
        '
        Me.mLabelText.AutoSize = True
        Me.mLabelText.Dock = System.Windows.Forms.DockStyle.Left
        Me.mLabelText.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.mLabelText.Location = New System.Drawing.Point(46, 0)
        Me.mLabelText.Name = "mLabelText"
        Me.mLabelText.Size = New System.Drawing.Size(53, 20)
        Me.mLabelText.TabIndex = 1
        Me.mLabelText.Text = "Jordan"
        '
        'CustomLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.mLabelText)
        Me.Controls.Add(Me.mLabelCaption)
        Me.Name = "CustomLabel"
        Me.Size = New System.Drawing.Size(193, 26)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
