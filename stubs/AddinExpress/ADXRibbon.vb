' Stand-in for the Add-in Express ribbon library, written for this project: the ribbon tab, group,
' button, separator, gallery and gallery item as plain components that keep what is set on them.
' Nothing is drawn here: the host shows them, and calls PerformClick or PerformAction to press one.
' Like a ribbon, a disabled button or gallery raises nothing.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace AddinExpress.MSO

    Public Enum ADXRibbons
        msrPowerPointPresentation = 1
    End Enum

    Public Enum ADXRibbonXControlSize
        Regular = 0
        Large = 1
    End Enum

    ' What a ribbon handler is told about the control that raised it.
    Public Interface IRibbonControl
        ReadOnly Property Id As String
        ReadOnly Property Tag As String
        ReadOnly Property Context As Object
    End Interface

    Friend Class RibbonControlInfo
        Implements IRibbonControl

        Private ReadOnly _id As String

        Public Sub New(ByVal id As String)
            _id = id
        End Sub

        Public ReadOnly Property Id As String Implements IRibbonControl.Id
            Get
                Return _id
            End Get
        End Property

        Public ReadOnly Property Tag As String Implements IRibbonControl.Tag
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property Context As Object Implements IRibbonControl.Context
            Get
                Return Nothing
            End Get
        End Property
    End Class

    ' What every ribbon control here has.
    Public MustInherit Class ADXRibbonComponent
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            MyBase.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Caption As String = ""
        Public Property Id As String = ""
        Public Property Ribbons As ADXRibbons
        Public Property ImageTransparentColor As Color
    End Class

    Public Class ADXRibbonTab
        Inherits ADXRibbonComponent

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public ReadOnly Property Controls As New List(Of ADXRibbonComponent)
    End Class

    Public Class ADXRibbonGroup
        Inherits ADXRibbonComponent

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public ReadOnly Property Controls As New List(Of ADXRibbonComponent)
    End Class

    Public Class ADXRibbonSeparator
        Inherits ADXRibbonComponent

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonButton
        Inherits ADXRibbonComponent

        Public Event OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean)

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property Glyph As Image
        Public Property Enabled As Boolean = True
        Public Property Size As ADXRibbonXControlSize = ADXRibbonXControlSize.Regular

        ' Presses the button: raises OnClick (pressed is False, as for a plain button) unless it is disabled.
        Public Sub PerformClick()
            If Not Enabled Then Return
            RaiseEvent OnClick(Me, New RibbonControlInfo(Id), False)
        End Sub
    End Class

    Public Class ADXRibbonItem
        Inherits ADXRibbonComponent

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        ' Index of the item's picture in ImageList.
        Public Property Image As Integer = -1
        Public Property ImageList As ImageList
    End Class

    Public Class ADXRibbonGallery
        Inherits ADXRibbonComponent

        Public Event OnAction(ByVal sender As Object, ByVal control As IRibbonControl, ByVal selectedId As String, ByVal selectedIndex As Integer)

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property Glyph As Image
        Public Property Enabled As Boolean = True
        Public Property Rows As Integer
        Public ReadOnly Property Items As New List(Of ADXRibbonItem)

        ' Picks item selectedIndex (from 0): raises OnAction with the item's Id unless the gallery is
        ' disabled.
        Public Sub PerformAction(ByVal selectedIndex As Integer)
            If Not Enabled Then Return
            RaiseEvent OnAction(Me, New RibbonControlInfo(Id), Items(selectedIndex).Id, selectedIndex)
        End Sub
    End Class

End Namespace
