Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Namespace weltaTro
Public NotInheritable Class DPIUtils
    ''' <summary>
    ''' Zero means the DPI has not been read yet. After the first read the value is kept for the
    ''' life of the process and is never read again.
    ''' </summary>
    Private Shared Instance As Single = 0

    Private Sub New()
    End Sub
    ''' <summary>
    ''' Standard windows DPI is 96 for 100% scaling.
    ''' This will return 120 for 125% scaling, 144 for 150% scaling and 192 for 200% scaling.
    ''' </summary>
    Public Shared ReadOnly Property DPI As Single
        Get
            If Instance = 0 Then
                ' A temporary form supplies a Graphics to read DpiX from. Both are disposed
                ' straight after.
                Dim ctl As New Form()
                Dim g As Graphics = ctl.CreateGraphics()
                Instance = g.DpiX
                If g IsNot Nothing Then g.Dispose()
                g = Nothing
                ctl.Dispose()
            End If

            Return Instance
        End Get
    End Property

    Public Shared Function GetSizeFromDpiInt(baseSize As Integer) As Integer
        ' Scales a size designed for 96 DPI, so 10 at 144 DPI gives 15. Convert.ToInt32 rounds
        ' halves to even, so 10 at 120 DPI (12.5) gives 12.
        Return Convert.ToInt32(baseSize * (DPI / 96.0F))
    End Function

    ''' <summary>
    ''' Manually rescales the location and size of all child controls of the passed control to match the current DPI setting.
    ''' </summary>
    ''' <param name="parentControl">The control whose children are rescaled</param>
    ''' <param name="changeLocationAndSize">Choose whether to change the location and size of the children</param>
    Public Shared Sub RelocateDPIManually(parentControl As Control, changeLocationAndSize As Boolean)
        RelocateDPIManually(parentControl, changeLocationAndSize, True)
    End Sub

    Public Shared Sub RelocateDPIManually(parentControl As Control, changeLocationAndSize As Boolean, changeTreeSize As Boolean)
        RelocateDPIManually(parentControl, changeLocationAndSize, changeTreeSize, True)
    End Sub


    ''' <summary>
    ''' The top control keeps its own location and size, and only its descendants are scaled. Each
    ''' call multiplies the current values, so calling it twice on the same form scales twice.
    ''' </summary>
    Private Shared Sub RelocateDPIManually(ByVal currentControl As Object, ByVal changeLocationAndSize As Boolean, ByVal changeTreeSize As Boolean, ByVal isTopControl As Boolean)
        If currentControl Is Nothing Then Exit Sub

        If Not isTopControl Then
            If changeLocationAndSize Then
                ' Child locations are relative to their parent, so scaling both location and size
                ' keeps the layout proportional.
                DirectCast(currentControl, Control).Location = New Point(DPIUtils.GetSizeFromDpiInt(DirectCast(currentControl, Control).Location.X), DPIUtils.GetSizeFromDpiInt(DirectCast(currentControl, Control).Location.Y))
                DirectCast(currentControl, Control).Size = New Size(DPIUtils.GetSizeFromDpiInt(DirectCast(currentControl, Control).Width), DPIUtils.GetSizeFromDpiInt(DirectCast(currentControl, Control).Height))
            End If
        End If

        'All children of this container are rescaled recursively
        For Each ctrl As Control In DirectCast(currentControl, Control).Controls
            RelocateDPIManually(ctrl, changeLocationAndSize, changeTreeSize, False)
        Next
    End Sub

    'Returns all controls below a control that have no children of their own
    Private Shared Function GetAllControls(e As Object, controlList As List(Of Control)) As List(Of Control)
        For Each ctrl As Control In DirectCast(e, Control).Controls
            If ctrl.Controls.Count > 0 Then
                controlList = GetAllControls(ctrl, controlList)
            Else
                controlList.Add(ctrl)
            End If
        Next
        Return controlList
    End Function

    Private Shared Function GetAllControls(e As Object) As List(Of Control)
        Return GetAllControls(e, New List(Of Control))
    End Function

    ''' <summary>
    ''' Check the current width of the screen that the Handle Resides on
    ''' </summary>
    ''' <returns>Return the screen width or zero if an error occurs</returns>
    Public Shared Function GetScreenWidth(ByVal windowHandle As System.IntPtr) As Integer
        Try
            ' The working area excludes the taskbar. A missing screen or any error gives 0.
            Dim s As Screen = Screen.FromHandle(windowHandle)
            If Not s Is Nothing Then
                Return s.WorkingArea.Width
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function IsShortRibbonTabNames(ByVal windowHandle As System.IntPtr) As Boolean
        'Above 1.5 Zoom on a screen narrower than QHD Res will use short Ribbon tab names
        If DPIUtils.DPI >= 144 AndAlso
            DPIUtils.GetScreenWidth(windowHandle) < 2560 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
End Namespace
