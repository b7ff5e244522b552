' Stand-in for the Add-in Express module library, written for this project: the add-in module base
' class and the enums the module sets. There is no Office host here: the host program sets
' HostApplication and calls RaiseAddinStartupComplete; registration does nothing.
Imports System.ComponentModel

Namespace AddinExpress.MSO

    Public Enum ADXOfficeHostApp
        ohaPowerPoint = 1
    End Enum

    Public Class ADXAddinModule
        Inherits Component

        Private Shared _current As ADXAddinModule
        Private _container As IContainer

        Public Event AddinStartupComplete(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            MyBase.New()
            _current = Me
        End Sub

        ' The module made last.
        Public Shared ReadOnly Property CurrentInstance() As ADXAddinModule
            Get
                Return _current
            End Get
        End Property

        ' The Office application object, handed in by the host.
        Public Property HostApplication As Object

        Public Property AddinName As String = ""

        Public Property SupportedApps As ADXOfficeHostApp

        ' "Software\" and the namespace of the module's type (its type name if it has none).
        Public ReadOnly Property RegistryKey() As String
            Get
                Dim name As String = Me.GetType().Namespace
                If String.IsNullOrEmpty(name) Then name = Me.GetType().Name
                Return "Software\" & name
            End Get
        End Property

        Public Overridable Function GetContainer() As IContainer
            If _container Is Nothing Then _container = New Container()
            Return _container
        End Function

        Public Overridable Sub UninstallControls()
        End Sub

        Public Shared Sub ADXRegister(ByVal t As Type)
        End Sub

        Public Shared Sub ADXUnregister(ByVal t As Type)
        End Sub

        ' Called by the host once the module and its ribbon controls are made.
        Public Sub RaiseAddinStartupComplete()
            RaiseEvent AddinStartupComplete(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
