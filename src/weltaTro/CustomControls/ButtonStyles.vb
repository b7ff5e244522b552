Namespace weltaTro.CustomControls

    ''' <summary>
    ''' Colour scheme of BaseButton and CustomButton.
    ''' </summary>
    Public Enum ButtonStyles
        [Default]
        Red
    End Enum

End Namespace
