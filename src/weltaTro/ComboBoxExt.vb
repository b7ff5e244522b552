' Draws a combo box by hand and keeps its string items as a capped, most-recent-first history.
' OnPaint fills the display rectangle with the parent's back color, draws a one-pixel border, then
' draws the text. The border color comes from Styles and depends on Enabled. AddUnique puts each
' new string at index 0, skips duplicates, and drops the last entry once CountStoredItems is
' reached.
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Collections.Generic

Namespace weltaTro
	Public Class ComboBoxExt
        Inherits ComboBox

        ''' <summary>
        ''' Default capacity of five items, read by AddUnique through CountStoredItems.
        ''' </summary>
        Dim _countStoredItems As Integer = 5

        Private ReadOnly Property BackgroundColor() As Color
            Get
                Return Me.Parent.BackColor
            End Get
        End Property

        Private ReadOnly Property BorderColor() As Color
            Get
                If Me.Enabled Then
                    Return Styles.ButtonBorderColorDefault
                Else
                    Return Styles.ButtonBorderColorDisabled
                End If
            End Get
        End Property

        Private ReadOnly Property FontColor() As Color
            Get
                Return Styles.ButtonFontColorDefault
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim rect As Rectangle = Me.DisplayRectangle

            ' Background
            Dim backBrush As New SolidBrush(Me.BackgroundColor)
            e.Graphics.FillRectangle(backBrush, rect)
            If Not backBrush Is Nothing Then
                backBrush.Dispose()
            End If
            backBrush = Nothing

            ' Border
            If Me.BorderColor <> Color.Transparent Then
                Dim borderBrush As New SolidBrush(Me.BorderColor)
                Dim borderPen As New Pen(borderBrush, 1.0F)
                ' DrawRectangle with a one-pixel pen covers Width+1 pixels, so subtracting one
                ' keeps the border inside: a 100x20 area is outlined from 0,0 to 99,19.
                Dim borderRect As New Rectangle(0, 0, rect.Width - 1, rect.Height - 1)
                e.Graphics.DrawRectangle(borderPen, borderRect)
                If Not borderBrush Is Nothing Then
                    borderBrush.Dispose()
                End If
                borderBrush = Nothing
                If Not borderPen Is Nothing Then
                    borderPen.Dispose()
                End If
                borderPen = Nothing
            End If

            ' Text
            If String.IsNullOrEmpty(Me.Text) Then
                Return
            End If

            Dim textFormat As New StringFormat()
            textFormat.Alignment = StringAlignment.Near
            textFormat.LineAlignment = StringAlignment.Center
            textFormat.FormatFlags = StringFormatFlags.NoWrap
            textFormat.Trimming = StringTrimming.None

            Dim textFont As Font = Me.Font
            Dim textBrush As New SolidBrush(Me.FontColor)
            ' The text area starts at the left padding and shrinks by the same amount, e.g.
            ' padding 4 on a 100-wide control gives x=4, width 96.
            Dim textRect As New Rectangle(Me.Padding.Left, 0, rect.Width - Me.Padding.Left, rect.Height)
            e.Graphics.DrawString(Me.Text, textFont, textBrush, textRect, textFormat)

            If Not textBrush Is Nothing Then
                textBrush.Dispose()
            End If
            textBrush = Nothing
            If Not textFormat Is Nothing Then
                textFormat.Dispose()
            End If
            textFormat = Nothing
        End Sub

#Region " Public Methods & Properties "

        <EditorBrowsable(EditorBrowsableState.Always)> _
       Public Property CountStoredItems() As Integer
            Get
                Return Me._countStoredItems
            End Get
            Set(ByVal value As Integer)
                Me._countStoredItems = value
            End Set
        End Property

        ''' <summary>
        ''' Returns False and leaves the list unchanged for a duplicate, and True after inserting.
        ''' Items.Contains compares by string equality, so "abc" and "ABC" are both kept.
        ''' </summary>
        Public Function AddUnique(ByVal item As String) As Boolean

            If (Me.Items.Contains(item)) Then
                ' item is already part of the list
                Return False
            ElseIf (Me.Items.Count >= Me.CountStoredItems) Then
                ' We've already hit the capacity allowed, so remove the last item from the list
                Me.Items.RemoveAt(Me.Items.Count - 1)
            End If

            ' Add the new item to the start of the list
            Me.Items.Insert(0, item)

            Return True
        End Function
#End Region
    End Class
End Namespace
