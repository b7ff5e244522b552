Namespace weltaTro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExpandablePanel

	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
	<DebuggerNonUserCode()> _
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
	<DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.panelHeader = New System.Windows.Forms.Panel()
		Me.buttonExpand = New System.Windows.Forms.PictureBox()
		Me.labelCaption = New System.Windows.Forms.Label()
		Me.labelDescription = New System.Windows.Forms.Label()
		Me._panelControls = New System.Windows.Forms.Panel()
		Me.lineSeparator = New weltaTro.LineControl()
		Me.panelHeader.SuspendLayout()
		CType(Me.buttonExpand, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._panelControls.SuspendLayout()
		Me.SuspendLayout()
		'
		'panelHeader
		'
		Me.panelHeader.Controls.Add(Me.buttonExpand)
		Me.panelHeader.Controls.Add(Me.labelCaption)
		Me.panelHeader.Controls.Add(Me.labelDescription)
		Me.panelHeader.Dock = System.Windows.Forms.DockStyle.Top
		Me.panelHeader.Location = New System.Drawing.Point(0, 0)
		Me.panelHeader.Name = GetLocalizedText(6908)
		Me.panelHeader.Size = New System.Drawing.Size(350, 63)
		Me.panelHeader.TabIndex = 0
		Me.panelHeader.TabStop = True
		'
		'buttonExpand
		'
		Me.buttonExpand.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me.buttonExpand.Location = New System.Drawing.Point(6, 6)
		Me.buttonExpand.Name = GetLocalizedText(6934)
		Me.buttonExpand.Size = New System.Drawing.Size(20, 20)
		Me.buttonExpand.TabIndex = 1
		Me.buttonExpand.TabStop = False
		'
		'labelCaption
		'
		Me.labelCaption.Font = New System.Drawing.Font(GetLocalizedText(1102), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.labelCaption.Location = New System.Drawing.Point(32, 7)
		Me.labelCaption.Name = GetLocalizedText(6962)
		Me.labelCaption.Size = New System.Drawing.Size(256, 19)
		Me.labelCaption.TabIndex = 3
		Me.labelCaption.Text = GetLocalizedText(6990)
		'
		'labelDescription
		'
		Me.labelDescription.Location = New System.Drawing.Point(31, 27)
		Me.labelDescription.Name = GetLocalizedText(7008)
		Me.labelDescription.Size = New System.Drawing.Size(311, 33)
		Me.labelDescription.TabIndex = 2
		Me.labelDescription.Text = GetLocalizedText(7044)
		'
		'_panelControls
		'
		Me._panelControls.BackColor = System.Drawing.Color.White
		Me._panelControls.Controls.Add(Me.lineSeparator)
		Me._panelControls.Dock = System.Windows.Forms.DockStyle.Fill
		Me._panelControls.Location = New System.Drawing.Point(0, 63)
		Me._panelControls.Name = GetLocalizedText(7178)
		Me._panelControls.Size = New System.Drawing.Size(350, 70)
		Me._panelControls.TabIndex = 2
		'
		'lineSeparator
		'
		Me.lineSeparator.Location = New System.Drawing.Point(0, 159)
		Me.lineSeparator.Name = GetLocalizedText(7210)
		Me.lineSeparator.Size = New System.Drawing.Size(1399, 1)
		Me.lineSeparator.TabIndex = 0
		Me.lineSeparator.TabStop = False
		'
		'ExpandablePanel
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.Color.White
		Me.Controls.Add(Me._panelControls)
		Me.Controls.Add(Me.panelHeader)
		Me.Font = New System.Drawing.Font(GetLocalizedText(1102), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Name = GetLocalizedText(7234)
		Me.Size = New System.Drawing.Size(350, 133)
		Me.panelHeader.ResumeLayout(False)
		CType(Me.buttonExpand, System.ComponentModel.ISupportInitialize).EndInit()
		Me._panelControls.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

	Private lineSeparator As LineControl
	Private WithEvents panelHeader As System.Windows.Forms.Panel
	Private WithEvents buttonExpand As System.Windows.Forms.PictureBox
	Private WithEvents labelCaption As System.Windows.Forms.Label
	Private WithEvents labelDescription As System.Windows.Forms.Label
	Friend WithEvents _panelControls As System.Windows.Forms.Panel

End Class
End Namespace
