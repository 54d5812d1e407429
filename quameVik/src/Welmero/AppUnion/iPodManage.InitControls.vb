' Sets up a device-specific media management form and handles its splitter, grid and drag events.
' InitControls finds this device's child node under the iPod management tree node and opens a
' voice memos database for the device. SetInterface fills control captions from the language table
' by key and aligns the books button beside its label. BeforeFormClose raises the selecting flag,
' cancels the background file check if it is running and disposes the voice memos database before
' the base close logic runs. Dragging the splitter resizes the first column of the main layout,
' clamped at both ends by the minimum width.
Imports System.Text
Imports System.ComponentModel
Imports Welmero.Utils
Imports Welmero.Work
Imports Welmero.Components
Imports Welmero.SoftDog
Imports Welmero.Device
Imports Welmero.DB.Table
Imports Welmero.MediaLib
Imports Welmero.AppUnion.Dialogs

Namespace Welmero.AppUnion
    Partial Public Class iPodManage
        Inherits tbBaseGuiForm

#Region " Windows 窗体设计器生成的代码 "

#End Region



        ''' <summary>
        ''' Child node for the current device, looked up by the device name.
        ''' </summary>
        Private iNode As tbTreeNode
        Private iSelectingSoftware As Boolean


        ''' <summary>
        ''' Mouse position recorded when a splitter drag starts; each move measures its offset from
        ''' this point.
        ''' </summary>
        Private SpliterMouseDownLocation As Point
        Private SpliterMoving As Boolean


        ''' <summary>
        ''' Narrowest width allowed for the first column and also the space kept free to its right.
        ''' </summary>
        Private minSpliterLocation As Integer

        Protected Overrides Sub InitControls()
            BindDetailTitles()

            ' The null-conditional call leaves iNode as Nothing when the parent node lookup
            ' returns Nothing.
            iNode = DirectCast(mApplication.MainTreeView.Nodes(Constants.Nodes.iPodManage), tbTreeNode)?.ChildNodes(mDevice.Name)

            mVoiceMemosDB = New VoiceMemosDB(mDevice)

            Me.InitICE("00001.040")
            Me.UpdateButtonStatus(False)

            Try
                ' If building this font throws, the label falls back to Times New Roman at the
                ' same size.
                Me.lblBooksTitle.Font = New Font("浠垮畫_GB2312", 28)
            Catch ex As Exception
                Me.lblBooksTitle.Font = New Font("Times New Roman", 28)
            End Try

        End Sub
        Protected Overrides Sub SetInterface()
            Me.SetColumnTitles()

            Me.btnNewPlaylist.Text = Language.GetString("00001.021")
            Me.btnAdd.Text = Me.Language.GetString("00001.011")
            Me.btnDelete.Text = Me.Language.GetString("00001.012")

            Me.btnExport.Text = Language.GetString("00001.031")
            Me.btnReload.Text = Me.Language.GetString("00001.009")
            Me.btnPlay.Text = Language.GetString("00001.013")

            Me.btnSync.Text = Language.GetString("00001.048")
            Me.tsmiPlay.Text = Language.GetString("00001.033")
            Me.tsmiSync.Text = Language.GetString("00001.034")

            Me.tsmiDelete.Text = Me.Language.GetString("00001.032")
            Me.tsmiExport.Text = Me.Language.GetString("00001.031")
            Me.tsmiAddToPlaylist.Text = Me.Language.GetString("00001.030")
            Me.tsmiRemoveFromPlaylist.Text = Me.Language.GetString("00001.071")

            Me.tsmiSelectAll.Text = Me.Language.GetString("00001.057")
            Me.tsmiSelectInv.Text = Me.Language.GetString("00001.058")
            Me.tsmiSelectNone.Text = Me.Language.GetString("00001.059")
            Me.tsmiCheck.Text = Me.Language.GetString("00001.061")
            Me.btnCheck.Text = Me.Language.GetString("00001.060")

            Me.tsmiReload.Text = Language.GetString("00001.062")
            Me.btnDeletePlaylist.Text = Me.Language.GetString("00001.063")
            Me.lblTitle.Text = Me.Language.GetString("00001.064")

            lblMessage.Text = Language.GetString("00001.041")
            lblBooksTitle.Text = Language.GetString("00001.054")

            lblGetIBooks.Text = Language.GetString("00001.055")

            Me.btnGetIBooks.Text = Me.Language.GetString("00001.056")
            Me.lblBooksDescription.Text = Language.GetString("00001.065")

            Me.btnGetIBooks.Left = Me.lblGetIBooks.Right + 3
            ' Aligns the button's bottom with the label's bottom: a label at top 10 with height 20
            ' and a 16-high button puts the button top at 14.
            Me.btnGetIBooks.Top = Me.lblGetIBooks.Top + (Me.lblGetIBooks.Height - Me.btnGetIBooks.Height)
        End Sub
        Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
            iSelectingSoftware = True

            ' CancelAsync only requests a stop; the worker ends when it notices the pending
            ' cancellation.
            If bgwCheckFilesExist.IsBusy Then
                bgwCheckFilesExist.CancelAsync()
            End If

            ' Disposed before the base close so the database is released while the form is
            ' closing.
            If Me.mVoiceMemosDB IsNot Nothing Then
                mVoiceMemosDB.Dispose()
            End If

            MyBase.BeforeFormClose(pblnCancelClose)
        End Sub


        Private Sub SpliterMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            ' Resizes only during a drag with the left button held.
            If Not SpliterMoving Then Return

            If e.Button <> Windows.Forms.MouseButtons.Left Then Return

            Dim newWidth As Integer
            Dim delta As Integer
            delta = e.X - Me.SpliterMouseDownLocation.X
            ' Example: width 200, drag started at X 10, now at X 40, gives delta 30 and a new
            ' width of 230.
            newWidth = CInt(Me.tlpMain.ColumnStyles(0).Width + delta)
            If newWidth < minSpliterLocation Then
                newWidth = minSpliterLocation
            Else
                Dim maxSpliterLoacation As Integer
                ' With a layout 800 wide, a 4-wide splitter and a minimum of 150, any width of 646
                ' or more is clamped.
                maxSpliterLoacation = Me.tlpMain.Bounds.Width - Me.Spliter1.ClientRectangle.Width - minSpliterLocation
                If newWidth >= maxSpliterLoacation Then
                    newWidth = Me.tlpMain.ClientRectangle.Width - Me.Spliter1.ClientRectangle.Width - minSpliterLocation
                End If
            End If

            Me.tlpMain.ColumnStyles(0).Width = newWidth
        End Sub

        Private Sub SpliterMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Spliter1.MouseUp
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Ends the drag only when the left button is released.
                SpliterMoving = False
            End If
        End Sub

        Private Sub tbDataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
            Me.btnSync_Click()
        End Sub
        Private Sub tbDataGridView1_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
            ' RowIndex -1 is the header row, so header clicks open no menu.
            If Me.dgvDetail.SelectedRows.Count > 0 AndAlso e.RowIndex > -1 Then
                Me.ShowSelectionMenu(Me.dgvDetail.Rows(e.RowIndex))
            End If
        End Sub

        Private Sub ipodFiles_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
            ' Only file drops are accepted; for other data the drop effect is left unchanged.
            If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
                e.Effect = DragDropEffects.All
            End If
        End Sub

    End Class

End Namespace
