Imports System.Runtime.CompilerServices
Imports Welmero.Components

Namespace quameVik
''' <summary>
''' The other version's "go to" of its main window (the shortcut buttons of
''' frmSummary.DownloadAndShortcuts), done with what the program has: the photo tab of the device
''' page, the ringtone maker; the program has no place for the other actions, and they lead nowhere
''' (as the other version's GotoItem leads nowhere when no menu button stands for the action).
''' </summary>
Friend Module IApplicationGotoExtensions

    <Extension()>
    Friend Sub GotoItem(ByVal application As IApplication, ByVal actType As ActionFuncType)
        Select Case actType
            Case ActionFuncType.Photo
                Dim main As Welmero.AppUnion.MainForm = TryCast(application, Welmero.AppUnion.MainForm)
                If main Is Nothing Then Return
                For Each c As Control In main.pnlFormContainer.Controls
                    Dim page As Welmero.AppUnion.iPhoneDeviceForm = TryCast(c, Welmero.AppUnion.iPhoneDeviceForm)
                    If page IsNot Nothing Then
                        application.ShowSubForm(page.Name)
                        page.ShowTab(page.Device.Identifier & ".Photo")
                        Return
                    End If
                Next
            Case ActionFuncType.RingtoneEditor
                Dim maker As New Welmero.AppUnion.RingMakerForm(application)
                maker.Show(TryCast(application, IWin32Window))
        End Select
    End Sub

End Module
End Namespace
