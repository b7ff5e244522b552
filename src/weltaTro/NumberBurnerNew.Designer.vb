Namespace weltaTro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumberBurnerNew
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Private _components As System.ComponentModel.IContainer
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
    Friend WithEvents panelPlacementOptions As System.Windows.Forms.Panel
    Friend WithEvents lblDist2 As System.Windows.Forms.Label
    Friend WithEvents lblDist1 As System.Windows.Forms.Label
    Friend WithEvents edDist1 As weltaTro.Spinner
    Friend WithEvents edDist2 As weltaTro.Spinner
    Friend WithEvents AlignControl1 As weltaTro.AlignControl
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelSuffix As System.Windows.Forms.Label
    Friend WithEvents txtSuffix As System.Windows.Forms.TextBox
    Friend WithEvents panelTextOptions As System.Windows.Forms.Panel
    Friend WithEvents comboFontSize As weltaTro.ComboBoxExt
    Friend WithEvents comboFonts As weltaTro.ComboBoxExt
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ExpPanelTextOptions As weltaTro.ExpandablePanel
    Friend WithEvents btnUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents btnStrikeout As System.Windows.Forms.CheckBox
    Friend WithEvents btnItalic As System.Windows.Forms.CheckBox
    Friend WithEvents btnBold As System.Windows.Forms.CheckBox
    Friend WithEvents ExpPanelAlignment As weltaTro.ExpandablePanel
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSuffix2 As System.Windows.Forms.TextBox
    Friend WithEvents PanelOptions As System.Windows.Forms.Panel
    Private _horizontalMargin As Integer = 6
End Class
End Namespace
