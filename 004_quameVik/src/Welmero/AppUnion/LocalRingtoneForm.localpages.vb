Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class LocalRingtoneForm

    ''' <summary>
    ''' The page of the ringtones in the ringtone folder, a music list of BaseMusicForm.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal functionMappingKey As FunctionKey, ByVal isDevice As Boolean)
        MyBase.New(application, functionMappingKey, isDevice)
        InitializeComponent()
        mdb = MusicDB.Instance()
    End Sub

End Class
End Namespace
