Namespace weltaTro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlignControl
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AlignControl))
        Me.rbButtomLeft = New System.Windows.Forms.RadioButton()
        Me.rbButtomCenter = New System.Windows.Forms.RadioButton()
        Me.rbButtomRight = New System.Windows.Forms.RadioButton()
        Me.rbTopLeft = New System.Windows.Forms.RadioButton()
        Me.rbTopRight = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'rbButtomLeft
        '
        Me.rbButtomLeft.AutoSize = True
        Me.rbButtomLeft.Location = New System.Drawing.Point(4, 130)
        Me.rbButtomLeft.Name = "rbButtomLeft"
        Me.rbButtomLeft.Size = New System.Drawing.Size(14, 13)
        Me.rbButtomLeft.TabIndex = 0
        Me.rbButtomLeft.TabStop = True
        Me.rbButtomLeft.Tag = "6"
        Me.rbButtomLeft.UseVisualStyleBackColor = True
        '
        'rbButtomCenter
        '
        Me.rbButtomCenter.AutoSize = True
        Me.rbButtomCenter.Location = New System.Drawing.Point(66, 130)
        Me.rbButtomCenter.Name = "rbButtomCenter"
        Me.rbButtomCenter.Size = New System.Drawing.Size(14, 13)
        Me.rbButtomCenter.TabIndex = 1
        Me.rbButtomCenter.TabStop = True
        Me.rbButtomCenter.Tag = "7"
        Me.rbButtomCenter.UseVisualStyleBackColor = True
        '
        'rbButtomRight
        '
        Me.rbButtomRight.AutoSize = True
        Me.rbButtomRight.Location = New System.Drawing.Point(133, 130)
        Me.rbButtomRight.Name = "rbButtomRight"
        Me.rbButtomRight.Size = New System.Drawing.Size(14, 13)
        Me.rbButtomRight.TabIndex = 2
        Me.rbButtomRight.TabStop = True
        Me.rbButtomRight.Tag = "8"
        Me.rbButtomRight.UseVisualStyleBackColor = True
        '
        'rbTopLeft
        '
        Me.rbTopLeft.AutoSize = True
        Me.rbTopLeft.Location = New System.Drawing.Point(3, 3)
        Me.rbTopLeft.Name = "rbTopLeft"
        Me.rbTopLeft.Size = New System.Drawing.Size(14, 13)
        Me.rbTopLeft.TabIndex = 3
        Me.rbTopLeft.TabStop = True
        Me.rbTopLeft.Tag = "1"
        Me.rbTopLeft.UseVisualStyleBackColor = True
        '
        'rbTopRight
        '
        Me.rbTopRight.AutoSize = True
        Me.rbTopRight.Location = New System.Drawing.Point(133, 3)
        Me.rbTopRight.Name = "rbTopRight"
        Me.rbTopRight.Size = New System.Drawing.Size(14, 13)
        Me.rbTopRight.TabIndex = 4
        Me.rbTopRight.TabStop = True
        Me.rbTopRight.Tag = "3"
        Me.rbTopRight.UseVisualStyleBackColor = True
        '
        'AlignControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Controls.Add(Me.rbTopRight)
        Me.Controls.Add(Me.rbTopLeft)
        Me.Controls.Add(Me.rbButtomRight)
        Me.Controls.Add(Me.rbButtomCenter)
        Me.Controls.Add(Me.rbButtomLeft)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Name = "AlignControl"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbButtomLeft As System.Windows.Forms.RadioButton
    Friend WithEvents rbButtomCenter As System.Windows.Forms.RadioButton
    Friend WithEvents rbButtomRight As System.Windows.Forms.RadioButton
    Friend WithEvents rbTopLeft As System.Windows.Forms.RadioButton
    Friend WithEvents rbTopRight As System.Windows.Forms.RadioButton

End Class
End Namespace
