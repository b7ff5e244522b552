Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("My.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property NoNumbersOnSomeSlides() As String
            Get
                Return ResourceManager.GetString("NoNumbersOnSomeSlides", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NumberingTextPattern() As String
            Get
                Return ResourceManager.GetString("NumberingTextPattern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SlideNumberDesignator() As String
            Get
                Return ResourceManager.GetString("SlideNumberDesignator", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property wantstoreverttopreaddinnumbers2() As String
            Get
                Return ResourceManager.GetString("wantstoreverttopreaddinnumbers2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sort_complete() As String
            Get
                Return ResourceManager.GetString("sort_complete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property randomize_complete() As String
            Get
                Return ResourceManager.GetString("randomize_complete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property reverse_complete() As String
            Get
                Return ResourceManager.GetString("reverse_complete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SlideNumbersTitle() As String
            Get
                Return ResourceManager.GetString("SlideNumbersTitle", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
