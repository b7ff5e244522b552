Namespace weltaTro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDuplicates
    Inherits ModalSelect.SelectManager.FloatingForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.PanelBottom = New System.Windows.Forms.Panel()
    Me.btnCopy = New System.Windows.Forms.Button()
    Me.LineControl1 = New weltaTro.LineControl()
    Me.btnClose = New System.Windows.Forms.Button()
    Me.treeView = New System.Windows.Forms.TreeView()
    Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.PanelTop = New System.Windows.Forms.Panel()
    Me.LineControl3 = New weltaTro.LineControl()
    Me.PictureBoxInformation = New System.Windows.Forms.PictureBox()
    Me.lblInfo = New System.Windows.Forms.Label()
    Me.LineControl2 = New weltaTro.LineControl()
    Me.chbCheckDuplicates = New System.Windows.Forms.CheckBox()
    Me.PanelBottom.SuspendLayout()
    Me.ContextMenuStrip1.SuspendLayout()
    Me.PanelTop.SuspendLayout()
    CType(Me.PictureBoxInformation, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'PanelBottom
    '
    Me.PanelBottom.Controls.Add(Me.chbCheckDuplicates)
    Me.PanelBottom.Controls.Add(Me.btnCopy)
    Me.PanelBottom.Controls.Add(Me.LineControl1)
    Me.PanelBottom.Controls.Add(Me.btnClose)
    Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.PanelBottom.Location = New System.Drawing.Point(6, 254)
    Me.PanelBottom.Name = "PanelBottom"
    Me.PanelBottom.Size = New System.Drawing.Size(412, 48)
    Me.PanelBottom.TabIndex = 0
    '
    'btnCopy
    '
    Me.btnCopy.Location = New System.Drawing.Point(248, 15)
    Me.btnCopy.Name = "btnCopy"
    Me.btnCopy.Size = New System.Drawing.Size(75, 24)
    Me.btnCopy.TabIndex = 0
    Me.btnCopy.Text = "Copy"
    Me.btnCopy.UseVisualStyleBackColor = True
    '
    'LineControl1
    '
    Me.LineControl1.BackColor = System.Drawing.Color.LightGray
    Me.LineControl1.Dock = System.Windows.Forms.DockStyle.Top
    Me.LineControl1.Location = New System.Drawing.Point(0, 0)
    Me.LineControl1.Name = "LineControl1"
    Me.LineControl1.Size = New System.Drawing.Size(412, 1)
    Me.LineControl1.TabIndex = 13
    '
    'btnClose
    '
    Me.btnClose.Location = New System.Drawing.Point(331, 15)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(75, 24)
    Me.btnClose.TabIndex = 1
    Me.btnClose.Text = "Close"
    Me.btnClose.UseVisualStyleBackColor = True
    '
    'treeView
    '
    Me.treeView.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.treeView.ContextMenuStrip = Me.ContextMenuStrip1
    Me.treeView.Dock = System.Windows.Forms.DockStyle.Fill
    Me.treeView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.treeView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(56, Byte), Integer))
    Me.treeView.FullRowSelect = True
    Me.treeView.ItemHeight = 20
    Me.treeView.LineColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(56, Byte), Integer))
    Me.treeView.Location = New System.Drawing.Point(6, 56)
    Me.treeView.Name = "treeView"
    Me.treeView.Size = New System.Drawing.Size(412, 198)
    Me.treeView.TabIndex = 0
    '
    'ContextMenuStrip1
    '
    Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem})
    Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
    Me.ContextMenuStrip1.Size = New System.Drawing.Size(145, 26)
    '
    'CopyToolStripMenuItem
    '
    Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
    Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
    Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
    Me.CopyToolStripMenuItem.Text = "Copy"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.Label1.Location = New System.Drawing.Point(20, 70)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(115, 15)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "# Duplicate Slides:"
    '
    'PanelTop
    '
    Me.PanelTop.Controls.Add(Me.LineControl3)
    Me.PanelTop.Controls.Add(Me.PictureBoxInformation)
    Me.PanelTop.Controls.Add(Me.lblInfo)
    Me.PanelTop.Controls.Add(Me.LineControl2)
    Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
    Me.PanelTop.Location = New System.Drawing.Point(6, 0)
    Me.PanelTop.Name = "PanelTop"
    Me.PanelTop.Size = New System.Drawing.Size(412, 56)
    Me.PanelTop.TabIndex = 15
    '
    'LineControl3
    '
    Me.LineControl3.BackColor = System.Drawing.Color.LightGray
    Me.LineControl3.Dock = System.Windows.Forms.DockStyle.Top
    Me.LineControl3.Location = New System.Drawing.Point(0, 0)
    Me.LineControl3.Name = "LineControl3"
    Me.LineControl3.Size = New System.Drawing.Size(412, 1)
    Me.LineControl3.TabIndex = 18
    '
    'PictureBoxInformation
    '
    Me.PictureBoxInformation.Image = Global.Properties.Resources2.GetBitmap13()
    Me.PictureBoxInformation.Location = New System.Drawing.Point(11, 12)
    Me.PictureBoxInformation.Name = "PictureBoxInformation"
    Me.PictureBoxInformation.Size = New System.Drawing.Size(32, 32)
    Me.PictureBoxInformation.TabIndex = 17
    Me.PictureBoxInformation.TabStop = False
    '
    'lblInfo
    '
    Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.lblInfo.Location = New System.Drawing.Point(59, 8)
    Me.lblInfo.Name = "lblInfo"
    Me.lblInfo.Size = New System.Drawing.Size(255, 42)
    Me.lblInfo.TabIndex = 0
    Me.lblInfo.Text = "The following slides are duplicates in the presentation. Press on a slide, to jump" &
    " to the respective slide."
    '
    'LineControl2
    '
    Me.LineControl2.BackColor = System.Drawing.Color.LightGray
    Me.LineControl2.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.LineControl2.Location = New System.Drawing.Point(0, 55)
    Me.LineControl2.Name = "LineControl2"
    Me.LineControl2.Size = New System.Drawing.Size(412, 1)
    Me.LineControl2.TabIndex = 15
    '
    'chbCheckDuplicates
    '
    Me.chbCheckDuplicates.AutoSize = True
    Me.chbCheckDuplicates.Checked = True
    Me.chbCheckDuplicates.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chbCheckDuplicates.Location = New System.Drawing.Point(3, 18)
    Me.chbCheckDuplicates.Name = "chbCheckDuplicates"
    Me.chbCheckDuplicates.Size = New System.Drawing.Size(209, 19)
    Me.chbCheckDuplicates.TabIndex = 38
    Me.chbCheckDuplicates.Text = "Automatically check for duplicates"
    Me.chbCheckDuplicates.UseVisualStyleBackColor = True
    '
    'FormDuplicates
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(424, 308)
    Me.Controls.Add(Me.treeView)
    Me.Controls.Add(Me.PanelTop)
    Me.Controls.Add(Me.PanelBottom)
    Me.Controls.Add(Me.Label1)
    Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.KeyPreview = True
    Me.Name = "FormDuplicates"
    Me.Padding = New System.Windows.Forms.Padding(6, 0, 6, 6)
    Me.ShowIcon = False
    Me.Text = "Duplicate Slides"
    Me.PanelBottom.ResumeLayout(False)
    Me.PanelBottom.PerformLayout()
    Me.ContextMenuStrip1.ResumeLayout(False)
    Me.PanelTop.ResumeLayout(False)
    CType(Me.PictureBoxInformation, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

    End Sub

    Friend WithEvents PanelBottom As Panel
    Friend WithEvents btnClose As Button
    Friend WithEvents treeView As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LineControl1 As LineControl
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents LineControl2 As LineControl
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents PictureBoxInformation As System.Windows.Forms.PictureBox
    Friend WithEvents LineControl3 As LineControl
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCopy As Button
    Friend WithEvents chbCheckDuplicates As CheckBox
End Class
End Namespace
