' Keeps a list of floating forms and keeps their owner window in step with the host application's
' windows, through one shared instance. The instance is built once: two hook collections send
' native messages into HookProxy and NewHookProxy. These read the message data and call
' SetOwnerHandle when certain messages arrive for a window of the looked-up class. SetOwnerHandle
' falls back to the HostWindowSet handle and passes any new owner to the registered forms that are
' not topmost. Forms get owner updates only after RegisterForm, and Dispose removes both hooks and
' the helper native window.
Option Strict On

Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Runtime.Remoting.Lifetime
Imports System.Windows.Forms
Imports Interop.Geometry
Imports Interop.Startup
Imports Interop.Windowing

Namespace weltaTro.ModalSelect.SelectManager
Public Class FormsManager
    Inherits Component
    Implements ISponsor

    ''' <summary>
    ''' Resolved once through LookupString when the type is first used.
    ''' </summary>
    Private Shared _hostName As String = LookupString(13890)
    ''' <summary>
    ''' Lease length in seconds that Renewal hands back while the instance is alive.
    ''' </summary>
    Private _leaseTime As Integer
    Private _isDisposed As Boolean
    Private _tipHeight As Integer
    ''' <summary>
    ''' Lazily created by GetInstance and shared by every caller.
    ''' </summary>
    Private Shared _instance As FormsManager = Nothing
    ''' <summary>
    ''' Forms that receive owner changes; it stays Nothing until EnsureInitialized runs, so
    ''' registration before that would fail.
    ''' </summary>
    Private _floatingForms As List(Of FloatingForm)
    Private _messageHook As HookCollection
    Private _wndProcHook As HookCollection
    Private _ribbonWin32Window As HostWindowSet
    Private _hostVersion As OfficeHostVersion
    ''' <summary>
    ''' Last owner handle pushed to the forms; it is Zero until the first SetOwnerHandle call
    ''' resolves a non-zero handle.
    ''' </summary>
    Private _ownerWndInHostVersion As IntPtr
    Private _nativeWindow As NativeWindow

#Region "Event Action"
    ''' <summary>
    ''' Raised from HookProxy for every hooked message; the Boolean is True only when the hook code
    ''' equals 1.
    ''' </summary>
    Public Event GetMessageHookHandler As Action(Of Boolean, Message)
#End Region

    Public Sub New()
        MyBase.New()
        _leaseTime = 300
        _isDisposed = False
        _tipHeight = 0
        _floatingForms = Nothing
        _messageHook = Nothing
        _wndProcHook = Nothing
        _ribbonWin32Window = Nothing
        _hostVersion = OfficeHostVersion.v2013
        Me._ownerWndInHostVersion = IntPtr.Zero
        _nativeWindow = Nothing
    End Sub

#Region "Property"

    Public Property HostVersion As OfficeHostVersion
        Get
            Return _hostVersion
        End Get
        Set(value As OfficeHostVersion)
            If _hostVersion <> value Then
                _hostVersion = value
            End If
        End Set
    End Property

    Friend Function GetOwnerHandle() As IntPtr
        Return Me._ownerWndInHostVersion
    End Function

    ''' <summary>
    ''' The candidate is replaced by the HostWindowSet handle when it is Zero or its class name
    ''' differs from LookupString(13952). For example, a handle of another class falls back to the
    ''' HostWindowSet handle, and if that is also Zero nothing changes.
    ''' </summary>
    Friend Sub SetOwnerHandle(value As IntPtr)
        If Me._ownerWndInHostVersion <> value Then
            Dim ownerHandle As IntPtr = value
            If ownerHandle = IntPtr.Zero OrElse NativeMethods.NativeMethods.GetClassName(ownerHandle) <> LookupString(13952) Then
                ownerHandle = _ribbonWin32Window.GetHandle()
            End If
            ' Forms are reassigned only when the resolved handle is non-zero and new, so repeated
            ' messages for the same window change nothing.
            If ownerHandle <> IntPtr.Zero AndAlso ownerHandle <> Me._ownerWndInHostVersion Then
                AssignOwnerToForms(ownerHandle)
                Me._ownerWndInHostVersion = ownerHandle
            End If
        End If
    End Sub

