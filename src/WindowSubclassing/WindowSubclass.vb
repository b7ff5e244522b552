' Replaces a window's procedure with a managed delegate and routes each message through optional
' pre- and post-handlers around the saved original procedure. Setting Handle unhooks the previous
' window through Subclass, then hooks the new one; Dispose detaches by setting the handle to zero.
' When another hook sits above ours, a registered message asks it to adopt our saved original, so
' removing ours leaves the chain intact.
Namespace WindowSubclassing
Friend Class WindowSubclass

	''' <summary>
	''' Procedure in place before ours; unhandled messages are forwarded to it, and it is restored
	''' on unhook.
	''' </summary>
	Private _originalWndProc As IntPtr
	''' <summary>
	''' Read back after installing the delegate, so a later differing value shows another hook now
	''' sits on top.
	''' </summary>
	Private _subclassWndProc As IntPtr
	''' <summary>
	''' Keeping the delegate referenced stops the garbage collector from freeing it while the window
	''' still calls it.
	''' </summary>
	Private _wndProcDelegate As Object = Nothing
	Public PreHandler As Object = Nothing
	Public PostHandler As Object = Nothing
	Protected _windowHandle As IntPtr = IntPtr.Zero
	''' <summary>
	''' All instances register the same string, so they share one message id and can recognise each
	''' other's requests.
	''' </summary>
	Private _subclassMessage As UInteger = 0

	Friend Sub New()
		MyBase.New()
		Me._windowHandle = IntPtr.Zero
		_wndProcDelegate = New NativeMethods.NativeMethods.WindowProcDelegate(AddressOf WndProc)
		Me._subclassMessage = NativeMethods.NativeMethods.RegisterWindowMessage(DirectCast(GetResourceString(14188), String))
	End Sub

	Friend Overridable Sub Dispose()
		' Goes through the Handle setter, so the original procedure is restored before the handle
		' becomes zero.
		SetHandle(Me, IntPtr.Zero)
	End Sub

	Public Overridable Property Handle() As IntPtr
		Get
			Return Me._windowHandle
		End Get
		Set(ByVal value As IntPtr)
			If NotEqual(value, Me._windowHandle) Then
				' A non-zero handle that is not a live window is ignored and the current handle is
				' kept.
				If NativeMethods.NativeMethods.IsWindow(value) OrElse Equal(value, IntPtr.Zero) Then
					' Subclass runs before the field changes because it needs the old handle to
					' unhook it.
					Subclass(value)
					Me._windowHandle = value
				End If
			End If
		End Set
	End Property

	Friend Function CallOriginalWndProc(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
		Return NativeMethods.NativeMethods.CallWindowProc(Me._originalWndProc, hWnd, msg, wParam, lParam)
	End Function

	Protected Sub Subclass(ByVal hWnd As System.IntPtr)
		Dim currentProc As IntPtr
		Dim restore As Boolean
		If NotEqual(Me._windowHandle, IntPtr.Zero) Then
			If NotEqual(Me._originalWndProc, IntPtr.Zero) Then
				' -4 is the window-procedure index (GWL_WNDPROC).
				currentProc = Me.GetWindowLong(Me._windowHandle, -4)
				restore = True
				If NotEqual(currentProc, Me._subclassWndProc) Then
					' Another hook is on top: if it answers 99, it has taken our original as its
					' own, so we must not overwrite it.
					If Equal(NativeMethods.NativeMethods.CallWindowProc(currentProc, Me._windowHandle, Me._subclassMessage, Me._originalWndProc, IntPtr.Zero), New IntPtr(99)) Then
						restore = False
					End If
				End If
			End If
			If restore Then
				Me.SetWindowLong(Me._windowHandle, -4, Me._originalWndProc)
			End If
		End If
		' A zero handle only unhooks; nothing new is installed.
		If Me.ToInt32(hWnd) > 0 Then
			' The old procedure must be read before it is replaced, or it would be lost.
			Me._originalWndProc = Me.GetWindowLong(hWnd, -4)
			Me.SetWindowLongPtr(hWnd, -4, Me._wndProcDelegate)
			Me._subclassWndProc = Me.GetWindowLong(hWnd, -4)
		End If
	End Sub

	Protected Sub Unsubclass(ByVal hWnd As IntPtr)
		If NotEqual(Me._windowHandle, IntPtr.Zero) Then
			If NotEqual(Me._originalWndProc, IntPtr.Zero) Then
				If IsWindowLongPtrSupported() Then
					Me.SetWindowLong(Me._windowHandle, -4, Me._originalWndProc)
				Else
					NativeMethods.NativeMethods.SetWindowLong(Me._windowHandle, -4, CUInt(Me.ToInt32(Me._originalWndProc)))
				End If
			End If
		End If
		If Me.ToInt32(hWnd) > 0 Then
			Me._originalWndProc = Me.GetWindowLong(hWnd, -4)
			Me.SetWindowLongPtr(hWnd, -4, Me._wndProcDelegate)
		End If
	End Sub

	Protected Overridable Function WndProc(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
		Dim result As IntPtr
		Dim handled As Boolean
		Dim hookResult, postResult As IntPtr
		handled = False
		' Our own unhook message, passed back down by a hook above that forwards what it does not
		' know, carries our own saved procedure: it is not answered with 99, so the restore runs.
		If msg = Me._subclassMessage AndAlso NotEqual(wParam, Me._originalWndProc) Then
			Me._originalWndProc = wParam
			result = New IntPtr(99)
			Return result
		End If
		' With no handlers, each message passes straight to the original procedure.
		If Me.PreHandler Is Nothing AndAlso Me.PostHandler Is Nothing Then
			result = NativeMethods.NativeMethods.CallWindowProc(Me._originalWndProc, hWnd, msg, wParam, lParam)
			Return result
		End If
		hookResult = IntPtr.Zero
		If Me.PreHandler IsNot Nothing Then
			' PreHandler may set handled; then neither the original procedure nor PostHandler
			' runs, and its return value is the result.
			hookResult = CType(Me.PreHandler, NativeMethods.NativeMethods.WindowProcCallback).Invoke(hWnd, msg, wParam, lParam, handled)
		End If
		If Not handled Then
			hookResult = NativeMethods.NativeMethods.CallWindowProc(Me._originalWndProc, hWnd, msg, wParam, lParam)
			If Me.PostHandler IsNot Nothing Then
				' PostHandler sees the same handled flag, which is still False after the original
				' call.
				postResult = CType(Me.PostHandler, NativeMethods.NativeMethods.WindowProcCallback).Invoke(hWnd, msg, wParam, lParam, handled)
				' Example: original returns 1, PostHandler returns 5 with handled set, so the
				' result is 5; without it, 1.
				If handled Then
					hookResult = postResult
				End If
			End If
		End If
		result = hookResult
		Return result
	End Function

	Friend Shared Function GetResourceString(ByVal id As Int32) As Object
		Return ResourceStrings.StringResources.GetString(id)
	End Function
	Friend Shared Sub SetHandle(ByVal target As Object, ByVal newHandle As IntPtr)
		' The target is cast to WindowSubclass, so any other object fails the cast.
		CType(target, WindowSubclass).Handle = newHandle
	End Sub
	Friend Shared Function NotEqual(ByVal left As IntPtr, ByVal right As IntPtr) As Boolean
		Return left <> right
	End Function
	Friend Shared Function Equal(ByVal left As IntPtr, ByVal right As IntPtr) As Boolean
		Return left = right
	End Function
	Friend Shared Function GetWindowLong(ByVal hWnd As IntPtr, ByVal index As Int32) As IntPtr
		Return NativeMethods.NativeMethods.GetWindowLong(hWnd, index)
	End Function
	Friend Shared Function SetWindowLong(ByVal hWnd As IntPtr, ByVal index As Int32, ByVal newValue As IntPtr) As IntPtr
		Return NativeMethods.NativeMethods.SetWindowLong(hWnd, index, newValue)
	End Function
	Friend Shared Function ToInt32(ByVal value As IntPtr) As Integer
		Return value.ToInt32()
	End Function
	Friend Shared Function SetWindowLongPtr(ByVal hWnd As IntPtr, ByVal index As Int32, ByVal newProc As Object) As IntPtr
		Return NativeMethods.NativeMethods.SetWindowLongPtr(hWnd, index, newProc)
	End Function
	Friend Shared Function IsWindowLongPtrSupported() As Boolean
		Return NativeMethods.NativeMethods.IsWindowLongPtrSupported()
	End Function
End Class
End Namespace
