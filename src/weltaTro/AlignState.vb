Namespace weltaTro

''' <summary>
''' The corner or edge of a slide where AlignControl places the number.
''' </summary>
Public Enum AlignState
    TopLeft
    TopRight
    BottomLeft
    BottomCenter
    BottomRight
End Enum

End Namespace
