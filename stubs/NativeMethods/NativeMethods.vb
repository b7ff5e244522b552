' Stand-in for Windows' user32 calls. user32 does not exist on this machine (Mono on Linux), so
' each call answers from what Mono's Windows Forms knows about this process's windows: window
' long values are kept per handle here, EnableWindow and IsWindowVisible act on this process's
' controls, monitors are the Screen objects, registered messages are numbered per name, there
' are no child windows, and installed hooks are never called back.

Imports System.Runtime.InteropServices
Imports System.Text

Namespace NativeMethods
    Public NotInheritable Class NativeMethods

#Region "Structures"

        ''' <summary>A rectangle by its edges (RECT).</summary>
        <StructLayout(LayoutKind.Sequential)>
        Public Structure NativeBounds
            Public left As Integer
            Public top As Integer
            Public right As Integer
            Public bottom As Integer
        End Structure

        ''' <summary>A queued message (MSG).</summary>
        <StructLayout(LayoutKind.Sequential)>
        Public Structure NativeMessage
            Public hwnd As IntPtr
            Public message As UInteger
            Public wParam As IntPtr
            Public lParam As IntPtr
        End Structure

        ''' <summary>A monitor's bounds, work area, flags and device name (MONITORINFOEX).</summary>
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
        Public Structure NativeWindowState
            Public size As Integer
            Public monitorBounds As NativeBounds
            Public workArea As NativeBounds
            Public flags As UInteger ' the lowest bit marks the primary monitor
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)>
            Public deviceName As String

            ''' <summary>Sets the size field, as the Windows call expects before it fills the rest.</summary>
            Public Sub SetSize()
                size = System.Runtime.InteropServices.Marshal.SizeOf(GetType(NativeWindowState))
            End Sub
        End Structure

        ''' <summary>A sent message as a window procedure hook sees it (CWPSTRUCT).</summary>
        <StructLayout(LayoutKind.Sequential)>
        Public Structure HookData
            Public lParam As IntPtr
            Public wParam As IntPtr
            Public message As Integer
            Public hwnd As IntPtr
        End Structure

        ''' <summary>A window's new position and its flags (WINDOWPOS).</summary>
        <StructLayout(LayoutKind.Sequential)>
        Public Structure StyleFlags
            Public hwnd As IntPtr
            Public hwndInsertAfter As IntPtr
            Public x As Integer
            Public y As Integer
            Public cx As Integer
            Public cy As Integer
            Public flags As Integer
        End Structure

#End Region

