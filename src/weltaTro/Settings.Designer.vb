Namespace weltaTro
Public Class Settings

    Friend Shared Function GetAddinRegistryKey(ByVal addinModule As Object) As Object
        Return CType(addinModule, AddinExpress.MSO.ADXAddinModule).RegistryKey
    End Function
    Friend Shared Function GetResourceString(ByVal id As Int32) As Object
        Return ResourceStrings.StringResources.GetString(id)
    End Function
    Friend Shared Function ConcatStrings(ByVal first As Object, ByVal second As Object) As Object
        Return CType(first, String) & CType(second, String)
    End Function
    Friend Shared Function OpenRegistrySubKey(ByVal parentKey As Object, ByVal subKeyName As Object, ByVal writable As Boolean) As Object
        Return CType(parentKey, Microsoft.Win32.RegistryKey).OpenSubKey(CType(subKeyName, String), writable)
    End Function
    Friend Shared Function CreateRegistrySubKey(ByVal parentKey As Object, ByVal subKeyName As Object) As Object
        Return CType(parentKey, Microsoft.Win32.RegistryKey).CreateSubKey(CType(subKeyName, String))
    End Function
    Friend Shared Sub SetTypedRegistryValue(ByVal key As Object, ByVal name As Object, ByVal value As Object, ByVal kind As Microsoft.Win32.RegistryValueKind)
        CType(key, Microsoft.Win32.RegistryKey).SetValue(CType(name, String), value, kind)
    End Sub
    Private Shared Sub WriteSetting(ByVal name As Object, ByVal value As Object)
        Dim key As Microsoft.Win32.RegistryKey = Nothing
        Try
            key = CType(OpenRegistrySubKey(Microsoft.Win32.Registry.CurrentUser, ConcatStrings(GetAddinRegistryKey(AddinModule.CurrentInstance), GetResourceString(14224)), True), Microsoft.Win32.RegistryKey)
            If key Is Nothing Then
                key = CType(CreateRegistrySubKey(Microsoft.Win32.Registry.CurrentUser, ConcatStrings(GetAddinRegistryKey(AddinModule.CurrentInstance), GetResourceString(14224))), Microsoft.Win32.RegistryKey)
            End If
            If (TypeOf value Is String) Then
                SetTypedRegistryValue(key, name, value, Microsoft.Win32.RegistryValueKind.String)
            ElseIf (TypeOf value Is Boolean) Then
                SetRegistryValue(key, name, value)
            ElseIf (TypeOf value Is Int32) Then
                SetTypedRegistryValue(key, name, value, Microsoft.Win32.RegistryValueKind.DWord)
            ElseIf (TypeOf value Is String()) Then
                SetTypedRegistryValue(key, name, value, Microsoft.Win32.RegistryValueKind.MultiString)
            End If
        Finally
            If key IsNot Nothing Then
                CloseRegistryKey(key)
            End If
            key = Nothing
        End Try
    End Sub
    Friend Shared Sub SetRegistryValue(ByVal key As Object, ByVal name As Object, ByVal value As Object)
        CType(key, Microsoft.Win32.RegistryKey).SetValue(CType(name, String), value)
    End Sub
    Friend Shared Sub CloseRegistryKey(ByVal key As Object)
        CType(key, Microsoft.Win32.RegistryKey).Close()
    End Sub
    Friend Shared Function GetRegistryValue(ByVal key As Object, ByVal name As Object, ByVal defaultValue As Object) As Object
        Return CType(key, Microsoft.Win32.RegistryKey).GetValue(CType(name, String), defaultValue)
    End Function
    Private Shared Function ReadSetting(ByVal name As Object, ByVal defaultValue As Object) As Object
        Dim result As Object = Nothing
        Dim storedValue As Object = Nothing
        Dim key As Microsoft.Win32.RegistryKey = Nothing
        Try
            key = CType(OpenRegistrySubKey(Microsoft.Win32.Registry.CurrentUser, ConcatStrings(GetAddinRegistryKey(AddinModule.CurrentInstance), GetResourceString(14224)), True), Microsoft.Win32.RegistryKey)
            If key Is Nothing Then
                result = defaultValue
            Else
                storedValue = GetRegistryValue(key, name, defaultValue)
                If storedValue IsNot Nothing Then
                    result = storedValue
                Else
                    result = defaultValue
                End If
            End If
        Finally
            If key IsNot Nothing Then
                CloseRegistryKey(key)
            End If
            key = Nothing
        End Try
        Return result
    End Function
    Friend Shared Function ToBoolean(ByVal value As Object) As Boolean
        Return System.Convert.ToBoolean(value)
    End Function
    Friend Shared Property CheckDuplicatesOnStart() As Boolean
        Get
            Return ToBoolean(ReadSetting(GetResourceString(14246), True))
        End Get
        Set(ByVal value As Boolean)
            WriteSetting(GetResourceString(14246), value)
        End Set
    End Property
End Class
End Namespace
