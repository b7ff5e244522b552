' A WinForms button that paints itself completely: a background fill, an optional one-pixel
' border, a centred image, centred text and a focus rectangle. Three private properties pick the
' background, border and text colours from the Styles values. They decide by checking Selected,
' Enabled, Highlited, Image, Bordered and Style in a fixed order. Each public setter calls
' Invalidate, so any change shows on the next paint. The mouse enter and leave handlers switch
' Highlited, which swaps in HighlitedImage and the hover colours.
#Region "Imports"

Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

#End Region

Namespace weltaTro.CustomControls

#Region "CustomButton"

    Public Class CustomButton
        Inherits Button

#Region "Enums"

#End Region

#Region "Constants"

#End Region

#Region "Statics"

#End Region

#Region "Fields"

        ''' <summary>
        ''' Only ButtonStyles.Red is tested in the colour properties, so every other value paints
        ''' the same way as Default.
        ''' </summary>
        Private m_Style As ButtonStyles

        ''' <summary>
        ''' Defaults to True; when on, images are drawn at the size DPIUtils.GetSizeFromDpiInt
        ''' returns for each dimension instead of their own Size.
        ''' </summary>
        Private m_ResizeForDPI As Boolean

        ''' <summary>
        ''' Only matters when Image is set: without an image, BorderColor never returns Transparent,
        ''' so the border is always drawn.
        ''' </summary>
        Private m_Bordered As Boolean

        Private m_Image As Image

        ''' <summary>
        ''' Used instead of Image only while the pointer is over the button; when this is Nothing,
        ''' Image is drawn even during hover.
        ''' </summary>
        Private m_HighlitedImage As Image

        ''' <summary>
        ''' Checked before Enabled in the background and font colours, so a selected button keeps
        ''' its selected text colour even when disabled.
        ''' </summary>
        Private m_Selected As Boolean

        Private m_Highlited As Boolean

#End Region

