' Sets up and tears down the media form's controls and background work. InitControls runs the base
' setup, makes the main panel fill the form outside the designer, loads the media list and sets
' the panel state. SetInterface fills captions and tooltips from Language strings. On closing,
' BeforeFormClose cancels the file-check worker, closes the voice memo database and calls
' AbortThread, and only then hands off to the base class.
#Region "Using directives"
Imports quameVik.CoreMedia
Imports quameVik.CoreMedia.MediaData
Imports Welmero.Components
Imports Welmero.CoreFoundation.DataBind
Imports Welmero.CoreFoundation.[Event]
Imports Welmero.CoreFoundation.FoundationBase
#End Region

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits quameVik.frmDeviceBase

#Region "Windows Form Designer generated code "
    Protected WithEvents pnlContainer As System.Windows.Forms.Panel
    Public WithEvents tvwDevice As Welmero.Components.tbTreeView
    Public WithEvents pnlMain As System.Windows.Forms.Panel
    Protected WithEvents dgvDetail As tbDataGridViewEx
#End Region

#Region "Methods"
#Region "Interface"
    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        ' Docking and z-order are skipped in the designer so the designed layout stays editable;
        ' BringToFront keeps the filled panel above sibling controls.
        If Not Me.DesignMode Then
            Me.pnlMain.Dock = DockStyle.Fill

            Me.pnlMain.BringToFront()
        End If
        InitMediaList()
        SetPanel(False)
        If Welmero.CoreFoundation.Common.RunInChina Then
            Welmero.CoreFoundation.Common.SetImageLocation(pbLoading, My.Resources.Loading)
        End If
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.btnReload.tbToolTip = Language.GetString(Constants.lngDeviceLoadToolTip)
        Me.txtSearch.SearchTipText = Language.GetString("lngSearch")
        Me.tsmiAll.Text = Language.GetString("lngAllFields")
        Me.tsmiTitle.Text = Language.GetString("lngTitle")
        Me.tsmiArtist.Text = Language.GetString("lngArtist")
        Me.tsmiAlbum.Text = Language.GetString("lngAlbum")

        Me.lblLoading.Text = Language.GetString("lngLoading")
        Me.dgvDetail.tbNoDataText = ""

        Me.btnImport.Text = Language.GetString(Constants.lngImport)
        Me.btnExport.Text = Language.GetString(Constants.lngExport)
        Me.tbButton2.Text = Language.GetString("lngPurchaseDeviceLearnMore")
        ' Menu items reuse the button captions already looked up, so each pair shows the same
        ' text.
        Me.tsmiImport.Text = Me.btnImport.Text
        Me.tsmiExport.Text = Me.btnExport.Text
        Me.tsmiDelete.Text = Me.tbButton2.Text

        Me.tsmiCorrectionMusicLRC.Text = Language.GetString(Constants.lngCorrectionMusicLRC)
        Me.tsmiCorrectionMusicID3.Text = Language.GetString(Constants.lngCorrectionMusicID3)
        Me.tsmiPlay.Text = Language.GetString(Constants.lngPlay)
        Me.tsmiRefresh.Text = Language.GetString(Constants.lngRefresh)
        Me.btnCheck.Text = Language.GetString(Constants.lngCheck)
    End Sub
#End Region

#Region "Other"
    Protected Sub AbortThread()
        ' CancelAsync only asks the worker to stop, so the worker can still be running when this
        ' method returns.
        If (Me.bgwReload.IsBusy) Then
            Me.bgwReload.CancelAsync()
        End If

        For Each objThread As System.Threading.Thread In mListSyncThread
            ' Each thread has its own Try so a failure on one thread does not stop the rest from
            ' being handled.
            Try
                If objThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    objThread.Abort()
                End If
                System.Windows.Forms.Application.DoEvents()
            Catch ex As Exception

            End Try
        Next
        ' Clearing the list means a later call does nothing to threads that were already handled.
        mListSyncThread.Clear()
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        If bgwCheckFilesExist.IsBusy Then
            Call bgwCheckFilesExist.CancelAsync()
        End If
        If Not mVoiceMemoDB Is Nothing Then
            mVoiceMemoDB.Close()
        End If
        ' Background work is stopped before the base close runs.
        AbortThread()
        MyBase.BeforeFormClose(pblnCancelClose)
    End Sub
#End Region
#End Region

End Class
End Namespace
