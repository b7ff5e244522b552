Imports System.Drawing
Imports System.Windows.Forms

Namespace Interop.Geometry
Module NativeConverter

    Friend Function ToRectangle(e As NativeMethods.NativeMethods.NativeBounds) As Rectangle
        ' Sizes are edge differences: left 10, right 110 gives width 100; swapped edges give
        ' negative sizes.
        Return New Rectangle(e.left, e.top, e.right - e.left, e.bottom - e.top)
    End Function

    Friend Function GetWidth(ByVal e As NativeMethods.NativeMethods.NativeBounds) As Integer
        Return e.right - e.left
    End Function

    Friend Function GetHeight(ByVal e As NativeMethods.NativeMethods.NativeBounds) As Integer
        Return e.bottom - e.top
    End Function

    ''' <summary>
    ''' Inverse of ToRectangle; stores the right and bottom edges, not width and height.
    ''' </summary>
    Friend Function FromRectangle(e As Rectangle) As NativeMethods.NativeMethods.NativeBounds

        Dim Rx As New NativeMethods.NativeMethods.NativeBounds

        With Rx
            .left = e.Left
            .top = e.Top
            .right = e.Right
            .bottom = e.Bottom
        End With
        Return Rx

    End Function
    Friend Function ToMessage(m As NativeMethods.NativeMethods.NativeMessage) As Message

        ' Message.Create takes the message id as Integer, hence the conversion of the second
        ' field.
        Return Message.Create(m.hwnd, CInt(m.message), m.wParam, m.lParam)

    End Function

End Module
End Namespace
