' Declares the callback types for the Completed events of a web-service client's asynchronous
' calls, one per operation, such as app and install lists, download URLs, login, software update,
' and install and warrant logs. Each handler receives the sender and an event-args object of the
' type that matches its operation. In the .NET event-based asynchronous pattern, a call named X
' raises XCompleted when it finishes. The handler is therefore where that call's outcome is read.
#Region "Web 引用"


Namespace quameVik.WebReference

    ''' <summary>
    ''' The attribute only records the tool named in it. It changes no behavior, and every delegate
    ''' in this region carries the same one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub AppListLogCompletedEventHandler(ByVal sender As Object, ByVal e As AppListLogCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub GetInstallListCompletedEventHandler(ByVal sender As Object, ByVal e As GetInstallListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub GetTBSuccDownloadOrInstallCompletedEventHandler(ByVal sender As Object, ByVal e As GetTBSuccDownloadOrInstallCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub GetTuiStoreDownloadUrlCompletedEventHandler(ByVal sender As Object, ByVal e As GetTuiStoreDownloadUrlCompletedEventArgs)

    ''' <summary>
    ''' The ForZJ variant takes its own args type, separate from GetTuiStoreDownloadUrl's, so its
    ''' handlers are declared apart from the plain variant's.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub GetTuiStoreDownloadUrlForZJCompletedEventHandler(ByVal sender As Object, ByVal e As GetTuiStoreDownloadUrlForZJCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub GetTuiVer_DownloadUrlCompletedEventHandler(ByVal sender As Object, ByVal e As GetTuiVer_DownloadUrlCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub GetTuiVer_DownloadUrlForZJCompletedEventHandler(ByVal sender As Object, ByVal e As GetTuiVer_DownloadUrlForZJCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub LoginLogCompletedEventHandler(ByVal sender As Object, ByVal e As LoginLogCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub SoftUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As SoftUpdateCompletedEventArgs)

    ''' <summary>
    ''' The numbered log variants 2 and 3 each have their own handler type alongside the unnumbered
    ''' one, and the WarrantLogLog delegates below follow the same pattern.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub SuccInstallLog2CompletedEventHandler(ByVal sender As Object, ByVal e As SuccInstallLog2CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub SuccInstallLog3CompletedEventHandler(ByVal sender As Object, ByVal e As SuccInstallLog3CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub SuccInstallLogCompletedEventHandler(ByVal sender As Object, ByVal e As SuccInstallLogCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub WarrantLogLog2CompletedEventHandler(ByVal sender As Object, ByVal e As WarrantLogLog2CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub WarrantLogLog3CompletedEventHandler(ByVal sender As Object, ByVal e As WarrantLogLog3CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub WarrantLogLogCompletedEventHandler(ByVal sender As Object, ByVal e As WarrantLogLogCompletedEventArgs)

End Namespace
#End Region 'Web 引用的结尾
