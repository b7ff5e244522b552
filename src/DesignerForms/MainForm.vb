Namespace DesignerForms
Partial Class MainForm

End Class
End Namespace
