Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class IconSort

    ''' <summary>
    ''' oldFirmware: the phone runs a firmware before 5.0, whose home screen drops an empty page, so
    ''' the choice to leave the first page empty is not offered.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal oldFirmware As Boolean)
        MyBase.New()
        InitializeComponent()
        IApp = application
        Me.Language = application.Language
        chkSetFirstPageEmpty.Visible = Not oldFirmware
    End Sub

End Class
End Namespace
