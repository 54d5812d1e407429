Namespace quameVik
Partial Class frmMusicEdit
    Inherits Components.tbBaseGuiForm

End Class
End namespace
