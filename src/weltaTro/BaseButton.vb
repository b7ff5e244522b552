' Paints a custom button entirely by hand in OnPaint, layering a background fill, an optional
' one-pixel border, a centered image, centered text and a focus rectangle in that order, so each
' layer draws over the ones before it. Three private read-only properties choose the background,
' border and text colors from Styles values, based on Selected, Enabled, mouse-over, Image and
' Style. Each property checks those conditions in its own priority order. Every public setter
' calls Invalidate, so the next paint shows the change, and the mouse enter and leave overrides
' drive the hover state that the colors and the image choice depend on.
Namespace weltaTro
Public Class BaseButton

#Region "Constructors"
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Private Member Variable"
    ''' <summary>
    ''' Set only through IsMouseOver from OnMouseEnter and OnMouseLeave, and read only while
    ''' painting.
    ''' </summary>
    Private _isMouseOver As Boolean = False
    Private _selected As Boolean = False

    Private _style As CustomControls.ButtonStyles = CustomControls.ButtonStyles.Default

    Private _image As Image = Nothing

    ''' <summary>
    ''' Drawn instead of Image, but only while the mouse is over the button.
    ''' </summary>
    Private _highlitedImage As Image = Nothing

    Private _bordered As Boolean = False
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' The setter repaints only when the value actually changes, so repeated enter or leave
    ''' notifications cause no extra paints.
    ''' </summary>
    Private Property IsMouseOver() As Boolean
        Get
            Return _isMouseOver
        End Get
        Set(ByVal value As Boolean)
            If _isMouseOver <> value Then
                _isMouseOver = value
                Invalidate()
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Custom")> _
    <System.ComponentModel.Description("Selected")> _
    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal value As Boolean)
            ' Unlike IsMouseOver, the public setters invalidate even when the new value equals the
            ' old one.
            _selected = value
            Invalidate()
        End Set
    End Property
    <System.ComponentModel.Category("Custom")> _
    <System.ComponentModel.Description("Style")> _
    Public Property Style() As CustomControls.ButtonStyles
        Get
            Return _style
        End Get
        Set(ByVal value As CustomControls.ButtonStyles)
            _style = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Description("Image")> _
    <System.ComponentModel.Category("Custom")> _
    Public Property Image() As Image
        Get
            Return _image
        End Get

        Set(ByVal value As Image)
            _image = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Custom")> _
    <System.ComponentModel.Description("Highlited Image")> _
    Public Property HighlitedImage() As Image
        Get
            Return _highlitedImage
        End Get
        Set(ByVal value As Image)
            _highlitedImage = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Checks run in this order: Selected, then disabled, then hover, then image, then the Red
    ''' style, and otherwise the parent's color. A selected but disabled button is filled with
    ''' ButtonBorderColorDisabled.
    ''' </summary>
    Private ReadOnly Property InternalBackColor() As Color
        Get
            'first determine the background color
            Dim backgroundColor As Color

            If Me.Selected Then
                If Me.Enabled Then
                    backgroundColor = Styles.ButtonBackgroundColorSelected
                Else
                    backgroundColor = Styles.ButtonBorderColorDisabled
                End If

            ElseIf Not Me.Enabled Then
                ' Uses the container's color so the button blends into it, which requires Parent
                ' to be set whenever the button paints in this state.
                backgroundColor = Me.Parent.BackColor

            ElseIf Me.IsMouseOver Then
                'highlit color
                If Me.Image IsNot Nothing Then
                    backgroundColor = Styles.ButtonHighlitedColorImage
                ElseIf Me.Style = weltaTro.CustomControls.ButtonStyles.Red Then
                    backgroundColor = Styles.ButtonHighlitedColorRed
                Else
                    backgroundColor = Styles.ButtonHighlitedColorDefault
                End If

            ElseIf Me.Image IsNot Nothing Then
                ' An image button that is not hovered shows the parent's color, so only its image,
                ' and its border if Bordered, stand out.
                backgroundColor = Me.Parent.BackColor

            ElseIf Me.Style = weltaTro.CustomControls.ButtonStyles.Red Then
                backgroundColor = Styles.ButtonBackgroundColorRed

            Else
                backgroundColor = Me.Parent.BackColor
            End If

            Return backgroundColor
        End Get
    End Property

    <System.ComponentModel.Category("Custom")> _
    <System.ComponentModel.Description("Bordered")> _
    Public Property Bordered() As Boolean
        Get
            Return _bordered
        End Get
        Set(ByVal value As Boolean)
            _bordered = value
            Invalidate()
        End Set
    End Property

    Private ReadOnly Property InternalBorderColor() As Color
        Get
            Dim borderColor As Color

            ' Checked before Enabled, so an image button without Bordered gets no border even when
            ' disabled or selected. OnPaint treats Transparent as "skip the border".
            If Me.Image IsNot Nothing AndAlso Not Me.Bordered Then
                borderColor = Color.Transparent

            ElseIf Not Me.Enabled Then
                borderColor = Styles.ButtonBorderColorDisabled

            ElseIf Me.Selected Then
                ' Matches the selected fill, so a selected enabled button's border blends into its
                ' background.
                borderColor = Styles.ButtonBackgroundColorSelected

            ElseIf Me.Style = weltaTro.CustomControls.ButtonStyles.Red Then
                If Me.IsMouseOver Then
                    borderColor = Styles.ButtonHighlitedColorRed
                Else
                    borderColor = Styles.ButtonBackgroundColorRed
                End If

            Else
                borderColor = Styles.ButtonBorderColorDefault
            End If

            Return borderColor
        End Get
    End Property

    ''' <summary>
    ''' The text color ignores hover and Image and depends only on Selected, Enabled and Style, in
    ''' that order.
    ''' </summary>
    Private ReadOnly Property InternalFontColor() As Color
        Get
            Dim fontColor As Color

            If Me.Selected Then
                fontColor = Styles.ButtonFontColorSelected
            ElseIf Not Me.Enabled Then
                fontColor = Styles.ButtonFontColorDisabled
            ElseIf Me.Style = weltaTro.CustomControls.ButtonStyles.Red Then
                fontColor = Styles.ButtonFontColorRed
            Else
                fontColor = Styles.ButtonFontColorDefault
            End If

            Return fontColor
        End Get
    End Property
