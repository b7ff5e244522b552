' Draws a one-line selector that shows the chosen item's text next to an arrow button. A mouse
' click, Space or Down opens a ToolStripDropDown that hosts a FieldsMenuPanel filled from Items.
' Painting works out the arrow rectangle, and mouse tracking tests against it for the hover
' highlight. When the drop-down closes, the panel's index is copied back through SelectedIndex
' unless the panel reports Cancelled, which updates the text and raises SelectionChangeCommitted.
' The dropDownMenu and panel fields hold the open menu from ShowDropDown until the Closed handler
' runs.
Imports System.Windows.Forms
Imports System.Drawing

Namespace weltaTro.CustomControls
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class CustomDropDown
        Inherits Control
        <System.ComponentModel.Browsable(False)> Public Property Items As List(Of Object)
        ''' <summary>
        ''' Caps how many rows the drop-down panel is sized for. Longer lists still get all items,
        ''' in a panel only this many rows high.
        ''' </summary>
        Dim maxItemsVisible As Integer = 24
        Dim dropDownMenu As ToolStripDropDown = Nothing
        ''' <summary>
        ''' Kept after the menu opens so the Closed handler can read the panel's Cancelled flag and
        ''' SelectedIndex.
        ''' </summary>
        Dim panel As FieldsMenuPanel = Nothing
        ''' <summary>
        ''' Set only in OnPaint, so it is empty before the first paint and OnMouseMove cannot make
        ''' the control hot until then.
        ''' </summary>
        Dim arrowRectangle As Rectangle
        Dim _hot As Boolean = False
        Dim _droppedDown As Boolean = False
        Dim _selectedIndex As Integer = 0

        Private Property Hot As Boolean
            Get
                Return _hot
            End Get
            Set(value As Boolean)
                ' Repaints only when the value actually changes, so the many mouse-move events
                ' inside or outside the arrow do not each trigger a redraw.
                If value <> _hot Then
                    _hot = value

                    Me.Invalidate()
                End If
            End Set
        End Property
        Private Property DroppedDown As Boolean
            Get
                Return _droppedDown
            End Get
            Set(value As Boolean)
                _droppedDown = value
                Me.Invalidate()
            End Set
        End Property
        Private ReadOnly Property bgColor As Color
            Get
                ' Takes the parent's back colour so the control blends in, which means the control
                ' must have a parent whenever it paints.
                Return MyBase.Parent.BackColor
            End Get
        End Property
        Private ReadOnly Property borderColor As Color
            Get
                If Not Me.Enabled Then
                    Return Styles.ButtonBorderColorDisabled
                Else
                    Return Styles.ButtonBorderColorDefault
                End If
            End Get
        End Property
        Private ReadOnly Property fontColor As Color
            Get
                Return Styles.ButtonFontColorDefault
            End Get
        End Property
        <System.ComponentModel.Browsable(True)> Public Event SelectionChangeCommitted As EventHandler
        <System.ComponentModel.Browsable(False)> Public Property SelectedIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                ' Values above Items.Count and negative values are ignored. A value equal to
                ' Items.Count is stored but sets no text and raises no event, and SelectedItem
                ' then falls back to the first item.
                If Me.Items.Count < value Then
                    Exit Property
                ElseIf value < 0 Then
                    Exit Property
                End If
                _selectedIndex = value
                If value >= Me.Items.Count Then
                    Exit Property
                End If
                ' Raises SelectionChangeCommitted for every accepted in-range value, even when it
                ' equals the current index, so handlers also run when the drop-down closes on the
                ' same item.
                MyBase.Text = Items(value).ToString()
                RaiseEvent SelectionChangeCommitted(Me, EventArgs.Empty)
            End Set
        End Property
        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property SelectedItem As Object
            Get
                If Not (Items.Count > 0) Then
                    Return Nothing
                End If
                Trace.WriteLine("" & SelectedIndex.ToString())
                If SelectedIndex >= Items.Count Then
                    Return Items(0)
                Else
                    Return Items(SelectedIndex)
                End If
            End Get
        End Property
        Sub New()
            MyBase.New()
            ' With UserPaint and AllPaintingInWmPaint all drawing happens in OnPaint, and double
            ' buffering stops the hover and drop-down repaints from flickering.
            MyBase.SetStyle(ControlStyles.UserPaint Or _
                            ControlStyles.AllPaintingInWmPaint Or _
                            ControlStyles.DoubleBuffer Or _
                            ControlStyles.OptimizedDoubleBuffer _
                            , True)
            MyBase.ResizeRedraw = True
            Items = New List(Of Object)
            Items.Clear()
            ' The 6-pixel left padding is where the text starts in OnPaint.
            MyBase.Padding = New Padding(6, 0, 0, 0)
            MyBase.Size = New Size(200, 23)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim displayRect As Rectangle = DisplayRectangle
            Dim backgroundBrush As SolidBrush, arrowBrush As SolidBrush, textBrush As SolidBrush, borderBrush As SolidBrush, pen As Pen

            ' Fill the background
            backgroundBrush = New SolidBrush(Me.bgColor)
            e.Graphics.FillRectangle(backgroundBrush, displayRect)
            If backgroundBrush IsNot Nothing Then
                backgroundBrush.Dispose()
            End If
            backgroundBrush = Nothing

            ' Draw the border
            If Me.borderColor <> Color.Transparent Then
                borderBrush = New SolidBrush(Me.borderColor)
                pen = New Pen(borderBrush, 1.0F)
                e.Graphics.DrawRectangle(pen, New Rectangle(0, 0, displayRect.Width - 1, displayRect.Height - 1))
                If borderBrush IsNot Nothing Then
                    borderBrush.Dispose()
                End If
                borderBrush = Nothing
                If pen IsNot Nothing Then
                    pen.Dispose()
                End If
                pen = Nothing
            End If

            ' With the default 200×23 size and an arrow width w, the arrow box starts at x = 200 −
            ' w − 1, y = 1, and is w wide and 21 high, inside the 1-pixel border.
            Dim arrowWidth As Integer = DPIUtils.GetSizeFromDpiInt(15)
            arrowRectangle = New Rectangle(displayRect.X + displayRect.Width - arrowWidth - 1, _
                                           displayRect.Y + 1, _
                                           arrowWidth, _
                                           displayRect.Height - 2)

            ' Draw the text
            If Not String.IsNullOrEmpty(MyBase.Text) Then
                Dim style As StringFormat = New StringFormat()
                style.Alignment = StringAlignment.Near
                style.LineAlignment = StringAlignment.Center
                style.FormatFlags = StringFormatFlags.NoWrap
                style.Trimming = StringTrimming.None
                Dim textFont As Font = MyBase.Font
                textBrush = New SolidBrush(Me.fontColor)
                ' The text is clipped to the space between the left padding and the arrow box. At
                ' 200 wide that is 200 − 6 − w, and NoWrap keeps long items on one line.
                Dim stringRectangle As New Rectangle(MyBase.Padding.Left, _
                                                     0, _
                                                     displayRect.Width - MyBase.Padding.Left - arrowRectangle.Width, _
                                                     displayRect.Height)
                e.Graphics.DrawString(MyBase.Text, textFont, _
                                                    textBrush, _
                                                    stringRectangle, style)
                If textBrush IsNot Nothing Then
                    textBrush.Dispose()
                End If
                textBrush = Nothing
                If style IsNot Nothing Then
                    style.Dispose()
                End If
                style = Nothing
            End If

            ' Highlight the arrow
            If Me.Hot Then
                arrowBrush = New SolidBrush(Styles.HighliteMenuColor)
                e.Graphics.FillRectangle(arrowBrush, arrowRectangle)
                If arrowBrush IsNot Nothing Then
                    arrowBrush.Dispose()
                End If
                arrowBrush = Nothing
            End If

            ' The highlight border is drawn over the normal border while the menu is open, and it
            ' goes away when the Closed handler clears DroppedDown.
            If Me.DroppedDown Then
                ControlPaint.DrawBorder(e.Graphics, displayRect, SystemColors.Highlight, ButtonBorderStyle.Solid)
            End If

            ' Draw the arrow
            Dim sz As Size, img As Image
            ' The bitmap is fetched again on every paint and disposed once drawn.
            img = Global.Properties.Resources2.GetBitmap02()
            sz = New Size(DPIUtils.GetSizeFromDpiInt(img.Width), DPIUtils.GetSizeFromDpiInt(img.Height))

            ' Centres the image in the arrow box. "/" divides as floating point and CInt rounds
            ' halves to even, so a box 21 high with an image 4 high gives an offset of 8.5, which
            ' becomes 8.
            Dim rArrow As New Rectangle(CInt(arrowRectangle.X + (arrowRectangle.Width - sz.Width) / 2), _
                                        CInt(arrowRectangle.Y + (arrowRectangle.Height - sz.Height) / 2), _
                                        sz.Width, _
                                        sz.Height)
            e.Graphics.DrawImage(img, rArrow)
            If img IsNot Nothing Then
                img.Dispose()
            End If
            img = Nothing

            If Me.Focused Then
                ControlPaint.DrawFocusRectangle(e.Graphics, New Rectangle(ClientRectangle.X + 1, _
                                             ClientRectangle.Y + 1, _
                                             ClientRectangle.Width - 2, _
                                             ClientRectangle.Height - 2))
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If arrowRectangle.Contains(e.Location) Then
                Me.Hot = True
            Else
                Me.Hot = False
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            Me.Hot = False
            MyBase.OnMouseLeave(e)
        End Sub

        ''' <summary>
        ''' Any mouse button, including the right one, opens the list.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            ShowDropDown()
        End Sub

        ''' <summary>
        ''' DroppedDown is set before the menu is built so the control repaints with the open-state
        ''' border.
        ''' </summary>
        Private Sub ShowDropDown()
            ' The previous menu is disposed with its host and panel before new ones are built.
            If dropDownMenu IsNot Nothing Then dropDownMenu.Dispose()
            DroppedDown = True
            panel = New FieldsMenuPanel()
            panel.ItemSize = DPIUtils.GetSizeFromDpiInt(20)
            panel.Fields = Me.Items

            ' The height covers at most maxItemsVisible rows. With 30 items it is 24 × ItemSize
            ' plus GetSizeFromDpiInt(2), and with 5 items it is 5 × ItemSize plus the same amount.
            panel.Size = New Size(Me.Width, _
                                  If(Me.Items.Count > Me.maxItemsVisible, panel.ItemSize * Me.maxItemsVisible, panel.ItemSize * Me.Items.Count) + DPIUtils.GetSizeFromDpiInt(2))
            AddHandler panel.OnNeedToClose, AddressOf DestroyDropDown

            dropDownMenu = New ToolStripDropDown()
            AddHandler dropDownMenu.Closed, AddressOf OnDropDownMenuClosed
            dropDownMenu.Margin = Padding.Empty
            dropDownMenu.Padding = Padding.Empty
            dropDownMenu.DropShadowEnabled = True

            Dim item As New ToolStripControlHost(panel)

            item.Margin = Padding.Empty
            item.Padding = Padding.Empty
            ' AutoSize is turned off so the host keeps the panel's computed size and does not size
            ' itself to the hosted control.
            item.AutoSize = False
            item.Size = panel.Size
            dropDownMenu.Items.Add(item)
            dropDownMenu.Show(Me, New Point(0, Me.Height))
            ' The current index is handed to the panel after Show, and the panel then takes focus
            ' so arrow keys and Enter go to the list and not to this control.
            panel.SelectedIndex = Me.SelectedIndex
            panel.Focus()
        End Sub
        Private Sub DestroyDropDown(sender As Object, e As EventArgs)
            Me.dropDownMenu.Close()
        End Sub

        ''' <summary>
        ''' This is the only path back to the control: every way of closing the menu, whether by
        ''' DestroyDropDown, clicking outside or Escape, ends here.
        ''' </summary>
        Private Sub OnDropDownMenuClosed(sender As Object, e As ToolStripDropDownClosedEventArgs)
            MovePanelValToControl()
        End Sub

        Private Sub MovePanelValToControl()
            Me.DroppedDown = False

            ' When the panel reports Cancelled, the old selection and text stay as they were.
            If Not Me.panel.Cancelled Then
                Me.SelectedIndex = panel.SelectedIndex
            End If
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            ' keyData includes modifier bits, so only a bare Space or Down opens the list, and
            ' Shift+Down, for example, does not. Returning True keeps the key from being processed
            ' any further.
            If keyData = Keys.Space OrElse keyData = Keys.Down Then
                ShowDropDown()
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
    End Class
End Namespace
