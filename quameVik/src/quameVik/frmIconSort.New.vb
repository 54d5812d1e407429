Imports Welmero.Components

Namespace quameVik
Partial Public Class frmIconSort

    ''' <summary>
    ''' The choices of the automatic sorting of the home screen; oldFirmware (a phone before 5.0,
    ''' whose home screen drops an empty page) hides the choice to leave the first page empty.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal oldFirmware As Boolean)
        MyBase.New()
        InitializeComponent()
        mApplication = application
        chkSetFirstPageEmpty.Visible = Not oldFirmware
    End Sub

End Class
End Namespace
