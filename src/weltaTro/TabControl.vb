Imports System.Windows.Forms.VisualStyles

Namespace weltaTro
Public Class TabControl
	Inherits System.Windows.Forms.TabControl

	Private _showHotkeyPrefix As Boolean = False

	Public Sub New()
		Me.DrawMode = TabDrawMode.OwnerDrawFixed
		Me.SetStyle(ControlStyles.UserPaint, True)
		Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
		Me.SetStyle(ControlStyles.DoubleBuffer, True)
		Me.SetStyle(ControlStyles.ResizeRedraw, True)
		Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
	End Sub

	#Region "public interface"
	''' <summary>
	''' Handles the case of keyboard access to a tab with the same mnemonic 
	''' of a control sitting on another tab, by forcing the focus into the 
	''' tab column rather than some child control.
	''' </summary>
	''' <param name="charCode"></param>
	''' <returns>True or False, depending whether the mnemonic was handled.</returns>
	Protected Overrides Function ProcessMnemonic(ByVal charCode As Char) As Boolean
		For Each tab As TabPage In MyBase.TabPages
			If Control.IsMnemonic(charCode, tab.Text) Then
				MyBase.SelectedTab = tab
				' Focuses the tab control itself, not a child control on the page.
				Me.Focus()
				Return True
			End If
		Next
		Return False
	End Function
	#End Region

	#Region "overrides"
	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		MyBase.OnPaint(e)
		DrawTabs(e.Graphics)
	End Sub
	#End Region

	#Region "private implementation"
	Friend Sub DrawTabs(ByVal e As Graphics)
		' Without visual styles the renderers below cannot be made, so nothing is drawn.
		If Not Me.Visible OrElse Not VisualStyleRenderer.IsSupported Then Return

		Dim renderer As New VisualStyleRenderer(VisualStyleElement.Tab.Pane.Normal)

		Dim pageRect As Rectangle = Me.DisplayRectangle
		' Grows the pane by one pixel down and to the right and then by the 3D border width on
		' every side, so the page border is drawn outside the display area. With a border of 2,
		' the rectangle grows 4 pixels in each dimension.
		pageRect.Y += 1
		pageRect.Width += 1

		Dim borderWidth As Integer = SystemInformation.Border3DSize.Width
		pageRect.Inflate(borderWidth, borderWidth)
		renderer.DrawBackground(e, pageRect)

		Dim index As Integer = 0
		Do While index < Me.TabCount
			DrawTab(e, Me.TabPages(index), index)
			index += 1
		Loop
	End Sub

	Friend Sub DrawTab(ByVal e As Graphics, ByVal page As TabPage, ByVal index As Integer)
		Dim currentRect As Rectangle = Me.GetTabRect(index)
		' Taken before the selected tab is lengthened or the others lowered, so text stays centred
		' in the tab's own bounds.
		Dim currentTextRect As RectangleF = Me.GetTabRect(index)
		Dim isSelectedIndex As Boolean = (Me.SelectedIndex = index)

		Dim selectedTextBrush As Brush = Nothing
		Dim unSelectedTextBrush As SolidBrush = Nothing

		Dim selectedRenderer As New VisualStyleRenderer(VisualStyleElement.Tab.Pane.Normal)
		Dim selectedTabRenderer As New VisualStyleRenderer(VisualStyleElement.Tab.TabItem.Pressed)

		If isSelectedIndex Then
			'Make selected Tab longer and draw only top portion to make it look connected to Tab control
			currentRect.Height += 10
			Dim itemRenderer As New VisualStyleRenderer(VisualStyleElement.Tab.TabItem.Pressed)
			itemRenderer.DrawBackground(e, currentRect)
			itemRenderer.DrawEdge(e, currentRect, Edges.Diagonal, EdgeStyle.Sunken, EdgeEffects.Flat)

		Else 'non selected Tab
			' Unselected tabs sit one pixel lower than the selected one.
			currentRect.Y += 1
			Dim itemRenderer As New VisualStyleRenderer(VisualStyleElement.Tab.TabItem.Normal)
			itemRenderer.DrawBackground(e, currentRect)
			itemRenderer.DrawEdge(e, currentRect, Edges.Diagonal, EdgeStyle.Sunken, EdgeEffects.Flat)

		End If

		' The Nothing check must stay before the Images lookup. AndAlso stops at the first False,
		' so a missing list is never indexed.
		If page.ImageIndex >= 0 _
		 AndAlso Not (Me.ImageList Is Nothing) _
		 AndAlso Not (Me.ImageList.Images(page.ImageIndex) Is Nothing) Then
			Const ImageLeftMargin As Integer = 8
			Const ImageAndTextMargin As Integer = 2
			Dim img As Image = Me.ImageList.Images(page.ImageIndex)
			Dim imgRect As New Rectangle(currentRect.X + ImageLeftMargin, currentRect.Y + 1, img.Width, img.Height)
			' Text starts after the margin, the image and the gap. A 16-pixel image moves the text
			' 26 pixels right and narrows it by 26.
			Dim textAreaAdjustment As Single = ImageLeftMargin + img.Width + ImageAndTextMargin

			' The image is centred vertically and then sits one pixel lower, from the +1 above.
			imgRect.Y = CInt(imgRect.Y + ((currentRect.Height - img.Height) / 2.0))
			currentTextRect.X += textAreaAdjustment
			currentTextRect.Width -= textAreaAdjustment
			e.DrawImage(img, imgRect)
		End If

		Dim stringFormat As New StringFormat()
		stringFormat.Alignment = StringAlignment.Center
		stringFormat.LineAlignment = StringAlignment.Center
		If _showHotkeyPrefix Then
			stringFormat.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show
		Else
			stringFormat.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Hide
		End If

		If isSelectedIndex Then
			selectedTextBrush = New SolidBrush(page.ForeColor)
			e.DrawString(page.Text, Me.Font, selectedTextBrush, currentTextRect, stringFormat)
			selectedTextBrush.Dispose()
		Else
			unSelectedTextBrush = New SolidBrush(Color.Gray)
			e.DrawString(page.Text, Me.Font, unSelectedTextBrush, currentTextRect, stringFormat)
			unSelectedTextBrush.Dispose()
		End If
		stringFormat.Dispose()

	End Sub

	''' <summary>
	''' Keys.Menu is the Alt key. Any other key hides the mnemonic underlines again.
	''' </summary>
	Private Sub TabControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Menu Then
			' When focus is in the "tab column", accelerators are active.
			_showHotkeyPrefix = True
		Else
			' When focus is inside the tab, accelerators are not active.
			_showHotkeyPrefix = False
		End If
		Me.UpdateStyles()
	End Sub
	#End Region
	
End Class

End Namespace
