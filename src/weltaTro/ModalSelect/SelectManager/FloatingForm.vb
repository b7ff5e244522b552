' Lets a form take part in a shared FormsManager instance. On load it registers with the manager
' and disables ribbon windows, and once shown it asks the manager to assign its native owner. On
' close it re-enables ribbon windows and clears the owner, and when the handle is destroyed it
' unregisters. The native handle is cached when it is created so that OwnerHandle and WndProc can
' use it.
#Region "Imports"

Imports System.ComponentModel

#End Region

Namespace weltaTro.ModalSelect.SelectManager
    Public Class FloatingForm
        Inherits Form
        Private ignoreActivate As Boolean
        Private FM As FormsManager

        <Browsable(False)> _
        Public Overridable Property OwnerHandle() As IntPtr
            Get
                ' GWL_HWNDPARENT
                Return NativeMethods.NativeMethods.GetWindowLong(Me.FormHandle, -8)
            End Get
            Set(ByVal value As IntPtr)
                ' GWL_HWNDPARENT
                NativeMethods.NativeMethods.SetWindowLong(Me.FormHandle, -8, value)
                ' SWP_NOSIZE Or SWP_NOMOVE Or SWP_NOACTIVATE Or SWP_FRAMECHANGED
                NativeMethods.NativeMethods.SetWindowPos(Me.FormHandle, IntPtr.Zero, 0, 0, 0, 0, 51)
            End Set
        End Property

        <Browsable(False)> _
        Friend Property FormHandle() As IntPtr
            Get
                ' Stays zero until OnHandleCreated runs, and WndProc checks for that zero.
                Return m_HWND
            End Get
            Private Set(ByVal value As IntPtr)
                m_HWND = value
            End Set
        End Property
        Private m_HWND As IntPtr

        Public Sub New()
            MyBase.New()
            Me.ignoreActivate = True
            Me.FM = Nothing
            Me.m_IsModalMode = False
            ' The Closed and Shown handlers are attached only in OnLoad, and only outside design
            ' mode.
            AddHandler Me.Load, AddressOf Me.OnLoad
        End Sub 'New
        Private Sub OnLoad(ByVal sender As Object, ByVal e As EventArgs) 'EventHandler
            If Me.DesignMode Then
                Return
            End If
            Me.FM = FormsManager.GetInstance()
            Me.FM.RegisterForm(Me)
            ' Ribbon windows stay disabled while this form is open, and OnFormClosed turns them
            ' back on.
            Me.FM.EnableRibbonWindows(False)
            AddHandler Me.FormClosed, AddressOf Me.OnFormClosed
            AddHandler Me.Shown, AddressOf Me.OnShown
        End Sub
        Private Sub OnFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
            If Not Me.DesignMode Then
                Me.FM = FormsManager.GetInstance()
                Me.FM.EnableRibbonWindows(True)
            End If
            ' Runs even in design mode, after ribbon windows are re-enabled.
            Me.OwnerHandle = IntPtr.Zero
        End Sub
        Public Property IsModalMode() As Boolean
            Get
                Return Me.m_IsModalMode
            End Get
            Set(ByVal value As Boolean)
                Me.m_IsModalMode = value
                ' True disables the host windows and False enables them, while ribbon windows are
                ' disabled in both cases.
                FormsManager.GetInstance().EnableHostWindows(Not Me.m_IsModalMode)
                FormsManager.GetInstance().EnableRibbonWindows(False)
            End Set
        End Property
        Private m_IsModalMode As Boolean
        Protected Overrides Sub DestroyHandle()
            ' Unregisters while the handle still exists, before the base class destroys it.
            FormsManager.GetInstance().UnregisterForm(Me)
            MyBase.DestroyHandle()
        End Sub 'DestroyHandle

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            Me.FormHandle = Me.Handle
        End Sub 'OnHandleCreated

        Private Sub OnShown(ByVal sender As Object, ByVal e As EventArgs)
            FormsManager.GetInstance().AssignOwnerHandle(Me)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            If Me.DesignMode Then
                MyBase.WndProc(m)
                Return
            End If
            If m.Msg = 24 Then ' WM_SHOWWINDOW
                If Me.FormHandle <> IntPtr.Zero Then
                    Dim fActive As Integer = m.LParam.ToInt32()
                    ' The message is marked handled and kept from the base class only when LParam
                    ' is 1 and AssignOwnerHandle returns True.
                    If fActive = 1 AndAlso FormsManager.GetInstance().AssignOwnerHandle(Me) Then
                        m.Result = IntPtr.Zero
                        Return
                    End If
                End If
            ElseIf m.Msg = 134 Then ' WM_NCACTIVATE
                ' WParam is forced to 1, so the caption is drawn as active even when the form
                ' loses activation.
                If Me.ignoreActivate Then
                    m.WParam = New IntPtr(1)
                    MyBase.WndProc(m)
                    Return
                End If
            End If
            MyBase.WndProc(m)
        End Sub
    End Class
End Namespace
