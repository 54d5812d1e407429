' Declares the controls and private state fields of a form derived from frmDeviceBase, and
' overrides Dispose to release the designer component container. The WithEvents control fields let
' event handlers in other parts of this partial class bind through Handles clauses.
Imports System.Threading
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace quameVik
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSummary
    Inherits quameVik.frmDeviceBase

    ''' <summary>
    ''' Container released in Dispose; the Nothing check there allows this field to stay unset.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents makes any handler declared with Handles on this field attach automatically
    ''' whenever the field is assigned a control.
    ''' </summary>
    Friend WithEvents btnDisconnect As Welmero.Components.tbButton
    Friend WithEvents lblVersion As Welmero.Components.tbLabel
    Friend WithEvents btnApps As Welmero.Components.tbButton
    Friend WithEvents btnMusic As Welmero.Components.tbButton
    Friend WithEvents btnVideo As Welmero.Components.tbButton
    Friend WithEvents btnContacts As Welmero.Components.tbButton
    Friend WithEvents btnBooks As Welmero.Components.tbButton
    Friend WithEvents btnPhoto As Welmero.Components.tbButton
    Friend WithEvents btnSplit As Welmero.Components.tbButton
    Friend WithEvents btnRepair As Welmero.Components.tbButton
    Friend WithEvents btnTuiMC As Welmero.Components.tbButton
    ''' <summary>
    ''' BackgroundWorker runs its DoWork handler off the UI thread, while the Windows Forms timer
    ''' below raises Tick on the UI thread.
    ''' </summary>
    Friend WithEvents bgwTui As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmrTui As System.Windows.Forms.Timer
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents btnJump As Welmero.Components.tbButton
    Friend WithEvents btnTui As Welmero.Components.tbButton
    Friend WithEvents lblTuiProgress As Welmero.Components.tbLabel

    Private _thread As Thread
    Private _buffer As Byte()
    Private _summaryNode As tbTreeNode
    Private _repairing As Integer
    Private _deviceName As String
    Private _colorVariation As PHBDeviceColorVariation
    Private _deviceInfo As tbDeviceInfo
    Private _startCheckPasscodeEvent As Boolean
    Private _dcs As DeviceCapacityShow
    Private _appNameOfAAR As String
    Private _appNameZoon As String
    Private _downloader As MultiThreadDownload
    Private _installHelper As iPhoneInstallHelper
    Private _thdLoopCheckDevice As Thread
    Private bIsSpeedTesting As Boolean

    Private _frmDetail As frmDetail
    Private _currentButton As Welmero.Components.tbButton
    Private _threadWaitPhone As Thread

    Private _frmTuiLoading As Boolean

    Private _authorize As AuthorizeHelper    '授权服务
    Private _fileName As String
    Private _dtAppInstallChangeLocation As DataTable

    Private _waitingForTUI As Boolean
    Private _bigImageView As tbImageViewForm

    Private _thdForTUI As Thread
    Private _frmTongXin As frmPreview
    Private _waitingThread As Thread

    Private _hBitMap As Image

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True for an explicit Dispose call and False during finalization, when other
        ' managed objects may already be finalized and must not be touched.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        ' The base call runs in both cases, so frmDeviceBase and Form still release their own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
