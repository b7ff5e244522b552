Option Explicit On
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic


Namespace weltaTro

  ''' <summary>
  ''' Its child components live in a designer-made container and are disposed along with this
  ''' component.
  ''' </summary>
  Public Class CustomTabControl
    Inherits System.ComponentModel.Component

#Region " Component Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
      MyBase.New()

      'This call is required by the Component Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

  End Class
End Namespace
