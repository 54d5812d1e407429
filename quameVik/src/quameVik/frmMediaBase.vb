' Declares the designer-managed half of a media form derived from frmDeviceBase: a timer, a search
' context menu, a tooltip, a background reload worker, loading-panel controls, and the state
' fields that the form's logic shares. The controls are declared WithEvents, so handlers in the
' partial class can bind to them with Handles clauses. Dispose releases the designer's component
' container before the base form cleans up.
Option Strict On
Imports Welmero.Components
Imports quameVik.Core
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB
Imports SharePodLib.PlayLists
Imports System.Threading
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Xml.XPath
Imports quameVik.Resources

Namespace quameVik

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mtrShowInfo As System.Windows.Forms.Timer
    Friend WithEvents cmsSearch As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmiAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArtist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgvTip As System.Windows.Forms.ToolTip
    Friend WithEvents tssl3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' BackgroundWorker raises DoWork on a thread-pool thread, so reload work there must not touch
    ''' these controls directly.
    ''' </summary>
    Friend WithEvents bgwReload As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox

    Protected mCancel As Boolean
    Protected mTotalSize As Long
    Protected mTranslateSize As Long
    Protected mMessageForm As frmFileExist
    Protected mIPod As IPod
    Protected mSelectMediaType As MediaType
    Protected mListSyncThread As List(Of Thread)
    Protected mCurrentTrack As Track
    Protected mHasCheckiTunesDllOffset As Boolean
    Protected mThreadiTunesDllOffset As Threading.Thread
    Protected mVoiceMemoDB As VoiceMemosDB
    Protected mIsDownloading As Boolean
    Protected mInstalled_iBook As Boolean
    Protected mIsLoad_iBook As Boolean
    Protected mIsCheckiBooks As Boolean
    Protected mLstUploadToPhoneVideoTemp As List(Of String)
    Protected mNodeDevice As tbTreeNode
    Protected mCorrectionMusic As String
    Protected mIsCorrectionMusicLRC As Boolean
    Protected mSelectKey As MediaKey
    Protected mDictKey As Dictionary(Of String, String)
    Protected mDictNewTrack As Dictionary(Of Long, Boolean)
    Protected mCurrentTrackIndex As Integer
    Protected mCurrentSyncIndex As Integer
    Protected mCanEnabled As Boolean
    Protected mFreeCapacity As Long
    Protected mRefreshCapacity As Boolean
    Protected mblnNoShowConverMessage As Boolean
    Protected mblnConvert As Boolean
    ''' <summary>
    ''' Unlike the Protected fields above, these four and the queue below are hidden from derived
    ''' forms.
    ''' </summary>
    Private mblnLoaded As Boolean
    Private mblnLoading As Boolean
    Private mLockObj As Object
    Private mblnWaiting As Boolean
    ''' <summary>
    ''' Each queued entry pairs a string with a MediaType, and entries come out in the order they
    ''' were added.
    ''' </summary>
    Private mQueueImportFiles As Queue(Of KeyValuePair(Of String, MediaType))

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, the call comes from the finalizer and managed objects must not
        ' be touched, and components stays Nothing if the designer never created it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in every case so frmDeviceBase releases its own resources even when components was
        ' Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
