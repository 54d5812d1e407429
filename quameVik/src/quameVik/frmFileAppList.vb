Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' The dialog of the file screen (frmFile.SharingTypeDefaults, the review picture of a kind of shared file) that
''' lets the user choose which of the phone's file-sharing apps opens that kind of file:
''' AppItem is the app chosen when it closes with OK.
''' </summary>
Public Class frmFileAppList
    Inherits frmDeviceBase

    Private ReadOnly mFileSharingType As FileSharingType
    Private ReadOnly pnlApps As New FlowLayoutPanel()
    Private ReadOnly btnOK As New Button()
    Private ReadOnly btnCancel As New Button()
    Private mAppItem As AppItemRecom

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice, ByVal type As FileSharingType)
        MyBase.New(application, device)
        mFileSharingType = type
        Me.Text = type.ToString()
        Me.ClientSize = New Size(460, 340)
        Me.StartPosition = FormStartPosition.CenterParent
        pnlApps.Dock = DockStyle.Top
        pnlApps.Height = 290
        pnlApps.AutoScroll = True
        btnOK.Text = Language.GetString("Common_OK")
        btnOK.DialogResult = DialogResult.OK
        btnOK.SetBounds(280, 302, 80, 28)
        btnCancel.Text = Language.GetString("Common_Cancel")
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.SetBounds(370, 302, 80, 28)
        Me.Controls.Add(pnlApps)
        Me.Controls.Add(btnOK)
        Me.Controls.Add(btnCancel)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        LoadApps()
    End Sub

    ''' <summary>The app chosen (Nothing when none is).</summary>
    Public ReadOnly Property AppItem As AppItemRecom
        Get
            Return mAppItem
        End Get
    End Property

    ''' <summary>One tile for each app of the phone that shares files.</summary>
    Private Sub LoadApps()
        If mDevice Is Nothing OrElse Not mDevice.IsConnected Then Return
        Dim packages As List(Of FileSharingPackageInfo) = iPhoneDeviceHelper.GetFileSharingPackagesWithoutIcon(mDevice, False, True)
        If packages Is Nothing Then Return
        For Each info As FileSharingPackageInfo In packages
            Dim item As New AppItemRecom()
            item.Size = New Size(100, 90)
            item.Identifier = info.Identifier
            item.Text = If(String.IsNullOrEmpty(info.DisplayName), info.Name, info.DisplayName)
            item.Icon = info.AppIcon
            AddHandler item.CheckedChanged, AddressOf OnAppCheckedChanged
            pnlApps.Controls.Add(item)
        Next
    End Sub

    Private Sub OnAppCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As AppItemRecom = CType(sender, AppItemRecom)
        If item.Checked Then mAppItem = item
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        ' OK needs a chosen app.
        If Me.DialogResult = DialogResult.OK AndAlso mAppItem Is Nothing Then Me.DialogResult = DialogResult.Cancel
        MyBase.OnFormClosing(e)
    End Sub

End Class

End Namespace
