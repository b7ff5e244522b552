Imports System.Drawing
Imports Interop.Geometry

Namespace Interop.Windowing
''' <summary>
''' Snapshot of one monitor, read once in the constructor; the setters are private, so the values
''' never change afterward.
''' </summary>
Class WindowInfo

    Private m_Bounds As Rectangle
    Private m_WorkArea As Rectangle
    Private m_Handle As IntPtr
    Private m_IsPrimary As Boolean
    Private m_DeviceName As String

    Public Function GetBounds() As Rectangle
        Return m_Bounds
    End Function

    Private Sub SetBounds(value As Rectangle)
        m_Bounds = value
    End Sub

    Public Function GetWorkArea() As Rectangle
        Return m_WorkArea
    End Function

    Private Sub SetWorkArea(value As Rectangle)
        m_WorkArea = value
    End Sub

    Public Function GetHandle() As IntPtr
        Return m_Handle
    End Function

    Private Sub SetHandle(value As IntPtr)
        m_Handle = value
    End Sub

    Public Function GetIsPrimary() As Boolean
        Return m_IsPrimary
    End Function

    Private Sub SetIsPrimary(value As Boolean)
        m_IsPrimary = value
    End Sub

    Public Function GetDeviceName() As String
        Return m_DeviceName
    End Function

    Private Sub SetDeviceName(value As String)
        m_DeviceName = value
    End Sub

    Public Sub New(hMonitor As IntPtr)

        SetHandle(hMonitor)

        Dim monitorInfo As New NativeMethods.NativeMethods.NativeWindowState
        monitorInfo.SetSize()
        NativeMethods.NativeMethods.GetMonitorInfo(hMonitor, monitorInfo)

        SetBounds(NativeConverter.ToRectangle(monitorInfo.monitorBounds))
        SetWorkArea(NativeConverter.ToRectangle(monitorInfo.workArea))
        ' Only the lowest bit of the flag field marks the primary monitor; all other bits are ignored.
        SetIsPrimary((monitorInfo.flags And 1UL) > 0UL)

        ' Keeps only the device name after the last path separator, e.g. "\\.\DISPLAY1" becomes
        ' "DISPLAY1".
        SetDeviceName(IO.Path.GetFileName(monitorInfo.deviceName))
    End Sub

    Public Shared Function FindByHandle(hWnd As IntPtr) As WindowInfo

        Dim monitorHandle As IntPtr = NativeMethods.NativeMethods.MonitorFromWindow(hWnd, 2UI)
        ' A zero handle means no monitor was found; callers get Nothing and must check for it.
        If (monitorHandle <> Nothing) Then
            Return New WindowInfo(monitorHandle)
        End If

        Return Nothing

    End Function

    Public Shared Function CreateFromBounds(rect As Rectangle) As WindowInfo

        Dim rct As NativeMethods.NativeMethods.NativeBounds = NativeConverter.FromRectangle(rect)
        Dim monitorHandle As IntPtr = NativeMethods.NativeMethods.MonitorFromRect(rct, 2UI)

        ' Same rule as FindByHandle: no monitor found, no object returned.
        If (monitorHandle <> Nothing) Then
            Return New WindowInfo(monitorHandle)
        End If

        Return Nothing

    End Function

End Class
End Namespace
