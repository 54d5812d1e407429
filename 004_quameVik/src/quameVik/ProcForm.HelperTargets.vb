Namespace quameVik
Partial Public Class ProcForm

    ' The pass-through helpers of ProcForm.CallHelpers call ProcForm's methods under their obfuscated names.
    ' Each name is matched by the helper's name, its arguments and the place of its first call
    ' among the helpers (they follow ProcForm's members in order).

    ''' <summary>Constructor, after Instance(): the tray host's parts are joined.</summary>
    Private Sub MLvu7p5Jy()
        InitMainForm()
    End Sub

    ''' <summary>WndProc, the fixed payload: the main window comes forward.</summary>
    Private Sub tC0OQadGc()
        ShowMainForm()
    End Sub

    ''' <summary>ProcessAutoInstallArgs, first of its three (args, query) handlers.</summary>
    Private Sub ZEX29QI41(ByVal strArgs As String, ByVal strQuery As String)
        HandleListAction(strArgs, strQuery)
    End Sub

    ''' <summary>ProcessAutoInstallArgs, second of its three (args, query) handlers.</summary>
    Private Sub gn(ByVal strArgs As String, ByVal strQuery As String)
        HandleDecryptAction(strArgs, strQuery)
    End Sub

    ''' <summary>ProcessAutoInstallArgs, third of its three (args, query) handlers.</summary>
    Private Sub hQSq01PWq(ByVal strArgs As String, ByVal strQuery As String)
        HandleAnalyseAction(strArgs, strQuery)
    End Sub

    ''' <summary>The handlers' download of a package link (url, name, parameter).</summary>
    Private Sub dPcJcEaVS(ByVal strUrl As String, ByVal strName As String, ByVal strParam As String)
        DownloadApp(strUrl, strName, strParam)
    End Sub

    ''' <summary>The handlers' opening of a page link.</summary>
    Private Sub deMs3d1ET(ByVal strUrl As String)
        OpenWebPage(strUrl)
    End Sub

    ''' <summary>The handlers' fallback: the program's home site.</summary>
    Private Sub iRYU1kXWT()
        OpenDefaultSite()
    End Sub

    ''' <summary>HandleAnalyseAction with no data: the failure message.</summary>
    Private Sub go()
        ShowFailedMessage()
    End Sub

    ''' <summary>The update check's first step (bgWorker_DoWork).</summary>
    Private Sub AbtxM2ZiR()
        bgWorkerReady()
    End Sub

    ''' <summary>The update check's tip (shown tip, text).</summary>
    Private Sub wQ0bPj8s5(ByVal isSawTip As Boolean, ByVal msgTips As String)
        VersionManageCheck(isSawTip, msgTips)
    End Sub

    ''' <summary>tmrTimer_Tick's step beside the memory release (tick 11).</summary>
    Private Sub gt()
        CheckTuiExist()
    End Sub

    ''' <summary>tmrTimer_Tick's memory release.</summary>
    Private Sub gRbtdDJGB()
        WaitReleaseMemorySearch()
    End Sub

End Class
End Namespace

Namespace JBIYV5L05mQjUSbu5K
    ''' <summary>My.Application under its obfuscated name (ProcForm.CallHelpers reads its Info).</summary>
    Friend Class s16Lj6v86jl9MYiSqT
        Friend Shared Function tC0OQadGc() As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase
            Return My.Application
        End Function
    End Class
End Namespace
