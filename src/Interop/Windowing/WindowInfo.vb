Imports System.Drawing
Imports Interop.Geometry

Namespace Interop.Windowing
''' <summary>
''' Snapshot of one window, read once in the constructor; the setters are private, so the values
''' never change afterward.
''' </summary>
Class WindowInfo

    Private m_WindowBounds As Rectangle
    Private m_ClientBounds As Rectangle
    Private m_Handle As IntPtr
    Private m_IsVisible As Boolean
    Private m_Name As Object

    Public Function GetWindowBounds() As Rectangle
        Return m_WindowBounds
    End Function

    Private Sub SetWindowBounds(value As Rectangle)
        m_WindowBounds = value
    End Sub

    Public Function GetClientBounds() As Rectangle
        Return m_ClientBounds
    End Function

    Private Sub SetClientBounds(value As Rectangle)
        m_ClientBounds = value
    End Sub

    Public Function GetHandle() As IntPtr
        Return m_Handle
    End Function

    Private Sub SetHandle(value As IntPtr)
        m_Handle = value
    End Sub

    Public Function GetIsVisible() As Boolean
        Return m_IsVisible
    End Function

    Private Sub SetIsVisible(value As Boolean)
        m_IsVisible = value
    End Sub

    Public Function GetTitle() As String
        Return DirectCast(m_Name, String)
    End Function

    Private Sub SetTitle(value As String)
        m_Name = value
    End Sub

    Public Sub New(hWnd As IntPtr)

        SetHandle(hWnd)

        Dim FormInfo As New NativeMethods.NativeMethods.NativeWindowState
        FormInfo.H0Sl5Pg4ey()
        NativeMethods.NativeMethods.QIR25p3oL7(hWnd, FormInfo)

        SetWindowBounds(NativeConverter.ToRectangle(FormInfo.XvblOcFj7Z))
        SetClientBounds(NativeConverter.ToRectangle(FormInfo.HS9lT6xdWP))
        ' Only the lowest bit of the flag field decides visibility; all other bits are ignored.
        SetIsVisible((FormInfo.jwklUh3LNw And 1UL) > 0UL)

        ' Keeps only the text after the last path separator, e.g. "C:\Decks\Q1.pptx" becomes
        ' "Q1.pptx".
        SetTitle(IO.Path.GetFileName(FormInfo.oT7lhKfaXL))
    End Sub

    Public Shared Function FindByHandle(hWnd As IntPtr) As WindowInfo

        Dim windowHandle As IntPtr = NativeMethods.NativeMethods.vLJ2BFc8yO(hWnd, 2UI)
        ' A zero handle means no window was found; callers get Nothing and must check for it.
        If (windowHandle <> Nothing) Then
            Return New WindowInfo(windowHandle)
        End If

        Return Nothing

    End Function

    Public Shared Function CreateFromBounds(rect As Rectangle) As WindowInfo

        Dim rct As NativeMethods.NativeMethods.NativeBounds = NativeConverter.FromRectangle(rect)
        Dim hWnd As IntPtr = NativeMethods.NativeMethods.kiP2OHjpRn(rct, 2UI)

        ' Same rule as FindByHandle: no window found, no object returned.
        If (hWnd <> Nothing) Then
            Return New WindowInfo(hWnd)
        End If

        Return Nothing

    End Function

End Class
End Namespace
