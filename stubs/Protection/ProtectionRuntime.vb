' Stand-in for the shipped build's protection runtime, whose hooks the code calls at start-up
' and when some objects are made. Here they do nothing.

Namespace AddinHost
    Public NotInheritable Class StartupRunner

        Private Sub New()
        End Sub

        Public Shared Sub Run()
        End Sub

    End Class
End Namespace

Namespace StaticInitializer
    Public NotInheritable Class AppInitializer

        Private Sub New()
        End Sub

        Public Shared Sub Initialize()
        End Sub

    End Class
End Namespace

''' <summary>In the global namespace, so InitializeInstance is reachable unqualified.</summary>
Public Module ProtectionHooks

    Public Sub InitializeInstance(instance As Object)
    End Sub

End Module
