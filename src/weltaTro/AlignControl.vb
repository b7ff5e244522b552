' Gives the user five radio buttons for choosing a placement: the four corners or the bottom
' center. UpdateLayout pins the buttons to the control's edges, keeping an 8-pixel margin. It runs
' once at construction and again on every resize. SetAlignState and GetAlignState convert between
' an AlignState value and which button is checked, and UnCheckAll clears every button. Each
' button's CheckedChanged goes to one shared handler, which maps the button's Tag to an AlignState
' and raises AlignStateOn or AlignStateOff depending on whether that button became checked or
' unchecked.
Namespace weltaTro
Public Class AlignControl

    ''' <summary>
    ''' These lists hold the custom events' subscribers, so raising can walk a snapshot and run each
    ''' handler in its own Try block.
    ''' </summary>
    Private alignStateOnHandlers As New List(Of EventHandler(Of AlignEventArgs))
    Private alignStateOffHandlers As New List(Of EventHandler(Of AlignEventArgs))
    ''' <summary>
    ''' Gap in pixels kept between the control's edges and the buttons placed along them.
    ''' </summary>
    Private WhiteBorder As Integer = 8

    Public Sub New()
        InitializeComponent()
        Me.BorderStyle = BorderStyle.FixedSingle
        ' The following sentence should be added after calling InitializeComponent()

        UpdateLayout()

    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Custom Event AlignStateOn As EventHandler(Of AlignEventArgs)
        AddHandler(value As EventHandler(Of AlignEventArgs))
            alignStateOnHandlers.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler(Of AlignEventArgs))
            ' Removing a handler that was never added does nothing; a handler added twice loses
            ' only one registration per removal.
            If alignStateOnHandlers.Contains(value) Then
                alignStateOnHandlers.Remove(value)
            End If
        End RemoveHandler
        RaiseEvent(sender As Object, e As AlignEventArgs)
            ' Walking a copy lets a handler subscribe or unsubscribe during raising without
            ' breaking the loop; an exception in one handler is caught so the later handlers still
            ' run.
            For Each handler As EventHandler(Of AlignEventArgs) In alignStateOnHandlers.ToArray()
                Try
                    handler.Invoke(sender, e)
                Catch ex As Exception
                End Try
            Next
        End RaiseEvent
    End Event

    <System.ComponentModel.Browsable(True)>
    Public Custom Event AlignStateOff As EventHandler(Of AlignEventArgs)
        AddHandler(value As EventHandler(Of AlignEventArgs))
            alignStateOffHandlers.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler(Of AlignEventArgs))
            If alignStateOffHandlers.Contains(value) Then
                alignStateOffHandlers.Remove(value)
            End If
        End RemoveHandler
        RaiseEvent(sender As Object, e As AlignEventArgs)
            ' Raised the same way as AlignStateOn, over a snapshot of its own list.
            For Each handler As EventHandler(Of AlignEventArgs) In alignStateOffHandlers.ToArray()
                Try
                    handler.Invoke(sender, e)
                Catch ex As Exception
                End Try
            Next
        End RaiseEvent
    End Event

    Private Sub AlignControl_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        UpdateLayout()
    End Sub

    Private Sub UpdateLayout()
        Me.rbTopLeft.Location = New Point(WhiteBorder, WhiteBorder)
        ' For a 200-pixel-wide control and a 20-pixel button, x = 200 - 20 - 8 = 172.
        Me.rbTopRight.Location = New Point(Me.Width - Me.rbTopRight.Width - WhiteBorder, WhiteBorder)
        Me.rbButtomLeft.Location = New Point(WhiteBorder, Me.Height - WhiteBorder - Me.rbButtomLeft.Height)
        Me.rbButtomRight.Location = New Point(Me.Width - WhiteBorder - Me.rbButtomRight.Width, Me.Height - WhiteBorder - Me.rbButtomRight.Height)
        ' For width 200 and a 20-pixel button, x = Round(100 - 10) = 90, which centers the button
        ' horizontally.
        Me.rbButtomCenter.Location = New Point(Math.Round(Me.Width / 2 - Me.rbButtomCenter.Width / 2), Me.Height - WhiteBorder - Me.rbButtomCenter.Height)

    End Sub

    Public Sub SetAlignState(state As AlignState)

        ' Each assignment that changes a button's Checked fires CheckedChanged, so setting the
        ' state from code also raises AlignStateOn and AlignStateOff.
        Me.rbTopLeft.Checked = (state = AlignState.TopLeft)
        Me.rbTopRight.Checked = (state = AlignState.TopRight)
        Me.rbButtomLeft.Checked = (state = AlignState.BottomLeft)
        Me.rbButtomCenter.Checked = (state = AlignState.BottomCenter)
        Me.rbButtomRight.Checked = (state = AlignState.BottomRight)

    End Sub

    Public Function GetAlignState() As AlignState

        If Me.rbTopLeft.Checked Then
            Return AlignState.TopLeft
        ElseIf Me.rbTopRight.Checked Then
            Return AlignState.TopRight
        ElseIf Me.rbButtomLeft.Checked Then
            Return AlignState.BottomLeft
        ElseIf Me.rbButtomCenter.Checked Then
            Return AlignState.BottomCenter
        ElseIf Me.rbButtomRight.Checked Then
            Return AlignState.BottomRight
        End If
        ' Reached when no button is checked, for example after UnCheckAll, so callers get
        ' BottomRight by default.
        Return AlignState.BottomRight

    End Function

    ''' <summary>
    ''' Unchecking the previously checked button raises AlignStateOff for it.
    ''' </summary>
    Public Sub UnCheckAll()
        Me.rbTopLeft.Checked = False
        Me.rbTopRight.Checked = False
        Me.rbButtomLeft.Checked = False
        Me.rbButtomCenter.Checked = False
        Me.rbButtomRight.Checked = False
    End Sub

    Private Sub RadioButtonX_CheckedChanged(sender As Object, e As EventArgs) Handles rbButtomLeft.CheckedChanged, rbButtomCenter.CheckedChanged, rbButtomRight.CheckedChanged, rbTopLeft.CheckedChanged, rbTopRight.CheckedChanged
        Dim args As AlignEventArgs = Nothing

        ' Tags 1, 3, 6, 7 and 8 select the state; any other Tag, including an empty one, is
        ' treated as BottomRight.
        Select Case TryCast(sender, RadioButton).Tag
            Case 1
                args = New AlignEventArgs(AlignState.TopLeft)
            Case 3
                args = New AlignEventArgs(AlignState.TopRight)
            Case 6
                args = New AlignEventArgs(AlignState.BottomLeft)
            Case 7
                args = New AlignEventArgs(AlignState.BottomCenter)
            Case 8
                args = New AlignEventArgs(AlignState.BottomRight)
            Case Else
                args = New AlignEventArgs(AlignState.BottomRight)
        End Select

        ' Moving the selection between buttons fires this handler twice: once with Off for the
        ' button that was cleared and once with On for the newly checked one.
        If TryCast(sender, RadioButton).Checked Then
            RaiseEvent AlignStateOn(sender, args)
        Else
            RaiseEvent AlignStateOff(sender, args)
        End If
    End Sub

End Class
End Namespace
