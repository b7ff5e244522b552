' Picks group open and close button bitmaps by the screen DPI that DPIUtils reads and caches, each
' property testing thresholds from highest down.
Imports System.Drawing

Namespace weltaTro
Public NotInheritable Class DPIImages

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property GroupOpenButton As Image
        Get
            ' Order matters: at 150% scaling (DPI 144) the 192 test fails and the 144 branch wins,
            ' so a lower test placed first would catch higher DPIs.
            If DPIUtils.DPI >= 192 Then
                Return Global.Properties.Resources2.GetBitmap11()
            ElseIf DPIUtils.DPI >= 144 Then
                Return Global.Properties.Resources2.GetBitmap10()
            ElseIf DPIUtils.DPI >= 120 Then
                Return Global.Properties.Resources2.GetBitmap09()
            Else
                ' Any DPI below 120, including the standard 96, lands here.
                Return Global.Properties.Resources2.GetBitmap12()
            End If
        End Get
    End Property

    Public Shared ReadOnly Property GroupCloseButton As Image
        Get
            If DPIUtils.DPI >= 192 Then
                Return Global.Properties.Resources2.GetBitmap07()
            ElseIf DPIUtils.DPI >= 144 Then
                Return Global.Properties.Resources2.GetBitmap06()
            ElseIf DPIUtils.DPI >= 120 Then
                Return Global.Properties.Resources2.GetBitmap05()
            Else
                Return Global.Properties.Resources2.GetBitmap08()
            End If
        End Get
    End Property

End Class
End Namespace