#End Region

    Public Shared Function GetInstance() As FormsManager
        If (_instance Is Nothing) Then
            _instance = New FormsManager()
            ' Every hook, registration and owner method uses fields created here, so the shared
            ' instance is initialized before it is first returned.
            _instance.EnsureInitialized()
        End If

        Return _instance
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The flag makes a second Dispose skip the teardown and only call the base; it also makes
        ' Renewal return zero afterwards.
        If Not _isDisposed Then
            _messageHook.RemoveHook(New WindowProcDelegate(AddressOf HookProxy))
            _messageHook.Dispose()
            _messageHook = Nothing

            _wndProcHook.RemoveHook(New WindowProcDelegate(AddressOf NewHookProxy))
            _wndProcHook.Dispose()
            _wndProcHook = Nothing

            _nativeWindow.DestroyHandle()
            _nativeWindow = Nothing

            _isDisposed = True
        End If

        MyBase.Dispose(disposing)
    End Sub

    Private Sub EnsureInitialized()
        ' Each member is created only when it is still Nothing, so a repeated call does not add a
        ' second hook.
        If (_floatingForms Is Nothing) Then
            _floatingForms = New List(Of FloatingForm)()
        End If

        If (_ribbonWin32Window Is Nothing) Then
            _ribbonWin32Window = New HostWindowSet()
        End If

        If (_messageHook Is Nothing) Then
            ' Hook collection kind 3 routes its messages to HookProxy.
            _messageHook = New HookCollection(3)
            _messageHook.AddHook(New WindowProcDelegate(AddressOf HookProxy))
        End If

        If (_wndProcHook Is Nothing) Then
            ' Hook collection kind 4 routes its messages to NewHookProxy.
            _wndProcHook = New HookCollection(4)
            _wndProcHook.AddHook(New WindowProcDelegate(AddressOf NewHookProxy))
        End If

        If (_nativeWindow Is Nothing) Then
            _nativeWindow = New NativeWindow()
            ' Hidden helper window with style 0, parented to the window returned by
            ' GetParentWindow.
            Dim cp As CreateParams = New CreateParams()
            cp.Parent = NativeMethods.NativeMethods.GetParentWindow()
            cp.Style = 0
            cp.Caption = "Microsoft Word"
            _nativeWindow.CreateHandle(cp)
        End If
    End Sub

    Public Shared Sub Initialize(officeVersion As OfficeHostVersion, officeTheme As OfficeTheme)
        ' Calling this also creates the shared instance on first use, so the hooks are installed
        ' as a side effect.
        GetInstance().HostVersion = officeVersion
    End Sub

    Friend Sub ForwardMessage(windowHandle As IntPtr, notify As Boolean)
        ' Windows on no known monitor are ignored, and nothing is sent when notify is False.
        Dim info As WindowInfo = WindowInfo.FindByHandle(windowHandle)
        If info IsNot Nothing Then
            If notify Then
                ' Sent through AppBootstrap.WindowHost with a Zero first argument, 2 as the
                ' second, and the handle taken from the WindowInfo found.
                AppBootstrap.WindowHost.SendMessage(IntPtr.Zero, New IntPtr(2), info.GetHandle())
            End If
        End If
    End Sub

#Region "Sync Floating Forms"

    ''' <summary>
    ''' 设置ownerHandle
    ''' </summary>
    ''' <param name="ownerHandle">ownerHandle</param>
    Friend Function AssignOwnerToForms(ownerHandle As IntPtr) As Boolean
        Dim result As Boolean = True
        For Each floatingWin As FloatingForm In Me._floatingForms
            ' Topmost forms keep whatever owner they already have.
            If Not floatingWin.TopMost Then
                floatingWin.OwnerHandle = ownerHandle
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Returns whether an owner was set; when the HostWindowSet handle is Zero, the form keeps its
    ''' previous owner.
    ''' </summary>
    Friend Function AssignOwnerHandle(floatingWin As FloatingForm) As Boolean
        Dim ownerHandle As IntPtr = Me._ribbonWin32Window.GetHandle()
        If (ownerHandle <> IntPtr.Zero) Then
            floatingWin.OwnerHandle = ownerHandle
        End If
        Return ownerHandle <> IntPtr.Zero
    End Function

    ''' <summary>
    ''' 启用禁用主窗口
    ''' </summary>
    ''' <param name="enabled">enabled</param>
    Public Sub EnableHostWindows(enabled As Boolean)
        _ribbonWin32Window.EnableHost(enabled)
    End Sub

    ''' <summary>
    ''' 启用禁用Ribbon
    ''' </summary>
    ''' <param name="enabled">enabled</param>
    Public Sub EnableRibbonWindows(enabled As Boolean)
        _ribbonWin32Window.EnableRibbon(enabled)
    End Sub

#End Region

    Friend Sub RegisterForm(floatingWin As FloatingForm)
        ' List.Add accepts duplicates, and Remove below drops only the first match, doing nothing
        ' for a form that was never registered.
        _floatingForms.Add(floatingWin)
    End Sub

    Friend Sub UnregisterForm(floatingWin As FloatingForm)
        _floatingForms.Remove(floatingWin)
    End Sub

#Region "Set Modal Operate"

