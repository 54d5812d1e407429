' Handles the contact form's group, sync and file actions: pasting selected rows into a contact
' group, removing them from the current group, exporting contacts as vCard or to a database file,
' importing or restoring from database files, syncing with the device, and drawing the contact
' photo. Grid rows carry their Contact in the row Tag, and group menu items carry their
' ContactGroup in the item Tag. Actions that change data first record the operation kind in m_et,
' then hand off to a form helper such as AddContactsToGroup, RemoveContactsFromGroup, LoadDataByDB
' or SendToDevice. A cancelled file dialog returns before m_et is set.
Imports quameVik
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components


Namespace Welmero.AppUnion
    Partial Public Class ContactForm
        Inherits tbBaseGuiForm

#Region " 私有成员 "

        ''' <summary>
        ''' Application host, used here to show the main tip message after exports and a successful
        ''' sync.
        ''' </summary>
        Private m_app As IApplication

        ''' <summary>
        ''' Device whose name goes into the suggested backup file name.
        ''' </summary>
        Private m_device As iPhoneDevice

        ''' <summary>
        ''' Contact store that syncs, saves to a database file and is passed to the vCard export.
        ''' </summary>
        Private m_cont As iPhoneContact

        ''' <summary>
        ''' Operation kind, set just before each hand-off to a loading, restore or group helper.
        ''' </summary>
        Private m_et As ContactEventType

        ''' <summary>
        ''' Cleared at the start of a sync.
        ''' </summary>
        Private m_leave As Boolean

#End Region

#Region " 事件 "