#Region "Properties"


        <Category("Custom"), Description("Style")>
        Public Property Style As ButtonStyles
            Get
                Return m_Style
            End Get
            Set(value As ButtonStyles)
                m_Style = value
                ' Public setters repaint even if the value is unchanged; only Highlited skips
                ' redundant repaints.
                Me.Invalidate()
            End Set
        End Property

        <Category("Custom"), Description("Resize for DPI")>
        Public Property ResizeForDPI As Boolean
            Get
                Return m_ResizeForDPI
            End Get
            Set(value As Boolean)
                m_ResizeForDPI = value
                Me.Invalidate()
            End Set
        End Property

        <Category("Custom"), Description("Bordered")>
        Public Property Bordered As Boolean
            Get
                Return m_Bordered
            End Get
            Set(value As Boolean)
                m_Bordered = value
                Me.Invalidate()
            End Set
        End Property

        <Category("Custom"), Description("Image")>
        Public Property Image As Image
            Get
                Return m_Image
            End Get
            Set(value As Image)
                m_Image = value
                Me.Invalidate()
            End Set
        End Property

        <Category("Custom"), Description("Highlited Image")>
        Public Property HighlitedImage As Image
            Get
                Return m_HighlitedImage
            End Get
            Set(value As Image)
                m_HighlitedImage = value
                Me.Invalidate()
            End Set
        End Property

        <Category("Custom"), Description("Selected")>
        Public Property Selected As Boolean
            Get
                Return m_Selected
            End Get
            Set(value As Boolean)
                m_Selected = value
                Me.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Private and set only from OnMouseEnter and OnMouseLeave.
        ''' </summary>
        Private Property Highlited As Boolean
            Get
                Return m_Highlited
            End Get
            Set(value As Boolean)
                ' Mouse events can repeat the same state, so an unchanged value returns early and
                ' causes no extra repaint.
                If m_Highlited = value Then Return

                m_Highlited = value
                Me.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Branch order sets precedence: Selected, then disabled, then hover, then image, then Red
        ''' style. A selected but disabled button returns ButtonBorderColorDisabled as its fill.
        ''' Several branches read Parent.BackColor, so the button must have a parent when it paints.
        ''' </summary>
        Private ReadOnly Property BackgroundColor As Color
            Get
                If Selected Then
                    If Enabled Then
                        Return Styles.ButtonBackgroundColorSelected
                    Else
                        Return Styles.ButtonBorderColorDisabled
                    End If
                ElseIf Not Enabled Then
                    Return Me.Parent.BackColor
                ElseIf Highlited Then
                    ' A button with an image gets the image hover colour whatever its Style.
                    If Not Image Is Nothing Then
                        Return Styles.ButtonHighlitedColorImage
                    ElseIf Style = ButtonStyles.Red Then
                        Return Styles.ButtonHighlitedColorRed
                    Else
                        Return Styles.ButtonHighlitedColorDefault
                    End If
                ElseIf Not Image Is Nothing Then
                    ' A button with an image and no hover takes the parent's colour, so the image
                    ' sits on the surrounding background.
                    Return Me.Parent.BackColor
                ElseIf Style = ButtonStyles.Red Then
                    Return Styles.ButtonBackgroundColorRed
                Else
                    Return Me.Parent.BackColor
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returning Color.Transparent is the signal OnPaint uses to skip the border entirely. Only
        ''' the Red style changes its border colour on hover; other styles keep
        ''' ButtonBorderColorDefault.
        ''' </summary>
        Private ReadOnly Property BorderColor As Color
            Get
                If Not Image Is Nothing AndAlso Not Bordered Then
                    Return Color.Transparent
                ElseIf Not Enabled Then
                    Return Styles.ButtonBorderColorDisabled
                ElseIf Selected Then
                    Return Styles.ButtonBackgroundColorSelected
                ElseIf Style <> ButtonStyles.Red Then
                    Return Styles.ButtonBorderColorDefault
                ElseIf Highlited Then
                    Return Styles.ButtonHighlitedColorRed
                Else
                    Return Styles.ButtonBackgroundColorRed
                End If
            End Get
        End Property

        ''' <summary>
        ''' Text colour depends only on Selected, Enabled and Style, not on hover or image.
        ''' </summary>
        Private ReadOnly Property FontColor As Color
            Get
                If Selected Then
                    Return Styles.ButtonFontColorSelected
                ElseIf Not Enabled Then
                    Return Styles.ButtonFontColorDisabled
                ElseIf Style = ButtonStyles.Red Then
                    Return Styles.ButtonFontColorRed
                Else
                    Return Styles.ButtonFontColorDefault
                End If
            End Get
        End Property

#End Region

#Region "Event Properties"

#End Region

#Region "Indexers"

#End Region

#Region "Constructors"

        Public Sub New()
            MyBase.New()
            m_Style = ButtonStyles.[Default]
            m_ResizeForDPI = True
            m_Bordered = False
            m_Image = Nothing
            m_HighlitedImage = Nothing
            m_Selected = False
            m_Highlited = False
            ' UserPaint makes OnPaint responsible for the button's look, and double buffering with
            ' AllPaintingInWmPaint reduces flicker during the frequent hover repaints.
            Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.OptimizedDoubleBuffer, True)
            ' Everything is centred on the current size, so a resize must repaint the whole
            ' control.
            Me.ResizeRedraw = True
        End Sub

#End Region

#Region "Destructors"

#End Region

#Region "Event Handlers"

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ' The base paint runs first, so the fill below is drawn over whatever it drew inside
            ' the display rectangle.
            MyBase.OnPaint(e)

