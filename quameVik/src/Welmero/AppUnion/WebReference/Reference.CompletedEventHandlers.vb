Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Welmero.AppUnion.WebReference
   
    
    ''' <summary>
    ''' Each delegate handles completion of one asynchronous call on the statistics web service and
    ''' receives the event-args type made for that call only.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetInstallListCompletedEventHandler(ByVal sender As Object, ByVal e As GetInstallListCompletedEventArgs)
    
    ''' <summary>
    ''' Signals that a SoftUpdate call has finished; the second parameter is typed to
    ''' SoftUpdateCompletedEventArgs, so a handler reads that operation's outcome without a cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub SoftUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As SoftUpdateCompletedEventArgs)
    
    ''' <summary>
    ''' LoginLog completion handler; like every delegate here it is a Sub, so anything the call
    ''' yields reaches the subscriber only through its event-args object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub LoginLogCompletedEventHandler(ByVal sender As Object, ByVal e As LoginLogCompletedEventArgs)
    
    ''' <summary>
    ''' AppListLog completion; the sender parameter is plain Object, so a handler that needs the
    ''' object that raised the event must cast it itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub AppListLogCompletedEventHandler(ByVal sender As Object, ByVal e As AppListLogCompletedEventArgs)
    
    ''' <summary>
    ''' SuccInstallLog, Log2 and Log3 are separate operations, as are the three WarrantLogLog
    ''' variants; pair each handler with its own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub SuccInstallLog3CompletedEventHandler(ByVal sender As Object, ByVal e As SuccInstallLog3CompletedEventArgs)
    
    ''' <summary>
    ''' Third WarrantLogLog variant; the attribute only records the generating tool and its version
    ''' and has no effect on how the delegate is invoked.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub WarrantLogLog3CompletedEventHandler(ByVal sender As Object, ByVal e As WarrantLogLog3CompletedEventArgs)
    
    ''' <summary>
    ''' The ForZJ download-URL handlers are distinct delegate types from their plain counterparts,
    ''' so each completion is subscribed separately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetTuiVer_DownloadUrlForZJCompletedEventHandler(ByVal sender As Object, ByVal e As GetTuiVer_DownloadUrlForZJCompletedEventArgs)
    
    ''' <summary>
    ''' Completion for GetTBSuccDownloadOrInstall; one handler method can serve several sources
    ''' because the sender argument identifies which one raised it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetTBSuccDownloadOrInstallCompletedEventHandler(ByVal sender As Object, ByVal e As GetTBSuccDownloadOrInstallCompletedEventArgs)
    
    ''' <summary>
    ''' Plain GetTuiVer_DownloadUrl completion, paired with GetTuiVer_DownloadUrlCompletedEventArgs
    ''' rather than the ForZJ args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetTuiVer_DownloadUrlCompletedEventHandler(ByVal sender As Object, ByVal e As GetTuiVer_DownloadUrlCompletedEventArgs)
    
    ''' <summary>
    ''' Second WarrantLogLog variant, typed to WarrantLogLog2CompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub WarrantLogLog2CompletedEventHandler(ByVal sender As Object, ByVal e As WarrantLogLog2CompletedEventArgs)
    
    ''' <summary>
    ''' GetTuiStoreDownloadUrl completion; its ForZJ counterpart has its own delegate type below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetTuiStoreDownloadUrlCompletedEventHandler(ByVal sender As Object, ByVal e As GetTuiStoreDownloadUrlCompletedEventArgs)
    
    ''' <summary>
    ''' The unsuffixed WarrantLogLog completion; these delegates are Public, so renaming one breaks
    ''' every event declaration and handler elsewhere that names it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub WarrantLogLogCompletedEventHandler(ByVal sender As Object, ByVal e As WarrantLogLogCompletedEventArgs)
    
    ''' <summary>
    ''' GetTuiStoreDownloadUrlForZJ completion, typed to its own ForZJ args class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetTuiStoreDownloadUrlForZJCompletedEventHandler(ByVal sender As Object, ByVal e As GetTuiStoreDownloadUrlForZJCompletedEventArgs)
    
    ''' <summary>
    ''' SuccInstallLog2 completion; delegates are multicast, so several handlers attached to one
    ''' event run one after another in the order they were attached.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub SuccInstallLog2CompletedEventHandler(ByVal sender As Object, ByVal e As SuccInstallLog2CompletedEventArgs)
    
    ''' <summary>
    ''' The unsuffixed SuccInstallLog completion; being Public, it lets code outside this namespace
    ''' declare handlers with the matching signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub SuccInstallLogCompletedEventHandler(ByVal sender As Object, ByVal e As SuccInstallLogCompletedEventArgs)
    
End Namespace
