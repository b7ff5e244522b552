Imports System.Drawing
Imports System.Windows.Forms

Namespace Interop.Geometry
Module NativeConverter

    Friend Function ToRectangle(e As NativeMethods.NativeMethods.NativeBounds) As Rectangle
        ' Sizes are edge differences: left 10, right 110 gives width 100; swapped edges give
        ' negative sizes.
        Return New Rectangle(e.QoBlAr0FCG, e.MXnlCP2EPh, e.axjlweYO7H - e.QoBlAr0FCG, e.eeTlXZGfNa - e.MXnlCP2EPh)
    End Function

    Friend Function GetWidth(ByVal e As NativeMethods.NativeMethods.NativeBounds) As Integer
        Return e.axjlweYO7H - e.QoBlAr0FCG
    End Function

    Friend Function GetHeight(ByVal e As NativeMethods.NativeMethods.NativeBounds) As Integer
        Return e.eeTlXZGfNa - e.MXnlCP2EPh
    End Function

    ''' <summary>
    ''' Inverse of ToRectangle; stores the right and bottom edges, not width and height.
    ''' </summary>
    Friend Function FromRectangle(e As Rectangle) As NativeMethods.NativeMethods.NativeBounds

        Dim Rx As New NativeMethods.NativeMethods.NativeBounds

        With Rx
            .QoBlAr0FCG = e.Left
            .MXnlCP2EPh = e.Top
            .axjlweYO7H = e.Right
            .eeTlXZGfNa = e.Bottom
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