#Region "Delegates"

        Public Delegate Function WindowProcDelegate(hWnd As IntPtr, msg As UInteger, wParam As IntPtr, lParam As IntPtr) As IntPtr
        Public Delegate Function WindowProcCallback(hWnd As IntPtr, msg As UInteger, wParam As IntPtr, lParam As IntPtr, ByRef handled As Boolean) As IntPtr
        Public Delegate Function HookProc(code As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr

#End Region

        Private Shared ReadOnly _windowLongs As New Dictionary(Of IntPtr, Dictionary(Of Integer, IntPtr))()
        Private Shared ReadOnly _procedures As New List(Of Object)()
        Private Shared ReadOnly _messages As New Dictionary(Of String, UInteger)(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly _hooks As New Dictionary(Of IntPtr, HookProc)()
        Private Shared _lastHook As Integer = 0

        Private Sub New()
        End Sub

        ''' <summary>The control of this process that owns the handle, or Nothing.</summary>
        Private Shared Function ControlOf(hWnd As IntPtr) As Control
            Try
                Return Control.FromHandle(hWnd)
            Catch ex As InvalidCastException
                ' Mono throws this for a handle owned by a NativeWindow that is not a control.
                Return Nothing
            End Try
        End Function

#Region "Monitors"

        ''' <summary>A monitor handle is the screen's place in Screen.AllScreens, counted from 1.</summary>
        Private Shared Function MonitorOf(display As Screen) As IntPtr
            Return New IntPtr(Array.IndexOf(Screen.AllScreens, display) + 1)
        End Function

        Private Shared Function ScreenOf(monitor As IntPtr) As Screen
            Dim screens As Screen() = Screen.AllScreens
            Dim index As Long = monitor.ToInt64() - 1
            If index < 0 OrElse index >= screens.Length Then Return Nothing
            Return screens(CInt(index))
        End Function

        ''' <summary>Monitor information (GetMonitorInfo).</summary>
        Public Shared Function GetMonitorInfo(hMonitor As IntPtr, ByRef info As NativeWindowState) As Boolean
            Dim screen As Screen = ScreenOf(hMonitor)
            If screen Is Nothing Then Return False
            info.monitorBounds = ToBounds(screen.Bounds)
            info.workArea = ToBounds(screen.WorkingArea)
            info.flags = If(screen.Primary, 1UI, 0UI)
            info.deviceName = screen.DeviceName
            Return True
        End Function

        ''' <summary>The monitor of a window (MonitorFromWindow); flags 0 gives zero for a window not of this process.</summary>
        Public Shared Function MonitorFromWindow(hWnd As IntPtr, flags As UInteger) As IntPtr
            Dim control As Control = ControlOf(hWnd)
            If control IsNot Nothing Then Return MonitorOf(Screen.FromControl(control))
            If flags = 0UI Then Return IntPtr.Zero
            Return MonitorOf(Screen.PrimaryScreen)
        End Function

        ''' <summary>The monitor of a rectangle (MonitorFromRect); flags 0 nothing, 1 primary, 2 nearest when none meets it.</summary>
        Public Shared Function MonitorFromRect(bounds As NativeBounds, flags As UInteger) As IntPtr
            Dim rect As Rectangle = Rectangle.FromLTRB(bounds.left, bounds.top, bounds.right, bounds.bottom)
            If Not Screen.AllScreens.Any(Function(s) s.Bounds.IntersectsWith(rect)) Then
                If flags = 0UI Then Return IntPtr.Zero
                If flags = 1UI Then Return MonitorOf(Screen.PrimaryScreen)
            End If
            Return MonitorOf(Screen.FromRectangle(rect))
        End Function

        Private Shared Function ToBounds(rect As Rectangle) As NativeBounds
            Dim bounds As New NativeBounds()
            bounds.left = rect.Left
            bounds.top = rect.Top
            bounds.right = rect.Right
            bounds.bottom = rect.Bottom
            Return bounds
        End Function

#End Region

#Region "Windows"

        ''' <summary>Enables or disables a control of this process; True when it was disabled before.</summary>
        Public Shared Function EnableWindow(hWnd As IntPtr, enable As Boolean) As Boolean
            Dim control As Control = ControlOf(hWnd)
            If control Is Nothing Then Return False
            Dim wasDisabled As Boolean = Not control.Enabled
            control.Enabled = enable
            Return wasDisabled
        End Function

        Public Shared Function IsWindowVisible(hWnd As IntPtr) As Boolean
            Dim control As Control = ControlOf(hWnd)
            Return control IsNot Nothing AndAlso control.Visible
        End Function

        ''' <summary>IsWindow: a handle of a window of this process.</summary>
        Public Shared Function IsWindow(hWnd As IntPtr) As Boolean
            Return NativeWindow.FromHandle(hWnd) IsNot Nothing
        End Function

        ''' <summary>No child, sibling or owner windows are known here.</summary>
        Public Shared Function GetWindow(hWnd As IntPtr, command As Integer) As IntPtr
            Return IntPtr.Zero
        End Function

        ''' <summary>The class name is the .NET type name of the control or NativeWindow owning the handle.</summary>
        Public Shared Function GetClassName(hWnd As IntPtr) As String
            Dim control As Control = ControlOf(hWnd)
            If control IsNot Nothing Then Return control.GetType().FullName
            Dim window As NativeWindow = NativeWindow.FromHandle(hWnd)
            If window IsNot Nothing Then Return window.GetType().FullName
            Return String.Empty
        End Function

        Public Shared Function GetClassName(hWnd As IntPtr, className As StringBuilder, maxCount As Integer) As Integer
            Dim name As String = GetClassName(hWnd)
            If maxCount <= 0 Then Return 0
            If name.Length > maxCount - 1 Then name = name.Substring(0, maxCount - 1)
            className.Length = 0
            className.Append(name)
            Return name.Length
        End Function

        ''' <summary>Moves and sizes a control of this process; flag 1 keeps the size, flag 2 the position.</summary>
        Public Shared Function SetWindowPos(hWnd As IntPtr, hWndInsertAfter As IntPtr, x As Integer, y As Integer, cx As Integer, cy As Integer, flags As Integer) As Boolean
            Dim control As Control = ControlOf(hWnd)
            If control Is Nothing Then Return False
            If (flags And 2) = 0 Then control.Location = New Point(x, y)
            If (flags And 1) = 0 Then control.Size = New Size(cx, cy)
            Return True
        End Function

        ''' <summary>Mono has no message-only windows, so helper windows get no parent.</summary>
        Public Shared Function GetParentWindow() As IntPtr
            Return IntPtr.Zero
        End Function

        Public Shared Function GetForegroundWindow() As IntPtr
            Dim active As Form = Form.ActiveForm
            Return If(active Is Nothing, IntPtr.Zero, active.Handle)
        End Function

#End Region

#Region "Window long values and procedures"

        Public Shared Function GetWindowLong(hWnd As IntPtr, index As Integer) As IntPtr
            Dim values As Dictionary(Of Integer, IntPtr) = Nothing
            Dim value As IntPtr = IntPtr.Zero
            If _windowLongs.TryGetValue(hWnd, values) Then values.TryGetValue(index, value)
            Return value
        End Function

        ''' <summary>Stores the value for the handle and returns the previous one.</summary>
        Public Shared Function SetWindowLong(hWnd As IntPtr, index As Integer, newValue As IntPtr) As IntPtr
            Dim previous As IntPtr = GetWindowLong(hWnd, index)
            If Not _windowLongs.ContainsKey(hWnd) Then _windowLongs(hWnd) = New Dictionary(Of Integer, IntPtr)()
            _windowLongs(hWnd)(index) = newValue
            Return previous
        End Function

        ''' <summary>SetWindowLong with a 32-bit value.</summary>
        Public Shared Function SetWindowLong(hWnd As IntPtr, index As Integer, newValue As UInteger) As IntPtr
            Return SetWindowLong(hWnd, index, New IntPtr(CLng(newValue)))
        End Function

        ''' <summary>Window long values are kept as IntPtr here, so the pointer-sized path always applies.</summary>
        Public Shared Function IsWindowLongPtrSupported() As Boolean
            Return True
        End Function

        ''' <summary>Sets a delegate as a window value (the window procedure at -4); the value stored is its number.</summary>
        Public Shared Function SetWindowLongPtr(hWnd As IntPtr, index As Integer, procedure As Object) As IntPtr
            If Not _procedures.Contains(procedure) Then _procedures.Add(procedure)
            Return SetWindowLong(hWnd, index, New IntPtr(_procedures.IndexOf(procedure) + 1))
        End Function

        ''' <summary>Calls a procedure set through SetWindowLongPtr; any other procedure value gives zero.</summary>
        Public Shared Function CallWindowProc(procedure As IntPtr, hWnd As IntPtr, msg As UInteger, wParam As IntPtr, lParam As IntPtr) As IntPtr
            Dim index As Long = procedure.ToInt64() - 1
            If index < 0 OrElse index >= _procedures.Count Then Return IntPtr.Zero
            Dim target As WindowProcDelegate = TryCast(_procedures(CInt(index)), WindowProcDelegate)
            If target Is Nothing Then Return IntPtr.Zero
            Return target(hWnd, msg, wParam, lParam)
        End Function

        ''' <summary>RegisterWindowMessage: one number per name (names compared case-insensitively), from &amp;HC000 up.</summary>
        Public Shared Function RegisterWindowMessage(name As String) As UInteger
            Dim number As UInteger
            If Not _messages.TryGetValue(name, number) Then
                number = CUInt(&HC000 + _messages.Count)
                _messages.Add(name, number)
            End If
            Return number
        End Function

#End Region

#Region "Hooks"

        ''' <summary>Installs a hook: the procedure is kept under a new non-zero handle, but nothing here calls it.</summary>
        Public Shared Function SetWindowsHookEx(hookType As Integer, procedure As HookProc, hModule As IntPtr, threadId As Integer) As IntPtr
            _lastHook += 1
            Dim hook As New IntPtr(_lastHook)
            _hooks.Add(hook, procedure)
            Return hook
        End Function

        Public Shared Function UnhookWindowsHookEx(hook As IntPtr) As Boolean
            Return _hooks.Remove(hook)
        End Function

        ''' <summary>No other hook is in the chain.</summary>
        Public Shared Function CallNextHookEx(hook As IntPtr, code As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
            Return IntPtr.Zero
        End Function

#End Region

    End Class
End Namespace