#Region "DrawComponent"

            ' display rectangle
            Dim dr As Rectangle = Me.DisplayRectangle

            ' draw background
            Dim brushBackground As New SolidBrush(BackgroundColor)
            e.Graphics.FillRectangle(brushBackground, dr)
            If Not brushBackground Is Nothing Then brushBackground.Dispose()
            brushBackground = Nothing

            ' draw border
            If BorderColor <> Color.Transparent Then
                Dim brushBorder As New SolidBrush(BorderColor)
                Dim penBorder As New Pen(brushBorder, 1.0F)
                ' A one-pixel pen draws Width+1 by Height+1 pixels, so one is subtracted to keep
                ' the border inside. For a 75x23 button the rectangle is 0,0,74,22, covering
                ' pixels 0 to 74 and 0 to 22.
                Dim rect As New Rectangle(0, 0, dr.Width - 1, dr.Height - 1)
                e.Graphics.DrawRectangle(penBorder, rect)
                If Not brushBorder Is Nothing Then brushBorder.Dispose()
                brushBorder = Nothing
                If Not penBorder Is Nothing Then penBorder.Dispose()
                penBorder = Nothing
            End If

            ' draw image
            If Highlited AndAlso Not Me.HighlitedImage Is Nothing Then
                If Not Me.HighlitedImage Is Nothing Then
                    ' set image
                    Dim size As Size = Me.HighlitedImage.Size
                    If ResizeForDPI Then
                        size = New Size(DPIUtils.GetSizeFromDpiInt(Me.HighlitedImage.Width), DPIUtils.GetSizeFromDpiInt(Me.HighlitedImage.Height))
                    End If
                    ' Centres the image. With a 100x30 area and a 16x16 image, the origin is
                    ' (42,7). Convert.ToInt32 rounds .5 to even, so 41.5 becomes 42. An image
                    ' larger than the button gets a negative offset and is clipped equally on both
                    ' sides.
                    Dim rectHighligtedImage As New Rectangle(Convert.ToInt32((dr.Width - size.Width) / 2), Convert.ToInt32((dr.Height - size.Height) / 2), size.Width, size.Height)

                    If Me.Enabled Then
                        e.Graphics.DrawImage(Me.HighlitedImage, rectHighligtedImage)
                    Else
                        ' DrawImageDisabled takes only a position, so the disabled image is drawn
                        ' at its own size from the top-left computed for the scaled size.
                        ControlPaint.DrawImageDisabled(e.Graphics, Me.HighlitedImage, rectHighligtedImage.X, rectHighligtedImage.Y, Color.Transparent)
                    End If
                End If
            ElseIf Not Me.Image Is Nothing Then
                ' set image
                Dim size As Size = Me.Image.Size
                If ResizeForDPI Then
                    size = New Size(DPIUtils.GetSizeFromDpiInt(Me.Image.Width), DPIUtils.GetSizeFromDpiInt(Me.Image.Height))
                End If
                Dim rectImage As New Rectangle(Convert.ToInt32((dr.Width - size.Width) / 2), Convert.ToInt32((dr.Height - size.Height) / 2), size.Width, size.Height)

                If Me.Enabled Then
                    e.Graphics.DrawImage(Me.Image, rectImage)
                Else
                    ControlPaint.DrawImageDisabled(e.Graphics, Me.Image, rectImage.X, rectImage.Y, Color.Transparent)
                End If
            End If

            ' draw font
            If Not String.IsNullOrEmpty(Me.Text) Then
                ' Text is centred both ways over the full area and drawn after the image, so it
                ' overlaps any image; StringTrimming.Word trims at a word boundary when the text
                ' does not fit.
                Dim stringFormat As New StringFormat
                stringFormat.Alignment = StringAlignment.Center
                stringFormat.LineAlignment = StringAlignment.Center
                stringFormat.Trimming = StringTrimming.Word

                Dim font As Font = Me.Font
                Dim brushFont As New SolidBrush(FontColor)
                Dim rectText As New Rectangle(0, 0, dr.Width, dr.Height)
                e.Graphics.DrawString(Me.Text, font, brushFont, rectText, stringFormat)
                If Not brushFont Is Nothing Then brushFont.Dispose()
                brushFont = Nothing
                If Not stringFormat Is Nothing Then stringFormat.Dispose()
                stringFormat = Nothing
            End If

            If Me.Focused Then
                ' The focus rectangle is inset by 2 pixels so it sits inside the one-pixel border.
                ControlPaint.DrawFocusRectangle(e.Graphics, New Rectangle(dr.X + 2, dr.Y + 2, dr.Width - 4, dr.Height - 4))
            End If

#End Region

        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            ' Entering sets the hover state, and the Highlited setter triggers the repaint.
            Highlited = True
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            ' Leaving clears the hover state, restoring the normal image and colours.
            Highlited = False
        End Sub

#Region "MainControlHandlers"

#End Region

#Region "DynamicControlsHandlers"

#End Region

#End Region

#Region "Methods"

#End Region

    End Class

#End Region

End Namespace