#Region " 右键菜单 "

        ''' <summary>
        ''' 添加选中联系人到分组
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub mniPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

            ' The clicked menu item's Tag holds the target group.
            Dim cg As ContactGroup = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, ContactGroup)

            Dim cons As New List(Of Contact)

            Dim move As Boolean = False

            ' Contacts already in the group are skipped. For example, if three rows are selected
            ' and one is already a member, two identifiers are added and two contacts are passed
            ' on.
            For Each row As tbDataGridViewRow In dgvContacts.SelectedRows
                Dim con As Contact = CType(row.Tag, [Contact])
                If (cg.Members.Contains(con.Identifier)) _
                    Then Continue For

                cg.Members.Add(con.[Identifier])
                cons.Add(con)
                move = True
            Next

            ' If nothing new was added, the group stays unmarked and no helper runs.
            If (move) Then
                cg.ChangeType = ChangeType.Modify
            Else
                Return
            End If


            m_et = ContactEventType.Plain
            AddContactsToGroup(cons, cg)

        End Sub

        Private Sub RemoveFromClipBoard(ByVal index As Integer)

            ' With an empty grid, the detail panel is cleared and the contact buttons are
            ' disabled. Otherwise an index past the last row is clamped, so index 5 with 3 rows
            ' becomes 2.
            If (dgvContacts.RowCount = 0) Then
                ShowContactDetail(Nothing)
                SetContactButtonsEnabled(False)
            Else
                If (index > dgvContacts.RowCount - 1) Then
                    index = dgvContacts.RowCount - 1
                End If

                RemoveDataGridViewRow(dgvContacts, index)
            End If

            ' The count is refreshed in both branches.
            UpdateContactCount()

        End Sub

        ''' <summary>
        ''' 从当前分组移除联系人
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub HoveContact()

            ' Nothing happens without a selection. In the confirmation box Cancel (Button2) is the
            ' default, so a quick Enter keeps the members.
            If (dgvContacts.SelectedRows.Count = 0) Then Return

            If (MessageBox.Show(Language.GetString(479), Language.GetString(480), System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Cancel) Then Return

            ' The group is the one selected in the tree view.
            Dim cg As ContactGroup = DirectCast(tvGroups.SelectedNode.Tag, ContactGroup)

            cg.ChangeType = ChangeType.Modify

            For Each row As DataGridViewRow In dgvContacts.SelectedRows
                Dim con As Contact = CType(row.Tag, [Contact])

                ' Contacts whose ChangeType is Add are left in Members at this step.
                If (con.ChangeType <> ChangeType.Add) Then
                    cg.Members.Remove(con.[Identifier])
                End If
            Next

            ' The event type must be set before RemoveContactsFromGroup, which runs after it.
            m_et = ContactEventType.RemoveFromGroup
            RemoveContactsFromGroup(cg)

        End Sub

        ''' <summary>
        ''' 导出为vCard
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ExportAsvCard(Optional ByVal all As Boolean = False)

            Dim fbd As New FolderBrowserDialog()
            If (fbd.ShowDialog() <> DialogResult.OK) Then Return

            Dim cons As New List(Of Contact)

            ' With all set, every grid row is exported; otherwise only the selected rows are.
            If (all) Then
                For Each row As DataGridViewRow In dgvContacts.Rows
                    cons.Add(CType(row.Tag, [Contact]))
                Next
            Else
                For Each row As DataGridViewRow In dgvContacts.SelectedRows
                    cons.Add(CType(row.Tag, [Contact]))
                Next
            End If

            ContactHelper.ExportTovCard(fbd.SelectedPath, cons, m_cont)

            Common.OpenExplorer(fbd.SelectedPath)

            m_app.ShowMainTipForm(Language.GetString(649))

        End Sub

#End Region

        ''' <summary>
        ''' 同步联系人
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub SyncContacts()

            Dim succeed As Boolean

            ' The toolbar is disabled before the blocking Sync call, which reports progress and
            ' conflicts through the two callbacks and returns a success flag.
            m_leave = False

            SetToolbarEnabled(False)

            pnlSimple.SendToBack()

            pnlBubble.Visible = False

            succeed = m_cont.Sync(New SyncEventHandler(AddressOf m_cont_SyncCurrentChanged), New SyncConflictEventHandler(AddressOf m_cont_SyncConflictOccured))

            ' The progress panel is hidden and the form re-enabled whether or not the sync
            ' succeeded.
            pnlProgress.Visible = False

            SetFormEnabled(True)

            If (succeed) Then
                m_app.ShowMainTipForm(Language.GetString(""))
            End If

        End Sub

        ''' <summary>
        ''' 打开导出对话框,导出已选联系人到文件
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ExportToDB()

            Dim sfd As New SaveFileDialog()

            sfd.Filter = [String].Concat(My.Resources.DbFileFilter, "|", Language.GetString(644))

            ' The suggested name combines today's date as yyyy-MM-dd with the device name passed
            ' through Common.ReplaceWinIllegalName.
            sfd.FileName = [String].Format("Contact_Backup_Mobisyncpro_{0}_{1}.db", DateTime.Now.ToString("yyyy-MM-dd"), Common.ReplaceWinIllegalName(m_device.DeviceName))

            sfd.InitialDirectory = Folder.BackupFolder

            If (sfd.ShowDialog() <> DialogResult.OK) Then Return

            m_cont.SaveToDB(sfd.FileName)

            Common.OpenExplorer(sfd.FileName)

            m_app.ShowMainTipForm(Language.GetString(649))

        End Sub

        ''' <summary>
        ''' 打开导入对话框,从文件导入联系人到通信录
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ImportFromDB()

            ' Editing mode is closed before the dialog opens, so it is closed even if the user
            ' cancels.
            CloseEditingMode(False, Nothing)

            Dim ofd As New OpenFileDialog()

            ofd.Filter = [String].Concat(My.Resources.DbFileFilter, "|", My.Resources.AllFileFilter)
            ' Several database files can be chosen and loaded in one call.
            ofd.Multiselect = True

            If (ofd.ShowDialog() <> DialogResult.OK) Then Return

            m_et = ContactEventType.Import

            LoadDataByDB(ofd.FileNames)

        End Sub

        ''' <summary>
        ''' 重新手工同步 - 导入
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub m_cont_ImportByManual0()

            CloseEditingMode(False, Nothing)

            m_et = ContactEventType.ImportByManual

            ' LoadDataByDB gets Nothing instead of file names for this manual re-import.
            LoadDataByDB(Nothing)

        End Sub

        ''' <summary>
        ''' 重新手工同步 - 备份
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub m_cont_BackupByManual0()

            CloseEditingMode(False, Nothing)

            Dim ofd As New OpenFileDialog()

            ofd.Filter = [String].Concat(My.Resources.DbFileFilter, "|", Language.GetString(644))
            ofd.InitialDirectory = Folder.BackupFolder

            If (ofd.ShowDialog() <> DialogResult.OK) Then Return

            m_et = ContactEventType.Restore

            ' The chosen backup file is sent to the device as a restore.
            SendToDevice(ofd.FileName)

        End Sub

        ''' <summary>
        ''' 设置显示图片
        ''' </summary>
        ''' <param name="image"></param>
        ''' <remarks></remarks>
        Private Sub SetContactPhoto(ByVal image As Image)

            ' The previous image is captured before being replaced and disposed afterwards.
            Dim oldImage As Image = picImage.Image

            If (image IsNot Nothing) Then
                picPhoto.Image = DrawPhoto(image)
            Else
                picImage.Image = Nothing
            End If

            If (oldImage IsNot Nothing) Then
                oldImage.Dispose()
            End If

            picImage.Image = image

        End Sub

        ''' <summary>
        ''' 绘制图片
        ''' </summary>
        ''' <param name="image"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function DrawPhoto(image As Image) As Object

            ' The source rectangle is the largest centred square of the photo. A 300x200 image
            ' gives side 200, starting at (50,0).
            Dim cleanOutBounds As Integer = 0

            Dim height As Integer = 0

            If (image.Width > image.Height) Then
                cleanOutBounds = image.Height

                height = image.Height
            Else
                cleanOutBounds = image.Width

                height = image.Width
            End If

            Dim outer As New Rectangle((image.Width - cleanOutBounds) \ 2, (image.Height - height) \ 2, cleanOutBounds, height)

            Dim bmp As New Bitmap(picImage.Width, picImage.Height)

            Dim gra As Graphics = Graphics.FromImage(bmp)

            Dim defaultImage As Image = My.Resources.contact_default

            '绘制默认图片

            gra.DrawImage(defaultImage, New Rectangle(0, 0, bmp.Width, bmp.Height), New Rectangle(0, 0, defaultImage.Width, defaultImage.Width), GraphicsUnit.Pixel)

            ' The photo area is inset from the frame by 5 on the left and right, 4 at the top and
            ' 6 at the bottom. A 100x100 box gives 90x90 at (5,4).
            Dim inner As New Rectangle(5, 4, bmp.Width - 5 - 5, bmp.Height - 4 - 6)

            gra.FillRectangle(Brushes.WhiteSmoke, inner)

            Dim size As Size = inner.Size

            Dim imageRect As New Rectangle(0, 0, image.Width, image.Height)

            ' A photo smaller than the inner area in both dimensions is drawn centred at its own
            ' size instead of being scaled. A 40x30 image in a 90x90 area at (5,4) lands at
            ' (30,34,40,30).
            If (image.Width < size.Width AndAlso image.Height < size.Height) Then
                inner = New Rectangle(inner.X + (inner.Width - imageRect.Width) \ 2, inner.Y + (inner.Height - imageRect.Height) \ 2, imageRect.Width, imageRect.Height)
                outer = imageRect
            End If

            gra.DrawImage(image, inner, outer, GraphicsUnit.Pixel)

            ' Only the Graphics is disposed here; the returned bitmap belongs to the caller.
            gra.Dispose()
            Return bmp

        End Function

#End Region

    End Class
End Namespace
