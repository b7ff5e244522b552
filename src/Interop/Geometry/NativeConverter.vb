' Converts between native bounds, stored as four edges, and System.Drawing rectangles, stored as
' an origin plus a size, by taking the right-minus-left and bottom-minus-top differences. It also
' wraps a native message as a Windows Forms Message.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Interop.Geometry
Module NativeConverter

    Friend Function ToRectangle(bounds As NativeMethods.NativeMethods.NativeBounds) As Rectangle
        ' Width and height come from the edge differences, e.g. left 10 and right 110 give width
        ' 100.
        Return New Rectangle(bounds.left, bounds.top, bounds.right - bounds.left, bounds.bottom - bounds.top)
    End Function

    Friend Function GetWidth(ByVal bounds As NativeMethods.NativeMethods.NativeBounds) As Integer
        Return bounds.right - bounds.left
    End Function

    Friend Function GetHeight(ByVal bounds As NativeMethods.NativeMethods.NativeBounds) As Integer
        Return bounds.bottom - bounds.top
    End Function

    Friend Function FromRectangle(rect As Rectangle) As NativeMethods.NativeMethods.NativeBounds

        Dim bounds As New NativeMethods.NativeMethods.NativeBounds

        With bounds
            .left = rect.Left
            .top = rect.Top
            ' Right and Bottom are exclusive edges (X plus Width), matching what ToRectangle
            ' subtracts, so a round trip keeps the size.
            .right = rect.Right
            .bottom = rect.Bottom
        End With
        Return bounds

    End Function
    Friend Function ToMessage(m As NativeMethods.NativeMethods.NativeMessage) As Message

        Return Message.Create(m.hwnd, CInt(m.message), m.wParam, m.lParam)

    End Function

End Module
End Namespace
