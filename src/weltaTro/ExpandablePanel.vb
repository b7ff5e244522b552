' A collapsible container control with a clickable header (caption, optional description and
' expand button) above a content panel. Toggling Expanded through the button, a header click or
' Space/Enter on the focused header resizes the control to either the DPI-scaled default height or
' just the header height. It also recolors the parts, moves the separator line to the bottom of
' whichever panel is showing, and then raises ExpandedChanged. Setting Expanded or ShowDescription
' from code reapplies the layout but raises no event.
Imports System.ComponentModel

Namespace weltaTro
Public Class ExpandablePanel

	Dim headerMargin As Integer = 6

	''' <summary>
	''' Backing store for the custom ExpandedChanged event; handlers run in the order they were
	''' added.
	''' </summary>
	Private ReadOnly expandedChangedHandlers As New List(Of EventHandler(Of EventArgs))

#Region "Events"
    <Browsable(True)>
    Public Custom Event ExpandedChanged As EventHandler(Of EventArgs)
        AddHandler(ByVal value As EventHandler(Of EventArgs))
            expandedChangedHandlers.Add(value)
        End AddHandler
        RemoveHandler(ByVal value As EventHandler(Of EventArgs))
            ' Removing a handler that was never added does nothing.
            If expandedChangedHandlers.Contains(value) Then
                expandedChangedHandlers.Remove(value)
            End If
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            ' Iterating a snapshot lets a handler add or remove handlers mid-dispatch, and the
            ' empty Catch keeps one throwing handler from stopping the rest.
            For Each handler As EventHandler(Of EventArgs) In expandedChangedHandlers.ToArray()
                Try
                    handler.Invoke(sender, e)
                Catch ex As Exception
                End Try
            Next
        End RaiseEvent
    End Event
#End Region

#Region "Properties"
    <Description("Caption"), Category("Custom")>
    Public Property Caption As String
        Get
            Return labelCaption.Text
        End Get
        Set(ByVal value As String)
            labelCaption.Text = value
        End Set
    End Property

    <Description("Description"), Category("Custom")>
    Public Property Description As String
        Get
            Return labelDescription.Text
        End Get
        Set(ByVal value As String)
            labelDescription.Text = value
        End Set
    End Property

    <Description("Show description"), Category("Custom")>
	Public Property ShowDescription As Boolean
		Get
			Return _showDescription
		End Get
		Set(ByVal value As Boolean)
			_showDescription = value
			labelDescription.Visible = value
			UpdateHeaderHeight()
		End Set
	End Property

	<Description("Expanded"), Category("Custom")>
	Public Property Expanded As Boolean
		Get
			Return _expanded
		End Get
		Set(ByVal value As Boolean)
			_expanded = value
			UpdateExpandedState()
		End Set
	End Property

	Dim expandedBackColor As Color = Color.FromArgb(255, 255, 255)
	Dim collapsedBackColor As Color = Color.FromArgb(255, 255, 255)
	Dim expandedCaptionColor As Color = Color.FromArgb(212, 81, 49)
	Dim collapsedCaptionColor As Color = Color.FromArgb(212, 81, 49)
	Dim headerHeight As Integer = 36
	Dim headerHeightWithDescription As Integer = 78
	Dim _showDescription As Boolean = False
	Dim _expanded As Boolean = True

	<Description("Default height"), Category("Custom")>
	Public Property DefaultHeight As Integer
		Get
			Return _defaultHeight
		End Get
		Set(ByVal value As Integer)
			_defaultHeight = value
			' _defaultHeight is kept unscaled and scaled on use. While collapsed, Height stays at
			' the header height, and the new value takes effect on the next expand.
			If Expanded Then Height = DPIUtils.GetSizeFromDpiInt(_defaultHeight)
		End Set
	End Property
	Dim _defaultHeight As Integer = 42

	<DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property PanelControls() As Panel
        Get
            Return _panelControls
        End Get
    End Property

#End Region

    Public Sub New()
		InitializeComponent()
		' Seeds the default from the height InitializeComponent set. Because _expanded starts
		' True, the setter immediately reapplies that height through DPI scaling.
		DefaultHeight = Height
	End Sub

