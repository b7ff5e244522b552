' Provides a non-focusable control that paints a two-pixel line along its top edge when wider than
' tall, otherwise along its left edge, shaded by a left-to-right gradient between two colour
' properties. Setting either colour invalidates the control so OnPaint redraws it, and an empty
' colour falls back to the shared light grey default.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace weltaTro
Partial Public Class LineControl
    Inherits UserControl

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Class GradientLine
        Inherits UserControl

        ''' <summary>
        ''' Shared fallback colour, used when either colour property is set to Color.Empty and as
        ''' the initial second colour.
        ''' </summary>
        Shared DEFAULTLINECOLOR As System.Drawing.Color = System.Drawing.Color.FromArgb(221, 221, 221)
        Private mColor As System.Drawing.Color
        Private mColorSecond As System.Drawing.Color

        <Description("Line color"), Category("Custom")> _
        Public Property LineColor() As System.Drawing.Color
            Get
                LineColor = mColor
            End Get
            Set(ByVal avalue As System.Drawing.Color)
                ' Color.Empty is treated as a request for the default, so a set never stores an
                ' empty colour.
                If avalue <> System.Drawing.Color.Empty Then
                    mColor = avalue
                Else
                    mColor = LineControl.GradientLine.DEFAULTLINECOLOR
                End If
                Me.Invalidate()
            End Set
        End Property

        <Description("Line color 2"), Category("Custom")> _
        Public Property LineColor2() As System.Drawing.Color
            Get
                LineColor2 = mColorSecond
            End Get
            Set(ByVal avalue As System.Drawing.Color)
                If avalue <> System.Drawing.Color.Empty Then
                    mColorSecond = avalue
                Else
                    mColorSecond = LineControl.GradientLine.DEFAULTLINECOLOR
                End If
                Me.Invalidate()
            End Set

        End Property


        Public Sub New()
            MyBase.New()

            Me.SetStyle(ControlStyles.Selectable, False)
            Me.TabStop = False
            ' The first colour starts empty, unlike the second, until LineColor is assigned.
            mColor = Color.Empty
            mColorSecond = LineControl.GradientLine.DEFAULTLINECOLOR
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            Dim pen As System.Drawing.Pen = Nothing
            Dim gradientBrush As System.Drawing.Brush = Nothing
            ' LineColor2 starts as the default and its setter never stores Color.Empty, so the
            ' gradient branch is always taken.
            If LineColor2 <> Color.Empty Then
                gradientBrush = New LinearGradientBrush(New Point(0, 0), New Point(Me.Width, 0), LineColor, LineColor2)
                pen = New System.Drawing.Pen(gradientBrush, 2)
            Else
                pen = New Drawing.Pen(LineColor, 2)
            End If
            ' A 200 by 2 control draws horizontally and a 2 by 200 one vertically; the vertical
            ' line sits at x = 0, so it takes the gradient's start colour.
            If Me.Width > Me.Height Then
                'horizontal line
                e.Graphics.DrawLine(pen, New System.Drawing.Point(0, 0), New System.Drawing.Point(Me.Width, 0))
            Else
                'vertical line
                e.Graphics.DrawLine(pen, New System.Drawing.Point(0, 0), New System.Drawing.Point(0, Me.Height))
            End If
            ' The pen and brush are created on every paint, so both are released here.
            If (pen IsNot Nothing) Then pen.Dispose()
            If (gradientBrush IsNot Nothing) Then gradientBrush.Dispose()
        End Sub
    End Class
End Class
End Namespace
