Namespace Properties

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources2

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("weltaTro.Resources", GetType(Resources2).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Returns the culture used for all resource lookups of this class.
        '''</summary>
        Friend Function GetResourceCulture() As Global.System.Globalization.CultureInfo
            Return resourceCulture
        End Function

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        Friend Sub SetResourceCulture(ByVal value As Object)
            resourceCulture = CType(value, Global.System.Globalization.CultureInfo)
        End Sub

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap01() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0000", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend Function GetBytes01() As Byte()
            Dim ObjectValue As Object = ResourceManager.GetObject("0001", resourceCulture)
            Return CType(ObjectValue, Byte())
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap02() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0002", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap03() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0003", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap04() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0004", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap05() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0005", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap06() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0006", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap07() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0007", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap08() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0008", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap09() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0009", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap10() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0010", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap11() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0011", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap12() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0012", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend Function GetBytes02() As Byte()
            Dim ObjectValue As Object = ResourceManager.GetObject("0013", resourceCulture)
            Return CType(ObjectValue, Byte())
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap13() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0014", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap14() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0015", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap15() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0016", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap16() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0017", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap17() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0018", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap18() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0019", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend Function GetBytes03() As Byte()
            Dim ObjectValue As Object = ResourceManager.GetObject("0020", resourceCulture)
            Return CType(ObjectValue, Byte())
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap19() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0021", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap20() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0022", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend Function GetBytes04() As Byte()
            Dim ObjectValue As Object = ResourceManager.GetObject("0023", resourceCulture)
            Return CType(ObjectValue, Byte())
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend Function GetBytes05() As Byte()
            Dim ObjectValue As Object = ResourceManager.GetObject("0024", resourceCulture)
            Return CType(ObjectValue, Byte())
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function GetBitmap21() As System.Drawing.Bitmap
            Dim ObjectValue As Object = ResourceManager.GetObject("0025", resourceCulture)
            Return CType(ObjectValue, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend Function GetBytes06() As Byte()
            Dim ObjectValue As Object = ResourceManager.GetObject("0026", resourceCulture)
            Return CType(ObjectValue, Byte())
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend Function GetBytes07() As Byte()
            Dim ObjectValue As Object = ResourceManager.GetObject("0027", resourceCulture)
            Return CType(ObjectValue, Byte())
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend Function GetBytes08() As Byte()
            Dim ObjectValue As Object = ResourceManager.GetObject("0028", resourceCulture)
            Return CType(ObjectValue, Byte())
        End Function
    End Module
End Namespace
