' Resolves download addresses for network-disk items before they download. StartAnalyse115Url
' builds an analysis object through CoreDownloadHelper, ties its completion to a page method found
' by reflection, marks the task's grid row and starts the analysis. When the analysis completes,
' the handler copies any resolved address into the item, starts the download and takes the next
' queued item, so analyses run one after another. The shared flag isAnalyseFileName is set while
' an analysis runs and is cleared when it ends or cannot start.
Imports System.Linq
Imports System.Reflection
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.Task

Namespace Welmero.AppUnion


Partial Public Class PageDownload
    Inherits tbBaseGuiForm


    Dim app As IApplication
    Dim downloader As MultiThreadDownload
    ''' <summary>
    ''' Task IDs whose analysis has started and whose completion handler has not yet run; the
    ''' handler removes the ID.
    ''' </summary>
    Dim taskIDList As List(Of Long)
    ''' <summary>
    ''' Pending items; each completed analysis dequeues and starts one of them.
    ''' </summary>
    Dim downloadRequestQueue As Queue(Of MultiThreadDownloadItem)
    ''' <summary>
    ''' Shared by every PageDownload instance, so one page's analysis state is visible to all of
    ''' them.
    ''' </summary>
    Private Shared isAnalyseFileName As Boolean


    Private Sub StartAnalyse115Url(downloadItem As MultiThreadDownloadItem)

        isAnalyseFileName = True
        Dim analyseForm As Object, name As String

        Try
            Dim src As NetDiskSource = Utility.CheckUrlIsNetDisk(downloadItem.ItemInfo.SourceUrl)
            analyseForm = CoreDownloadHelper.Instance(Me.app).Analyse115DownloadUrlForm(src, downloadItem, Me.Language, CType(Me.app, Form))
            name = String.Empty

            ' Looks for a public method of this page taking (Object, MultiThreadDownloadItem), a
            ' shape the completion handler below has; the first match's name is handed to the
            ' helper to bind the completion event.
            Dim pageType As Type = Me.GetType()
            Dim methods As MethodInfo() = pageType.GetMethods()
            If methods IsNot Nothing Then
                For Each method As MethodInfo In methods
                    Dim params As ParameterInfo() = method.GetParameters()
                    If params IsNot Nothing AndAlso params.Length = 2 AndAlso params(0).ParameterType Is GetType(Object) AndAlso params(1).ParameterType Is GetType(MultiThreadDownloadItem) Then
                        name = method.Name
                        Exit For
                    End If
                Next
            End If

            ' With no matching method the completion could not be reported, so the item downloads
            ' directly and the flag is released.
            If Len(name) = 0 Then

                downloader.Start(downloadItem)
                isAnalyseFileName = False
                Exit Sub

            End If
            CoreDownloadHelper.Instance(Me.app).LoadCompleteAsyncAnalyseUrlEvent(analyseForm, Me, name)

            ' Scans rows from the bottom and stops at the first whose tagged item has the same
            ' TaskID, showing a localized status in its file cell.
            For i As Integer = dgvTask.Rows.Count - 1 To 0 Step -1
                Dim curr As MultiThreadDownloadItem = DirectCast(dgvTask.Rows(i).Tag, MultiThreadDownloadItem)
                If curr.ItemInfo.TaskID = downloadItem.ItemInfo.TaskID Then
                    dgvTask.Rows(i).Cells("file").Value = SingleLanguageKeys(Me.Language, "解析文件名中1")
                    Exit For
                End If
            Next

            If Not Me.taskIDList.Contains(downloadItem.ItemInfo.TaskID) Then
                Me.taskIDList.Add(downloadItem.ItemInfo.TaskID)
            End If
            ' The analysis object is late bound, so AnalyseStart is resolved at run time; it runs
            ' only after the event is bound and the row is marked.
            With analyseForm
                .AnalyseStart()
            End With

        Catch ex As Exception

            CoreFoundation.Common.LogException(ex.ToString())
            ' As without a handler: the item downloads from its original address.
            downloader.Start(downloadItem)
            isAnalyseFileName = False

        End Try

    End Sub

    Public Sub Analyse115DownloadUrlForm_CompleteAsyncAnalyseUrlHandler(ByVal sender As Object, ByVal item As MultiThreadDownloadItem)
        Dim downloadUrls As List(Of KeyValuePair(Of String, String)), fileName As String = "", o As Object

        Try

            ' A disposed page returns at once, leaving the flag and the queue untouched.
            If Me.IsDisposed Then
                Return
            ElseIf taskIDList.Contains(item.ItemInfo.TaskID) Then

                Me.taskIDList.Remove(item.ItemInfo.TaskID)

            End If

            fileName = ""

            o = sender
            With o
                ' When the sender reports IsDownload, its Url replaces the item's Url and becomes
                ' the downloader's single address, paired with an empty string; otherwise the item
                ' keeps its original address.
                If .IsDownload = True Then
                    item.ItemInfo.Url = CStr(.Url)
                    downloadUrls = New List(Of KeyValuePair(Of String, String))()
                    downloadUrls.Add(New KeyValuePair(Of String, String)(CStr(.Url), ""))
                    Me.downloader.Update115DownloadUrls(item, downloadUrls)
                End If

                For i As Integer = dgvTask.Rows.Count - 1 To 0 Step -1
                    Dim grid As MultiThreadDownloadItem = CType(dgvTask.Rows(i).Tag, MultiThreadDownloadItem)
                    If grid.ItemInfo.TaskID = item.ItemInfo.TaskID Then
                        ' fileName is still empty here, so the status text set at start is
                        ' cleared.
                        dgvTask.Rows(i).Cells("File").Value = fileName
                        Exit For
                    End If
                Next
            End With

            Me.downloader.Start(item)

        Catch ex As Exception

            CoreFoundation.Common.LogException(ex.ToString())

        End Try

        ' Cleared even after a failure, so the next queued item can proceed; one item is dequeued
        ' per completion, which chains the analyses.
        Me.isAnalyseFileName = False

        If IsDisposed = False Then

            If Me.downloadRequestQueue.Count > 0 Then
                Me.StartAnalyse115Url(CType(Me.downloadRequestQueue.Dequeue(), MultiThreadDownloadItem))
            End If

        End If

    End Sub

End Class


End Namespace