#End Region
    
#Region "Protected Override Methods"

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The base paint runs first, and everything below is drawn over it.
        MyBase.OnPaint(e)

        Dim displayRect As Rectangle = Me.DisplayRectangle

        'get the background color
        Dim backBrush As SolidBrush = New SolidBrush(Me.InternalBackColor)

        e.Graphics.FillRectangle(backBrush, displayRect)
        If backBrush IsNot Nothing Then
            backBrush.Dispose()
        End If
        backBrush = Nothing

        'draw the border unless it is transparent
        If Me.InternalBorderColor <> Color.Transparent Then
            'set the border color
            Dim borderBrush As SolidBrush = New SolidBrush(Me.InternalBorderColor)
            ' Built inside the Transparent check, so no pen or brush is created when the border is
            ' skipped.
            Dim borderPen As Pen = New Pen(borderBrush, 1)

            ' DrawRectangle with a one-pixel pen covers x through x+width, so the size is reduced
            ' by one. A 100x30 control gets an outline from (0,0) to (99,29), its last visible
            ' pixels.
            Dim borderRect As Rectangle = New Rectangle(0, 0, displayRect.Width - 1, displayRect.Height - 1)

            e.Graphics.DrawRectangle(borderPen, borderRect)

            'dispose of the brush
            If borderBrush IsNot Nothing Then
                borderBrush.Dispose()
            End If
            borderBrush = Nothing

            'dispose the borderpen (Disposable object)
            If borderPen IsNot Nothing Then
                borderPen.Dispose()
            End If
            borderPen = Nothing
        End If

        'determine the size and location of the image
        If Me.IsMouseOver AndAlso Me.HighlitedImage IsNot Nothing Then
            ' This branch runs only when hovering with a HighlitedImage. Otherwise Image, if any,
            ' is drawn below. Centering example: a 100-wide control and a 32-wide image give x =
            ' 34. An image wider than the control gets a negative x and is clipped equally on both
            ' sides.
            If Me.HighlitedImage IsNot Nothing Then
                'the size of the picture
                Dim imageSize As Size = Me.HighlitedImage.Size

                'the top left point of the imange in the button
                Dim imageRectangle As Rectangle = New Rectangle( _
                      CInt((displayRect.Width - imageSize.Width) / 2), _
                      CInt((displayRect.Height - imageSize.Height) / 2), _
                      imageSize.Width, imageSize.Height)

                ' The disabled path passes only X and Y, so ControlPaint draws the grayed image at
                ' its own size.
                If Me.Enabled Then
                    e.Graphics.DrawImage(Me.HighlitedImage, imageRectangle)
                Else
                    'draw disabled image
                    ControlPaint.DrawImageDisabled(e.Graphics, Me.HighlitedImage, imageRectangle.X, imageRectangle.Y, Color.Transparent)
                End If
            End If
        ElseIf Me.Image IsNot Nothing Then

            'the size of the picture
            Dim imageSize As Size = Me.Image.Size

            'the top left point of the imange in the button
            Dim imageRectangle As Rectangle = New Rectangle( _
                  CInt((displayRect.Width - imageSize.Width) / 2), _
                  CInt((displayRect.Height - imageSize.Height) / 2), _
                  imageSize.Width, imageSize.Height)

            ' Same centering and enabled/disabled handling as the highlighted image, applied to
            ' the normal image.
            If Me.Enabled Then
                e.Graphics.DrawImage(Me.Image, imageRectangle)
            Else
                'draw disabled image
                ControlPaint.DrawImageDisabled(e.Graphics, Me.Image, imageRectangle.X, imageRectangle.Y, Color.Transparent)
            End If

        End If

        'draw the text 
        If Not String.IsNullOrEmpty(Me.Text) Then
            'Center the text
            Dim textFormat As StringFormat = New StringFormat()
            textFormat.Alignment = StringAlignment.Center
            textFormat.LineAlignment = StringAlignment.Center
            ' Long text is cut at a word boundary when it does not fit the rectangle.
            textFormat.Trimming = StringTrimming.Word

            Dim textFont As Font = Me.Font
            Dim txtbrush As SolidBrush = New SolidBrush(Me.InternalFontColor)
            ' The text uses the full control area and is centered both ways, so it is drawn over
            ' any centered image.
            Dim textRect As Rectangle = New Rectangle(0, 0, displayRect.Width, displayRect.Height)

            e.Graphics.DrawString(Me.Text, textFont, txtbrush, textRect, textFormat)

            If txtbrush IsNot Nothing Then
                txtbrush.Dispose()
            End If
            txtbrush = Nothing

            If textFormat IsNot Nothing Then
                textFormat.Dispose()
            End If
            textFormat = Nothing
        End If

        ' Inset by 2 pixels on each side, so the dotted focus outline sits inside the one-pixel
        ' border.
        If Me.Focused Then
            ControlPaint.DrawFocusRectangle(e.Graphics, New Rectangle( _
                displayRect.X + 2, _
                displayRect.Y + 2, _
                displayRect.Width - 4, _
                displayRect.Height - 4))
        End If
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        ' Going through the property rather than the field makes the hover change trigger a
        ' repaint.
        Me.IsMouseOver = True
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        Me.IsMouseOver = False
    End Sub
#End Region

End Class
End Namespace
