' Wraps a native window handle so the host window and a child window found by its class-name path
' can be enabled or disabled. The constructor runs startup and instance setup before storing the
' handle, and FindRibbonWindow searches beneath that handle through the recursive FindChildWindow.
' Shared helpers wrap resource lookup, formatting, string comparison and handle conversion.
Namespace HandleResources
Partial Friend Class ResourceHandle
	Private _appHandle As IntPtr

	Friend Function GetHandle() As IntPtr
		Return _appHandle
	End Function

	Private Sub SetHandle(ByVal appHandle As IntPtr)
		_appHandle = appHandle
	End Sub

	''' <summary>
	''' The handle is stored last, so GetHandle returns IntPtr.Zero while RunStartup and
	''' InitializeInstance run.
	''' </summary>
	Public Sub New(ByVal appHandle As IntPtr)
		RunStartup()
		InitializeInstance(Me)
		SetHandle(appHandle)
	End Sub

	Public Sub Enable(ByVal enabled As Boolean)
		NativeMethods.NativeMethods.EnableWindow(GetHandle(), enabled)
	End Sub

	Friend Sub EnableRibbon(ByVal enabled As Boolean)
		Dim ribbonHandle As IntPtr = FindRibbonWindow()

		' A Zero result means no matching window was found, and in that case nothing is enabled or
		' disabled.
		If HandlesDiffer(ribbonHandle, IntPtr.Zero) Then
			NativeMethods.NativeMethods.EnableWindow(ribbonHandle, enabled)
		End If
	End Sub

	Friend Function FindRibbonWindow() As IntPtr
		Dim subCommands As String = String.Empty

		' The search starts with an empty path and with requireChildren False, so the first window
		' whose path matches is returned, before any of its descendants.
		Return FindChildWindow(GetHandle(), CStr(GetResourceObject(14004)), subCommands, False)
	End Function

	''' <summary>
	''' Searches depth first, building in commandsString a path of class names joined by a format
	''' string taken from resources. A node is checked before its subtree is searched, and the
	''' subtree is searched before the next node.
	''' </summary>
	Private Function FindChildWindow(ByVal parentHandle As IntPtr, ByVal commandName As String, ByRef commandsString As String, ByVal requireChildren As Boolean) As IntPtr
		Dim listHandle As IntPtr = IntPtr.Zero
		Dim itemHandle As IntPtr = IntPtr.Zero
		Dim commandsStringBuilder As New Text.StringBuilder(255)
		Dim origCommandName As String = String.Empty
		Dim foundHandle As IntPtr = IntPtr.Zero

		listHandle = NativeMethods.NativeMethods.GetWindow(parentHandle, 5)
		Do While HandleToInt(listHandle) > 0
			origCommandName = commandsString

			If NativeMethods.NativeMethods.GetClassName(listHandle, commandsStringBuilder, 255) > 0 Then
				' If GetClassName returns 0, this window adds nothing to the path, and the path
				' its children inherit is unchanged.
				commandsString = CStr(FormatString(GetResourceObject(14132), commandsString, BuilderToString(commandsStringBuilder)))
			End If

			' The comparison is binary, so it is case-sensitive.
			If CompareStrings(commandsString, commandName, False) = 0 AndAlso HandleToInt(listHandle) > 0 Then
				foundHandle = listHandle
				If Not requireChildren Then
					Return foundHandle
				End If
				' If requireChildren is set, a match without children is not returned here. It
				' stays in foundHandle and is returned at the end only if nothing else returns
				' first.
				If HandleToInt(NativeMethods.NativeMethods.GetWindow(foundHandle, 5)) > 0 Then
					Return foundHandle
				End If
			End If

			itemHandle = FindChildWindow(listHandle, commandName, commandsString, requireChildren)

			' A match found among the descendants is accepted only if that window is visible.
			If HandleToInt(itemHandle) > 0 AndAlso NativeMethods.NativeMethods.IsWindowVisible(itemHandle) Then
				foundHandle = itemHandle
				Return foundHandle
			End If

			listHandle = NativeMethods.NativeMethods.GetWindow(listHandle, 2)
			' The path is reset to its value before this node, so the next node does not inherit
			' this node's segment.
			commandsString = origCommandName
		Loop

		Return foundHandle
	End Function

	Shared Sub New()
		InitializeModule()
	End Sub

	Friend Shared Function AlwaysTrue() As Boolean
		Return True
	End Function

	Friend Shared Function AlwaysFalse() As Boolean
		Return False
	End Function

	Friend Shared Sub RunStartup()
		AddinHost.StartupRunner.Run()
	End Sub

	Friend Shared Function HandlesDiffer(ByVal object1 As IntPtr, ByVal object2 As IntPtr) As Boolean
		Return object1 <> object2
	End Function

	Friend Shared Function GetResourceObject(ByVal id As Integer) As Object
		Return ResourceStrings.StringResources.GetString(id)
	End Function

	Friend Shared Function BuilderToString(ByVal stringBuilder As Object) As Object
		Return CType(stringBuilder, Text.StringBuilder).ToString()
	End Function

	Friend Shared Function FormatString(ByVal format As Object, ByVal arg0 As Object, ByVal arg1 As Object) As Object
		Return String.Format(CStr(format), arg0, arg1)
	End Function

	Friend Shared Function CompareStrings(ByVal str1 As Object, ByVal str2 As Object, ByVal textCompare As Boolean) As Integer
		' If textCompare is False, CompareMethod.Binary is used, which compares case-sensitively.
		Return StrComp(CStr(str1), CStr(str2), If(textCompare, CompareMethod.Text, CompareMethod.Binary))
	End Function

	Friend Shared Function HandleToInt(ByVal object1 As IntPtr) As Integer
		Return object1.ToInt32()
	End Function

	Friend Shared Sub InitializeModule()
		StaticInitializer.AppInitializer.Initialize()
	End Sub
End Class
End Namespace
