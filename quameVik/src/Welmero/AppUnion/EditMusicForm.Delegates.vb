' Declares a private no-argument delegate type for EditMusicForm.
Namespace Welmero.AppUnion
Partial Public Class EditMusicForm
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Fits any Sub that takes no parameters and returns nothing.
    ''' </summary>
    Private Delegate Sub NoArgsCallback()

End Class
End Namespace
