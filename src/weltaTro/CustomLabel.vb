' Shows a caption and a text in two child labels as one control, resizing it whenever either text
' changes. Clicks on the control or either label surface as one LabelClick event.
Imports System.ComponentModel

Namespace weltaTro
Public Class CustomLabel

#Region "Public Properties"

    <Category("Custom")> _
    <Description("Caption")> _
    Public Property CaptionText() As String
        Get
            Return mLabelCaption.Text
        End Get
        Set(ByVal value As String)
            mLabelCaption.Text = value

            ' The width is the sum of both labels' widths, read after the new text is set. For
            ' example, widths of 40 and 60 with a text height of 13 give 100 by 13.
            Me.Size = New Point(mLabelText.Width + mLabelCaption.Width, mLabelText.Height)
        End Set
    End Property

    <Category("Custom")> _
     <Description("LabelText")> _
     Public Property LabelText() As String
        Get
            Return mLabelText.Text
        End Get
        Set(ByVal value As String)
            mLabelText.Text = value

            ' This uses the same sizing rule as CaptionText, and the height follows the text label
            ' only.
            Me.Size = New Point(mLabelText.Width + mLabelCaption.Width, mLabelText.Height)
        End Set
    End Property

#End Region

#Region "Click"

    <Browsable(True)> _
    Public Event LabelClick As EventHandler

    Private Sub mLabelCaption_Click( _
    ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.Click, mLabelCaption.Click, mLabelText.Click

        ' The sender is always this control rather than the clicked label, and the incoming event
        ' arguments are dropped.
        RaiseEvent LabelClick(Me, EventArgs.Empty)

    End Sub

#End Region

End Class
End Namespace
