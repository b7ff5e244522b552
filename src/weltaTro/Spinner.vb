' A NumericUpDown that draws its own face and formats its own text: OnPaint fills the control with
' the parent's back colour, draws a one-pixel border whose colour follows the enabled and focused
' state, then draws the current Text. UpdateEditText sets that Text either as the value followed
' by MeasureUnit or, with no unit, zero-padded to the length of the text shown before. Focus
' changes repaint at once so the border colour follows focus.
Imports System.ComponentModel

Namespace weltaTro
    Partial Public Class Spinner
        Inherits NumericUpDown

        Public Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub


        ''' <summary>
        ''' Suffix put straight after the value with no separator, so a unit " mm" and value 12.5
        ''' show "12.5 mm"; blank or whitespace turns on zero padding instead.
        ''' </summary>
        Private _Unit As String = ""
        <Browsable(True)>
        Public Property MeasureUnit() As String
            Get
                Return Me._Unit
            End Get
            Set(ByVal value As String)
                Me._Unit = value
            End Set
        End Property

        ''' <summary>
        ''' Kept in step by UpdateEditText whenever no unit is set, so a value set here is replaced
        ''' on the next non-zero update.
        ''' </summary>
        Private _ValLen As Integer = 0
        <Browsable(True)>
        Public Property ValueLength() As Integer
            Get
                Return Me._ValLen
            End Get
            Set(ByVal value As Integer)
                Me._ValLen = value
            End Set
        End Property


        Private ReadOnly Property ParentBackColor() As Color
            Get
                Return Me.Parent.BackColor
            End Get
        End Property

        Private ReadOnly Property ButtonFontColor() As Color
            Get
                Return Styles.ButtonFontColorDefault
            End Get
        End Property

        ''' <summary>
        ''' Disabled is checked first, so a disabled control that still has focus gets the disabled
        ''' colour.
        ''' </summary>
        Private ReadOnly Property BorderColor() As Color
            Get
                If Not Enabled Then
                    Return Styles.ButtonBorderColorDisabled
                ElseIf Focused Then
                    Return Styles.ButtonHighlitedColorDefault
                Else
                    Return Styles.ButtonBorderColorDefault
                End If
            End Get
        End Property


        ''' <summary>
        ''' Refresh repaints immediately so BorderColor switches to the highlight colour as focus
        ''' arrives, and back when it leaves.
        ''' </summary>
        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Me.Refresh()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Me.Refresh()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim DispRect As Rectangle = Nothing
            Dim BackBrush As SolidBrush = Nothing
            Dim BorderPen As Pen = Nothing
            Dim TextBrush As SolidBrush = Nothing
            Dim BorderRect As Rectangle = Nothing
            Dim stf As StringFormat = Nothing
            Dim fnt As Font = Nothing
            Dim TextRect As RectangleF = Nothing

            DispRect = Me.DisplayRectangle
            ' Filling with the parent's colour makes the control blend into its container rather
            ' than show its own BackColor.
            BackBrush = New SolidBrush(ParentBackColor)
            e.Graphics.FillRectangle(BackBrush, DispRect)
            If Not BackBrush Is Nothing Then
                BackBrush.Dispose()
            End If
            BackBrush = Nothing

            If BorderColor <> Color.Transparent Then
                BorderPen = New Pen(BorderColor, 1.0F)
                ' Width and height are one less because DrawRectangle covers one extra pixel right
                ' and down, which would fall outside the control.
                BorderRect = New Rectangle(0, 0, DispRect.Width - 1, DispRect.Height - 1)
                e.Graphics.DrawRectangle(BorderPen, BorderRect)
                If Not BorderPen Is Nothing Then
                    BorderPen.Dispose()
                End If
                BorderPen = Nothing
            End If

            If String.IsNullOrEmpty(Me.Text) Then
                Exit Sub
            End If

            stf = New StringFormat()
            stf.Alignment = StringAlignment.Near
            stf.LineAlignment = StringAlignment.Center
            stf.FormatFlags = StringFormatFlags.NoWrap
            stf.Trimming = StringTrimming.None
            ' The control's own font is borrowed, so it is not disposed with the brush and format
            ' below.
            fnt = Me.Font
            TextBrush = New SolidBrush(ButtonFontColor)
            ' Text starts after the left padding and is centred vertically; NoWrap keeps long text
            ' on one line.
            TextRect = New Rectangle(Me.Padding.Left, 0, DispRect.Width - Me.Padding.Left, DispRect.Height)
            e.Graphics.DrawString(Me.Text, fnt, TextBrush, TextRect, stf)
            If Not TextBrush Is Nothing Then
                TextBrush.Dispose()
            End If
            TextBrush = Nothing
            If Not stf Is Nothing Then
                stf.Dispose()
            End If
            stf = Nothing
        End Sub


        Protected Overrides Sub UpdateEditText()
            Dim Vtxt As String
            Dim VCalcLen As Integer
            Dim IntCnt As Integer
            ' A zero value uses the base formatting, so neither the unit nor the padding is
            ' applied to it.
            If Me.Value = 0 Then
                MyBase.UpdateEditText()
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(Me._Unit) Then
                ' Without a unit, ValueLength is replaced on every update by the length of the
                ' text shown before this update, and a spinner with a whole step keeps that many
                ' digits ("007" stays 007); one with a fractional step shows its value as it is.
                Me._ValLen = Me.Text.Length
                Vtxt = ""
                VCalcLen = Me._ValLen
                If Me.Increment Mod 1 <> 0 Then VCalcLen = 0
                For IntCnt = 1 To VCalcLen
                    Vtxt = Vtxt & "0"
                Next
                Me.Text = Me.Value.ToString(Vtxt)
            Else
                Me.Text = Me.Value.ToString() & Me._Unit
            End If
        End Sub

        ''' <summary>
        ''' Only passes through to the base Value, so assigning it still runs UpdateEditText.
        ''' </summary>
        Public Shadows Property Value() As Decimal
            Get
                Return MyBase.Value
            End Get
            Set(ByVal value As Decimal)
                MyBase.Value = value
            End Set
        End Property


    End Class
End Namespace
