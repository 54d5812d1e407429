' Holds the designer-side declarations of the application's main window: disposal of designer
' components, event-bound controls and a background worker, and private state for plugins, login,
' upgrade, splash fading, mini mode and resizing. It also declares Win32 imports. None of these
' fields carry logic here. The Shared members keep one value for every instance of the form.
Imports Welmero.Kernel
Imports Welmero.Utils
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Resources
Imports System.ComponentModel.Design
Imports System.Web.HttpUtility
Imports System.Runtime.InteropServices
Imports System.Threading

Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits tbBaseGuiForm
    Implements IApplication

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is true. A finalizer-path call skips
        ' them, and components stays Nothing if the designer created none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed last, whatever the disposing flag says, so its own cleanup
        ' runs after this class's components are gone.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this worker, and assigning a new worker moves those
    ''' handlers to it.
    ''' </summary>
    Friend WithEvents bgwSendData As System.ComponentModel.BackgroundWorker
    Friend WithEvents picSina As System.Windows.Forms.PictureBox
    Friend WithEvents tss4 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Being Shared, the language interface can be read without a form instance.
    ''' </summary>
    Public Shared mLanguageInterface As LanguageInterface
    Private ServiceManager As ServiceContainer
    Private dictToolBars As Dictionary(Of String, tbMainToolBar)
    Private pluginPlayer As IPluginPlayer
    Private pluginRadio As IPluginRadio
    Private pluginLyrics As IPluginLyrics
    Private pluginWeiBo As IPluginSinaWeiBo
    Private pluginWeiBo2 As IPluginSinaWeiBo
    ''' <summary>
    ''' 登陆插件接口
    ''' </summary>
    Public _pluginLogin As IPluginLogin
    Private isFormFromResource As Boolean
    Private frmUpgrade As LiveUpdateForm

    ''' <summary>
    ''' 是否也处于第一次加载中
    ''' </summary>
    Private isFirstLoaded As Boolean
    Private bg As Color
    Private isResizing As Boolean
    Private SplitBorder As Integer
    Private strPackageURL As String
    Private startTime As Date
    Private startPrompt As String
    Private rawPackageURL As String
    Private rawBuildVersion As String
    Private rawBuildSerial As Double
    Private threadAnalyse As Thread
    Private isAnalyseThreadRunning As Boolean
    Private splashFadeCount As Integer
    Private frmMiniMain As frmMini
    Private isInMiniMode As Boolean
    Private isUserNeedToUpgrade As Boolean
    Public Shared STRNOFRAMEIDENTIFIER As String
    Public Shared IsNoFrame As Boolean
    ''' <summary>
    ''' 升级按钮是否闪烁
    ''' </summary>
    ''' <remarks></remarks>
    Private isUpgradeFlashing As Boolean
    Private mFormClosingHandler As FormClosingEventHandler
    Private mEventHandler As EventHandler

    ''' <summary>
    ''' 登陆窗口
    ''' </summary>
    ''' <remarks></remarks>
    Private frmLogin As tbLoginInfoForm

    ''' <summary>
    ''' 是否可以显示迷你界面
    ''' </summary>
    ''' <remarks></remarks>
    Private isShowMiniFlag As Boolean

    ''' <summary>
    ''' Event and flag values for SHChangeNotify, given in decimal instead of hex.
    ''' </summary>
    Private Const SHCNE_ASSOCCHANGED As Integer = 134217728
    Private Const SHCNF_FLUSHNOWAIT As Integer = 8192

    ''' <summary>
    ''' Sizes and the process handle are declared as 32-bit Integer, so values from
    ''' GetCurrentProcess pass straight through.
    ''' </summary>
    Private Declare Auto Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal process As Integer, _
    ByVal minimumWorkingSetSize As Integer, _
    ByVal maximumWorkingSetSize As Integer) As Boolean

    Private Declare Auto Function GetCurrentProcess Lib "kernel32.dll" () As Integer

    ''' <summary>
    ''' Declared as a Sub, so the shell call's result is never seen.
    ''' </summary>
    Private Declare Sub SHChangeNotify Lib "shell32.dll" (ByVal wEventId As Integer, _
    ByVal uFlags As Integer, _
    ByVal dwItem1 As Integer, _
    ByVal dwItem2 As Integer)
End Class
End Namespace
