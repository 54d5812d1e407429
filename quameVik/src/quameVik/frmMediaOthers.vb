' Shows one kind of device media, chosen by mType, as a single-root tree inside the shared media
' form. ReloadDetail runs the base reload, then rebuilds the tree. For voice memos, each database
' entry becomes a Track stored in the root node's Tag. InitControls shows the tree only for
' ringtones and sets a per-type title when the form has no parent. OnDisconnect closes every type
' except ringtones.
Imports SharePodLib
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Device
Imports Welmero.Components

Namespace quameVik
Public Class frmMediaOthers
	Inherits frmMediaBase

	''' <summary>
	''' Picks the root node, the loaded content, the title and the disconnect behaviour, so it must
	''' be set before InitControls and ReloadDetail run.
	''' </summary>
	Protected mType As MediaType
	Protected Overrides Sub InitTreeView()
		MyBase.InitTreeView()
	End Sub
	Protected Overrides Sub ReloadDetail()
		MyBase.ReloadDetail()
		ReloadDetailOthers()
	End Sub

	Protected Overridable Sub ReloadDetailOthers()

		Dim newNode As tbTreeNode = Nothing
		Dim lastNodeName As String
		Dim findLast As Boolean
		Dim lastNode As tbTreeNode = Nothing

		' Remembers the selected node's name so the selection can be restored after the tree is
		' cleared; it stays empty when nothing was selected.
		lastNodeName = String.Empty
		If mDevice IsNot Nothing Then
			If Not tvwDevice.SelectedNode Is Nothing Then
				lastNodeName = tvwDevice.SelectedNode.Name
			End If
			tvwDevice.SuspendLayout()
			tvwDevice.Nodes.Clear()
			newNode = CreateTreeNode(mType)

			lastNode = newNode
			lastNode.UserDefineHeight = True
			lastNode.Height = 33
			lastNode.NodeIcon = My.Resources.media_video_24

			tvwDevice.Nodes.Add(newNode)
			addToTreeView(mType, newNode)
			tvwDevice.ResumeLayout()
		End If

		' Also runs when mDevice is Nothing, leaving the old nodes in place. Matching looks only
		' at top-level nodes and falls back to the first node.
		If tvwDevice.Nodes.Count > 0 Then
			findLast = False
			For Each node As tbTreeNode In tvwDevice.Nodes
				If node.Name = lastNodeName Then
					findLast = True
					tvwDevice.SelectedNode = node
					Exit For
				End If
			Next
			If Not findLast Then
				tvwDevice.SelectedNode = tvwDevice.Nodes(0)
			End If
		End If

	End Sub

	Private Sub addToTreeView(ByVal nodeType As MediaType, ByVal MediaNode As tbTreeNode)
		If nodeType = MediaType.VoiceMemos Then

			' Reloaded first so the list reflects the device's current memo database.
			mVoiceMemoDB.Reload()
			Dim path As String

			Dim f As iPhoneFileInfo

			Dim a As Track
			Dim dt As String
			For Each vm As VoiceMemoInfo In mVoiceMemoDB.GetAll()
				f = Nothing
				path = vm.Path

				If Not mDevice.Jailbreaked Then
					path = path.Replace("", "")
				End If
				' IsDirectory also fills f; directories and entries without file info are skipped.
				If mDevice.IsDirectory(path, f) Then Continue For
				If f Is Nothing Then Continue For

				dt = vm.Date.ToString("")
				If mDevice.Jailbreaked Then
					path = path.Replace("", "")
				End If
				' Duration is in seconds and is converted to whole milliseconds, so 2.5 gives
				' 2500.
				a = Track.Create(mIPod, path, dt, CUInt(f.st_size), CInt(vm.Duration * 1000))
				a.MediaType = MediaType.VoiceMemos
				MediaNode.Tag.AddObject(a)

			Next

		End If
	End Sub

	Protected Overrides Sub InitControls()
		MyBase.InitControls()
		' Other media types hide the tree and give the whole area to the container.
		If mType <> MediaType.Ringtone Then
			tvwDevice.Visible = False
			pnlContainer.Dock = DockStyle.Fill
		End If

		' A form without a parent is a standalone window, so it gets rounded corners, an icon and
		' a per-type caption and Name.
		If Me.Parent Is Nothing Then
			Me.FilletRadius = 6
			tbShowTitleOnForm = True
			Me.Icon = My.Resources.[quameVik]
			Select Case mType
				Case MediaType.Book
					Me.Text = Me.Language.GetString("Welmero.quameVik.frmMediaOthers.Book.Text")
					Me.Name = "frmMediaOthers.Book"
				Case MediaType.Movie
					Me.Text = Me.Language.GetString("Welmero.quameVik.frmMediaOthers.Movie.Text")
					Me.Name = "frmMediaOthers.Movie"
				Case MediaType.PodcastAudio
					Me.Text = Me.Language.GetString("Welmero.quameVik.frmMediaOthers.PodcastAudio.Text")
					Me.Name = "frmMediaOthers.PodcastAudio"
				Case MediaType.iTunesU
					Me.Text = Me.Language.GetString("Welmero.quameVik.frmMediaOthers.iTunesU.Text")
					Me.Name = "frmMediaOthers.iTunesU"
				Case MediaType.PodcastVideo
					Me.Text = Me.Language.GetString("Welmero.quameVik.frmMediaOthers.PodcastVideo.Text")
					Me.Name = "frmMediaOthers.PodcastVideo"
				Case MediaType.Ringtone
					Me.Text = Me.Language.GetString("Welmero.quameVik.frmMediaOthers.Ringtone.Text")
					Me.Name = "frmMediaOthers.Ringtone"
				Case MediaType.VoiceMemos
					Me.Text = Me.Language.GetString("Welmero.quameVik.frmMediaOthers.VoiceMemo.Text")
					Me.Name = "frmMediaOthers.VoiceMemo"
			End Select
		End If

	End Sub

	Public Overrides Sub OnDisconnect(ByVal device As iPhoneDevice)
		Call MyBase.OnDisconnect(device)
		' A ringtone form stays open. Other types first return to the welcome page if this form is
		' the parent's first control.
		If Me.mType <> MediaType.Ringtone Then
			If Me.Parent IsNot Nothing Then
				If Me.Parent.Controls(0) Is Me Then
					mApplication.GotoWelcome(Me)
				End If
			End If
			Me.Close()
		End If
	End Sub
End Class
End Namespace