#Region "HookProxy"

    Private Sub HookProxy(code As IntPtr, lParam As IntPtr, ByRef handled As Boolean, result As Integer)
        ' hook结构
        Dim msgStruct As NativeMethods.NativeMethods.NativeMessage
        ' lParam points at a NativeMessage structure that is copied out before use.
        msgStruct = DirectCast(Marshal.PtrToStructure(lParam, GetType(NativeMethods.NativeMethods.NativeMessage)), NativeMethods.NativeMethods.NativeMessage)

        ' Only message 33 aimed at a window of the looked-up class moves the owner; every other
        ' message is just passed on through the event.
        If msgStruct.message = 33 AndAlso NativeMethods.NativeMethods.GetClassName(msgStruct.hwnd) = LookupString(13952) Then
            SetOwnerHandle(msgStruct.hwnd)
        End If

        RaiseEvent GetMessageHookHandler(code = New IntPtr(1), NativeConverter.ToMessage(msgStruct))
        result = 0
    End Sub

    Private Sub NewHookProxy(channel As IntPtr, lParam As IntPtr, ByRef handled As Boolean, result As Integer)
        Dim hookstruct As NativeMethods.NativeMethods.HookData
        ' Here lParam points at a HookData structure, and the message number in it selects the
        ' case.
        hookstruct = DirectCast(Marshal.PtrToStructure(lParam, GetType(NativeMethods.NativeMethods.HookData)),
            NativeMethods.NativeMethods.HookData)

        Dim code As Integer = hookstruct.message
        Select Case code
            Case 6
                ' Only the low 16 bits of wParam are tested. For example, 0x00010002 has low word
                ' 2, so the hooked window is used; a low word of 0 makes lParam the candidate
                ' handle, which SetOwnerHandle then checks.
                If (hookstruct.wParam.ToInt32() And 65535) > 0 Then
                    SetOwnerHandle(hookstruct.hwnd)
                Else
                    SetOwnerHandle(hookstruct.lParam)
                End If
            Case 28
                ' When wParam is non-zero, the current foreground window becomes the candidate
                ' owner.
                If hookstruct.wParam <> IntPtr.Zero Then
                    Dim foregroundWnd As IntPtr = NativeMethods.NativeMethods.GetForegroundWindow()
                    SetOwnerHandle(foregroundWnd)
                End If
            Case 70
                Dim windowPos As NativeMethods.NativeMethods.StyleFlags = DirectCast(Marshal.PtrToStructure(hookstruct.lParam, GetType(NativeMethods.NativeMethods.StyleFlags)),
                    NativeMethods.NativeMethods.StyleFlags)
                ' Flag bit 0x40 marks showing and 0x80 marks hiding. For example, flags 0x43 gives
                ' isShowing True, and because bit 0x20 is clear the window is reported as shown
                ' and forwarded.
                Dim isShowing As Boolean = (windowPos.flags And &H40) > 0
                Dim isHiding As Boolean = (windowPos.flags And &H80) > 0
                If (isHiding OrElse isShowing) AndAlso NativeMethods.NativeMethods.GetClassName(hookstruct.hwnd) = LookupString(13952) Then
                    If isShowing AndAlso (windowPos.flags And &H20) = 0 Then
                        _ribbonWin32Window.NotifyWindow(hookstruct.hwnd, True)
                        ForwardMessage(hookstruct.hwnd, True)
                    End If
                    If isHiding Then
                        ' Forms owned by the hidden window are detached to Zero before
                        ' HostWindowSet is told the window is hidden.
                        For Each win As FloatingForm In Me._floatingForms
                            If win.OwnerHandle = hookstruct.hwnd Then
                                win.OwnerHandle = IntPtr.Zero
                            End If
                        Next
                        _ribbonWin32Window.NotifyWindow(hookstruct.hwnd, False)
                    End If
                End If
            Case 134
                ' Same low-word test as case 6, but the class name must also match.
                If (hookstruct.wParam.ToInt32() And 65535) > 0 AndAlso NativeMethods.NativeMethods.GetClassName(hookstruct.hwnd) = LookupString(13952) Then
                    SetOwnerHandle(hookstruct.hwnd)
                End If
            Case 528
                ' Only a wParam of exactly 513 moves the owner to the hooked window.
                If hookstruct.wParam.ToInt32() = 513 Then
                    SetOwnerHandle(hookstruct.hwnd)
                End If
        End Select
        result = 0
    End Sub

#End Region

#End Region

#Region "ISponsor Members"

    Public Function Renewal(ByVal lease As ILease) As TimeSpan Implements ISponsor.Renewal
        ' Renews for 300 seconds while the manager is alive; returning zero after Dispose lets the
        ' lease lapse.
        Return If(_isDisposed, TimeSpan.Zero, TimeSpan.FromSeconds(_leaseTime))
    End Function

#End Region

    Friend Shared Function LookupString(index As Integer) As String
        ' The resource lookup result is cast with CStr, so a Nothing result becomes Nothing.
        Return CStr(ResourceStrings.StringResources.GetString(index))
    End Function

End Class
End Namespace
