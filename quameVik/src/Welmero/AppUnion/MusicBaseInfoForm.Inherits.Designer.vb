Namespace Welmero.AppUnion
Partial Class MusicBaseInfoForm
    Inherits Components.tbBaseGuiForm

End Class
End Namespace
