Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class frmImportMusic
    Inherits tbBaseGuiForm

    Protected Overrides Sub SetInterface()
        wbJdQc4wJiTUZFpHAO7F(Me)
        Me.btnDel.tbText = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220072))
        Me.btnAdd.tbText = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220146))
        Me.lblState.Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220206))
        Me.btnCancel.tbText = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220288))
        Me.Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220318))
        Me.btnNext.Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220356))
        cM7a5M4waLLC9gECdqQZ(OBIbAd44ZJ7BEcWgDYUL(Me), Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220396)))
        oFySSJ44gEi8vAeMtKwk(Me).Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220426))
        VLZsqc44PoL3RZwa2LUl(Me).Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220510))
        Me.lblGuideDescription2.Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220596))
        If Me.AVty2QA3J = ImportFolderStatus.ImportFolders Then
            Y9E1254w12abZTOhmZ8H(Me).Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220684))
        Else
            Me.btnFinish.tbText = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220706))
        End If
        rklblh4wl5PXkjorGLtF(Me).Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220772))
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        ' List and CurrentList return Nothing until InitControls has run.
        Me.n8pMP4k96 = New List(Of FolderInfo)
        Me.VmjSIVXpr = New List(Of FolderInfo)
        e5u75544JklBvBLPSMEM(elUN5A4w0YXUCsPEe58w(Me), String.Empty)
        ' Finish stays disabled until a folder list has been loaded into the grid.
        Me.btnFinish.Enabled = False
        Me.gnE2Qi3Dk = New tbDataGridView()
        Im34Vk4wUEXIrTpIvUjV(Me, Me.gnE2Qi3Dk, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220828))
        ' ImportStatus must already be set here, because it decides between the folder grid and
        ' the guide page.
        If (Me.AVty2QA3J = ImportFolderStatus.ImportFolders) Then
            Call Me.G0gw07YtF()
        Else
            Call Me.RNJc3NaJw(PanelShowPage.Guide)
        End If
    End Sub

    Public ReadOnly Property List As List(Of FolderInfo)
        Get
            Return Me.n8pMP4k96
        End Get
    End Property

    Public ReadOnly Property CurrentList As List(Of FolderInfo)
        Get
            Return Me.VmjSIVXpr
        End Get
    End Property

    Public Property ImportStatus As ImportFolderStatus
        Get
            Return Me.AVty2QA3J
        End Get
        Set(value As ImportFolderStatus)
            Me.AVty2QA3J = value
        End Set
    End Property

    Public Sub AddItem2GridView(ByRef lstInfo As List(Of FolderInfo))
        If Me.InvokeRequired Then
            ' Calls from a worker thread are marshalled to the UI thread, because grid rows may
            ' only be changed there.
            Me.Invoke(New GqQTaQ3tPaSqK5XSmCj(AddressOf AddItem2GridView), New Object() {lstInfo})
        Else
            ' The caller's list object itself is kept, not copied, so later removals through
            ' Delete also change the list the caller passed in.
            Me.n8pMP4k96 = lstInfo
            Me.gnE2Qi3Dk.SuspendLayout()
            Me.gnE2Qi3Dk.Rows.Clear()
            For Each fileobj As FolderInfo In lstInfo
                ' Folders with no songs get no row but stay in List, so List can hold more entries
                ' than the grid shows.
                If (fileobj.SongList.Count <> 0) Then
                    ' Inserting at Rows.Count appends; the columns are icon, folder path, category
                    ' and song count.
                    Me.gnE2Qi3Dk.Rows.Insert(Me.gnE2Qi3Dk.Rows.Count, My.Resources.MusicImport_Folder, fileobj.MusicFolder, fileobj.Category, fileobj.SongList.Count)
                    ' The row's Tag holds its FolderInfo; Delete relies on it to remove the same
                    ' object from List by reference.
                    Me.gnE2Qi3Dk.Rows.Item(Me.gnE2Qi3Dk.Rows.Count - 1).Tag = fileobj
                End If
            Next
            Etj24W441PiCLp4XRJDr(Me.gnE2Qi3Dk)
            Me.SBJbNNG6H()
            If (Me.AVty2QA3J <> ImportFolderStatus.ImportFolders) Then
                Me.lblState.Visible = True
            Else
                wdfu844we1ecZ3Sbfp7I(Me).Visible = False
            End If
        End If
        xZ1l0Q4wiN2EcHxyBmbs(Me.btnFinish, True)
    End Sub

    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As EventArgs)
        If (Me.gnE2Qi3Dk.SelectedRows.Count > 0) Then
            Dim itemList As List(Of DataGridViewRow) = New List(Of DataGridViewRow)
            Dim lstInfo As List(Of FolderInfo) = New List(Of FolderInfo)
            Dim selectedRow As DataGridViewRow
            ' Rows are gathered first and removed afterwards, since removing rows changes
            ' SelectedRows while it is being enumerated.
            For Each selectedRow In Me.gnE2Qi3Dk.SelectedRows
                Dim info As FolderInfo = selectedRow.Tag
                itemList.Add(selectedRow)
                lstInfo.Add(selectedRow.Tag)
            Next
            Etj24W441PiCLp4XRJDr(Me.gnE2Qi3Dk)
            Dim item As DataGridViewRow
            For Each item In itemList
                Me.gnE2Qi3Dk.Rows.Remove(item)
            Next
            gNR6M34w7FV4dPxtQqoy(Me.gnE2Qi3Dk)
            Dim folder As FolderInfo
            For Each folder In lstInfo
                Me.n8pMP4k96.Remove(folder)
            Next
        End If
        EtpFXV4wBg9Cqx3W6Dp3(Me)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim dialog As FolderBrowserDialog = New FolderBrowserDialog()
        If (dialog.ShowDialog = DialogResult.OK) Then
            Dim pkg As PluginMusicManager = CType(Me.nqpOEH3uX.GetService(GetType(PluginMusicManager)), PluginMusicManager)
            If TbDi7Q4tNmCGQhZQeajI(KqSon84wzvSf1CpkJAto(Me, dialog.SelectedPath)) Then
                MessageBox.Show(Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220850)), Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220922)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ' This early return also skips the SBJbNNG6H call at the end of the handler.
                Return
            End If
            MaekYe4t4w5YvVSLO9kJ(m0sjrt4wuhdMFaHKLDxd(Me), dialog.SelectedPath)
            qoQ0eu4twViTm7J76HvY(Me, True)
        End If
        Me.SBJbNNG6H()
    End Sub

    Private Sub bgwSearch_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Try
            Dim path = New FolderInfo(Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220948)), CStr(e.Argument))
            ' Add is reached only after GetFiles returns, so any failure during the recursive scan
            ' drops the whole folder and only logs it.
            path.SongList.AddRange(My.Computer.FileSystem.GetFiles(CStr(e.Argument), FileIO.SearchOption.SearchAllSubDirectories, New String() {HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220988), HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221002), HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221016), HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221030)}))
            ' This runs on the worker thread; the completed handler assumes the scanned folder is
            ' appended last.
            Me.n8pMP4k96.Add(path)
        Catch exception As Exception
            Common.Log(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221044) & exception.Message)
        End Try
    End Sub

    Private Sub bgwSearch_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim info As FolderInfo
        If (Me.n8pMP4k96.Count > 0) Then
            ' The newest folder is taken from the end of the list; when the list is empty no row
            ' is added.
            info = Me.n8pMP4k96.Item(Me.n8pMP4k96.Count - 1)
            Me.gnE2Qi3Dk.SuspendLayout()
            If L9TI33GTY(info.MusicFolder) = False Then
                Me.gnE2Qi3Dk.Rows.Insert(Me.gnE2Qi3Dk.Rows.Count, My.Resources.MusicImport_Folder, info.MusicFolder, info.Category, info.SongList.Count)
                Me.gnE2Qi3Dk.Rows.Item(Me.gnE2Qi3Dk.Rows.Count - 1).Tag = info
            End If
            Me.gnE2Qi3Dk.ResumeLayout()
        End If
        qoQ0eu4twViTm7J76HvY(Me, False)
    End Sub

    Private Sub btnFinish_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFinish.Click
        ' Handlers run before DialogResult is set, and setting it closes a modal form, so they
        ' still see the open form.
        RaiseEvent SaveNotShowGuidFormEventHandler()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        If (Me.AVty2QA3J = ImportFolderStatus.ImportFirstTime) Then
            ' Only a first-time import asks for confirmation, and No is the default button, so
            ' pressing Enter keeps the dialog open.
            If MessageBox.Show(Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221082)), Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221162)), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Me.NZITbiRjU()
            End If
        Else
            Me.NZITbiRjU()
        End If
    End Sub

    Private Sub OnCommandClick(ByVal sender As Object, ByVal e As EventArgs)
        ethqN04t6VaPhw5kkJNF(Me)
    End Sub

End Class
End Namespace
