Namespace weltaTro
Partial Class NumberBurnerNew
    Inherits System.Windows.Forms.Form

End Class
End Namespace
