' Repaints the check box as only a system-styled glyph: the base paint is covered with the
' parent's background colour, then a glyph matching the checked and enabled state is drawn at the
' left edge, vertically centred.
Imports System.Windows.Forms.VisualStyles

Namespace weltaTro
Partial Public Class CustomCheckBox
    Inherits CheckBox

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim brush As SolidBrush
        ' Needs a parent control at paint time.
        brush = New SolidBrush(Me.Parent.BackColor)
        ' Hides the base paint's output, including the caption text, within the clipped area.
        e.Graphics.FillRectangle(brush, e.ClipRectangle)
        brush.Dispose()
        brush = Nothing
        Dim checkState As CheckBoxState = CheckBoxState.UncheckedNormal
        If Checked Then
            If Enabled Then
                checkState = CheckBoxState.CheckedNormal
            Else
                checkState = CheckBoxState.CheckedDisabled
            End If
        Else
            If Enabled Then
                checkState = CheckBoxState.UncheckedNormal
            Else
                checkState = CheckBoxState.UncheckedDisabled
            End If
        End If
        Dim glyphSize As Size = CheckBoxRenderer.GetGlyphSize(e.Graphics, checkState)
        ' With Height 20 and a 13-pixel glyph, the offset is 3.5, which CInt rounds to 4.
        CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(0, CInt((Height - glyphSize.Height) / 2)), checkState)
    End Sub
End Class
End Namespace
