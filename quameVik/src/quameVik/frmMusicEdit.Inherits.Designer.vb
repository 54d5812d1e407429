Namespace quameVik
Partial Class frmMusicEdit
    Inherits Welmero.Components.tbBaseGuiForm

End Class
End namespace
