Namespace quameVik
Partial Class frmMusicEdit
    Inherits quameVik.Components.tbBaseGuiForm

End Class
End Namespace