#Region "Methods"
    Friend Shared Function GetLocalizedText(ByVal index As Integer) As String
        Return ResourceStrings.StringResources.GetString(index)
    End Function

    Private Sub UpdateHeaderHeight()
		' Picks 36 or 78 pixels as given, without DPI scaling.
		panelHeader.Height = If(_showDescription, headerHeightWithDescription, headerHeight)
		' Reapplied so a collapsed control shrinks or grows with the new header height.
		UpdateExpandedState()
	End Sub

	Private Sub UpdateExpandedState()
		' Suspending layout batches the size, visibility and parent changes below into one layout
		' pass.
		Me.SuspendLayout()
		If _expanded Then
			buttonExpand.BackgroundImage = DPIImages.GroupOpenButton
			Height = DPIUtils.GetSizeFromDpiInt(_defaultHeight)
			PanelControls.Visible = True
			Me.BackColor = expandedBackColor
			Me.PanelControls.BackColor = expandedBackColor
			Me.panelHeader.BackColor = expandedBackColor
			labelCaption.ForeColor = expandedCaptionColor
			' The separator is reparented to the bottom row of the visible panel. For example, a
			' collapsed 36-pixel header puts it at y = 35.
			Me.lineSeparator.Parent = PanelControls
			Me.lineSeparator.Location = New System.Drawing.Point(0, Me.PanelControls.Height - 1)
			lineSeparator.BringToFront()
		Else
			buttonExpand.BackgroundImage = DPIImages.GroupCloseButton
			' Collapsed height equals the header height, so the hidden content panel takes no
			' space.
			Height = panelHeader.Height
			PanelControls.Visible = False
			Me.BackColor = collapsedBackColor
			PanelControls.BackColor = collapsedBackColor
			Me.panelHeader.BackColor = collapsedBackColor
			labelCaption.ForeColor = collapsedCaptionColor
			Me.lineSeparator.Parent = panelHeader
			Me.lineSeparator.Location = New System.Drawing.Point(0, Me.panelHeader.Height - 1)
			lineSeparator.BringToFront()
		End If
		Me.ResumeLayout()
	End Sub
#End Region

#Region "EventItems"
	Private Sub buttonExpand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonExpand.Click
		' Toggling through the property applies the new layout before handlers see the event.
		Expanded = Not Expanded
		RaiseEvent ExpandedChanged(Me, New EventArgs)
	End Sub

	Private Sub Header_Click(ByVal sender As Object, ByVal e As EventArgs) Handles panelHeader.Click, labelCaption.Click, labelDescription.Click
		' Clicks on the header background or either label act like the expand button.
		buttonExpand_Click(sender, e)
	End Sub

	Private Sub panelHeader_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles panelHeader.SizeChanged
		Me.lineSeparator.Width = Me.Width
		' When expanded, the separator belongs to the content panel, and
		' _panelControls_SizeChanged places it.
		If Not Expanded Then
			Me.lineSeparator.Location = New System.Drawing.Point(0, Me.panelHeader.Height - 1)
		End If
		Me.buttonExpand.Location = New System.Drawing.Point(DPIUtils.GetSizeFromDpiInt(headerMargin), Me.buttonExpand.Location.Y)
		' Stretches the description from its left edge to 6 pixels short of the header's right
		' edge.
		Me.labelDescription.Size = New Size((Me.panelHeader.Width - Me.labelDescription.Left) - headerMargin, Me.labelDescription.Height)
	End Sub

	Private Sub _panelControls_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _panelControls.SizeChanged
		Me.lineSeparator.Width = Me.Width
		If Expanded Then
			Me.lineSeparator.Location = New System.Drawing.Point(0, Me.PanelControls.Height - 1)
		End If
	End Sub

	Private Sub panelHeader_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles panelHeader.Enter
		' Repaints the button so the focus rectangle drawn in buttonExpand_Paint appears or
		' disappears with header focus.
		buttonExpand.Invalidate()
	End Sub

	Private Sub panelHeader_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles panelHeader.Leave
		buttonExpand.Invalidate()
	End Sub

	Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
		MyBase.OnGotFocus(e)
		' Passes focus to the header, which owns the key handling and the focus rectangle.
		Me.panelHeader.Focus()
	End Sub

	Private Sub buttonExpand_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles buttonExpand.Paint
		If Me.panelHeader.Focused Then ControlPaint.DrawFocusRectangle(e.Graphics, buttonExpand.ClientRectangle)
	End Sub

	Private Sub panelHeader_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles panelHeader.PreviewKeyDown
		' Space and Enter both toggle. Any other key returns before the event is raised.
		If e.KeyCode = Keys.Space Then
			Expanded = Not Expanded
		ElseIf e.KeyCode = Keys.Enter Then
			Expanded = Not Expanded
		Else
			Return
		End If
		RaiseEvent ExpandedChanged(Me, New EventArgs)
	End Sub
#End Region

End Class
End Namespace
