' Hosts child forms for installing, uninstalling and updating apps on one device inside a single
' panel, and switches between them with three radio-style buttons. Each button raises the panel
' control named after it. InitControls builds the children from the shared main form and device.
' It also wires their events to badge numbers on the buttons, marshaling onto the UI thread where
' needed. Install counts come through a helper event filtered by device identifier, uninstalls are
' forwarded to the install form, and a positive update count can switch to the update view.
' Closing unhooks the helper and closes every child form in the panel before the base close runs.
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' 软件管理容器
''' </summary>
''' <remarks></remarks>
Partial Public Class iPhoneAppForm

    Public Const MANAGER_SOFTWARE As String = ".soft"

    Private m_objMainForm As Components.IApplication
    Private m_objDevice As Device.iPhoneDevice

    ''' <summary>
    ''' 卸载软件
    ''' </summary>
    ''' <remarks></remarks>
    Private m_objUnInstallFormV3 As iPhoneUnInstallForm

    ''' <summary>
    ''' 安装软件
    ''' </summary>
    ''' <remarks></remarks>
    Private m_objInstallFormV3 As iPhoneInstallForm
    ''' <summary>
    ''' 更新软件
    ''' </summary>
    ''' <remarks></remarks>
    Private m_objUpdateForm As iPhoneUpdateForm

    ''' <summary>
    ''' 另解线程，防止由于程序管理检查更新造成卡进度
    ''' </summary>
    ''' <remarks></remarks>
    Private m_threadLoad As Threading.Thread

    Private m_objInstallHelper As iPhoneInstallHelper

    Sub New()

        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Typed as Object, so callers must cast it back to the install form to use its members.
    ''' </summary>
    Friend ReadOnly Property InstallForm() As Object
        Get
            Return Me.m_objInstallFormV3
        End Get
    End Property

    Friend ReadOnly Property UpdateForm() As Object
        Get
            Return Me.m_objUpdateForm
        End Get
    End Property

    ''' <summary>
    ''' 初始化子窗体
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControls()
        With Me.pnlContainer
            .Visible = True
            .Location = New Point(0, 0)
            ' Fills the client width and leaves 60 pixels free at the bottom; for an 800x600
            ' client area the panel becomes 800x540, and anchoring on all sides keeps that gap on
            ' resize.
            .Size = New Size(Me.ClientRectangle.Width, Me.ClientRectangle.Height - 60)
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        End With

        Me.m_objInstallHelper = iPhoneInstallHelper.GetInstance(Me.m_objMainForm, Me.m_objDevice)
        ' The event is reached through the type name, so it is a shared event. Removing before
        ' adding keeps one subscription if this runs again, since removing an absent handler does
        ' nothing. The same pattern is used for the child form events below.
        RemoveHandler iPhoneInstallHelper.UpdateInstallCountEventHandler, AddressOf Me.OnUpdateInstallCount
        AddHandler iPhoneInstallHelper.UpdateInstallCountEventHandler, AddressOf Me.OnUpdateInstallCount

        ' Each child is hosted in pnlContainer and docked to fill it, so the children overlap and
        ' z-order alone decides which one is visible.
        Me.m_objUnInstallFormV3 = New iPhoneUnInstallForm("", Me.m_objMainForm, Me.m_objDevice, FunctionKey.AppUnInstall)
        RemoveHandler Me.m_objUnInstallFormV3.AppUninstalled, AddressOf Me.OnUnInstallSoft
        AddHandler Me.m_objUnInstallFormV3.AppUninstalled, AddressOf Me.OnUnInstallSoft
        RemoveHandler Me.m_objUnInstallFormV3.ItemCountChanged, AddressOf Me.OnUnInstallCountChanged
        AddHandler Me.m_objUnInstallFormV3.ItemCountChanged, AddressOf Me.OnUnInstallCountChanged
        Utility.AddForm2Panel(Me.m_objUnInstallFormV3, Me.pnlContainer, False)
        Me.m_objUnInstallFormV3.Dock = DockStyle.Fill

        Me.m_objInstallFormV3 = New iPhoneInstallForm("", Me.m_objMainForm, Me.m_objDevice, FunctionKey.AppInstall)
        Utility.AddForm2Panel(Me.m_objInstallFormV3, Me.pnlContainer, False)
        Me.m_objInstallFormV3.Dock = DockStyle.Fill

        Me.m_objUpdateForm = New iPhoneUpdateForm("", Me.m_objMainForm, Me.m_objDevice, FunctionKey.AppUpdate, Me)
        RemoveHandler Me.m_objUpdateForm.FileSharingPackagesLoaded, AddressOf Me.OnFileSharingPackages
        AddHandler Me.m_objUpdateForm.FileSharingPackagesLoaded, AddressOf Me.OnFileSharingPackages
        RemoveHandler Me.m_objUpdateForm.UpdateCountChanged, AddressOf Me.OnUpdateCountChanged
        AddHandler Me.m_objUpdateForm.UpdateCountChanged, AddressOf Me.OnUpdateCountChanged
        Utility.AddForm2Panel(Me.m_objUpdateForm, Me.pnlContainer, False)
        Me.m_objUpdateForm.Dock = DockStyle.Fill
    End Sub

#Region " 更新系统语言 "
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.btnInstall.Text = Language.GetString("ButtonAppInstall")
        Me.btnUpdate.Text = Language.GetString("common_update")
        Me.btnUnInstall.Text = Language.GetString("ButtonAppUnInstall")
    End Sub
#End Region

    Private Sub iPhoneAppForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
    End Sub

    ''' <summary>
    ''' 窗体显示前操作
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub BeforeFormShow()
        MyBase.BeforeFormShow()
        ' Makes install the default view unless update is already selected. Checking the button
        ' raises CheckedChanged, which brings its panel forward.
        If Not Me.btnUpdate.Checked Then
            Me.btnInstall.Checked = True
        End If
    End Sub

    Public Overrides Sub DisposeResources()
        MyBase.DisposeResources()
        Me.m_objInstallFormV3.DisposeResources()
        Me.m_objUpdateForm.DisposeResources()
    End Sub

    ''' <summary>
    ''' 关闭窗体前停止线程并关闭子窗体
    ''' </summary>
    ''' <param name="pblnCancelClose"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        Try
            If Not Me.m_threadLoad Is Nothing Then
                If Me.m_threadLoad.ThreadState <> Threading.ThreadState.Stopped Then
                    Me.m_threadLoad.Abort()
                End If
            End If
        Catch
        End Try


        Try
            RemoveHandler iPhoneInstallHelper.UpdateInstallCountEventHandler, AddressOf Me.OnUpdateInstallCount
            Me.m_objInstallHelper.Dispose()
        Catch ex As Exception
        End Try

        ' Forms are gathered first and closed afterwards, because closing a hosted form can remove
        ' it from pnlContainer.Controls while that collection is being enumerated.
        Dim objWindows As Microsoft.VisualBasic.Collection
        objWindows = New Microsoft.VisualBasic.Collection
        Try
            For Each objWindow As Control In Me.pnlContainer.Controls
                If TypeOf objWindow Is Form Then
                    objWindows.Add(objWindow)
                End If
            Next
            Dim objForm As System.Windows.Forms.Form
            For Each objForm In objWindows
                objForm.Close()
            Next
            objWindows = Nothing
        Catch ex As Exception
            objWindows = Nothing
        End Try
        ' The base close runs only after the children are closed, and it receives the caller's
        ' cancel flag by reference.
        MyBase.BeforeFormClose(pblnCancelClose)

    End Sub

    Private Overloads Sub btnUpdate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.CheckedChanged, btnInstall.CheckedChanged, btnUnInstall.CheckedChanged
        Dim ctlCurrent As Control

        '保证按钮未选中时不做相应处理
        If Not CType(sender, Components.tbRadioButton).Checked Then Return

        For Each ctlItem As Control In Me.pnlContainer.Controls
            ' The sender is read late-bound. The panel name is "pnl" plus the button name without
            ' its first three characters, so btnInstall selects a control named "pnlInstall".
            If ctlItem.Name = "pnl" & sender.Name.ToString().Substring(3) Then
                ctlCurrent = ctlItem

                ' The control is shown while it is at the back and DoEvents lets pending messages
                ' run. It is then brought to the front, so it appears only after it has processed
                ' them.
                ctlCurrent.SendToBack()
                ctlCurrent.Show()
                Application.DoEvents()
                ctlCurrent.BringToFront()

                ' Choosing the update view sets IsLoad on the update form.
                If Me.m_objUpdateForm IsNot Nothing AndAlso ctlCurrent.Name = Me.m_objUpdateForm.Name Then
                    Me.m_objUpdateForm.IsLoad = True
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' 调整网页窗体的位置和大小
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ResizeWebForm(ByVal sender As Object, ByVal e As EventArgs)
        Dim objForm As iPhoneUpdateWebForm
        ' The control is looked up by key in this form's own Controls, not in pnlContainer. A
        ' missing key yields Nothing and ends the method, while a control of another type would
        ' fail the implicit cast.
        objForm = Me.Controls(Me.Name & "pnlInstallFrom64BitWebPage")
        If objForm Is Nothing Then Return
        objForm.Location = New Point(0, 0)
        objForm.Size = Me.Size
    End Sub

#Region " 安装软件时显示数字 "
    ''' <summary>
    ''' 显示安装软件数字
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnUpdateInstallCount(ByVal sender As Object, ByVal e As UpdateInstallCountArgs)
        Dim objHelper As iPhoneInstallHelper = CType(sender, iPhoneInstallHelper)
        ' Every open instance receives the shared event, so counts raised by a helper for another
        ' device are ignored here.
        If objHelper.DeviceIdentifier <> Me.m_objInstallHelper.DeviceIdentifier Then
            Return
        End If
        Me.SetInstallCount(e.InstallCount)
    End Sub

    ''' <summary>
    ''' Used by both count setters so that a worker-thread call can be re-posted to the UI thread
    ''' with the same count.
    ''' </summary>
    Private Delegate Sub SetCountCallback(ByVal count As Integer)

    ''' <summary>
    ''' 安装软件时显示数字 - 线程操作
    ''' </summary>
    ''' <param name="count"></param>
    ''' <remarks></remarks>
    Private Sub SetInstallCount(ByVal count As Integer)
        If Me.InvokeRequired Then
            ' Invoke blocks the calling thread until the UI thread runs this method again, where
            ' InvokeRequired is false and the badge is set.
            Me.Invoke(New SetCountCallback(AddressOf Me.SetInstallCount), New Object() {count})
        Else
            Me.btnInstall.tbBadgeNumber = count
        End If
    End Sub

    Private Sub SetUnInstallCount(ByVal count As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New SetCountCallback(AddressOf Me.SetUnInstallCount), New Object() {count})
        Else
            Me.btnUnInstall.tbBadgeNumber = count
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Passes the uninstalled app's identifier and name to the install form so its list can reflect
    ''' the removal.
    ''' </summary>
    Private Sub OnUnInstallSoft(ByVal identifier As String, ByVal name As String)
        Me.m_objInstallFormV3.UpdateUnInstallSoft(identifier, name)
    End Sub

    Private Sub OnUnInstallCountChanged(ByVal count As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New SetCountCallback(AddressOf Me.SetUnInstallCount), New Object() {count})
        Else
            Me.btnUnInstall.tbBadgeNumber = count
        End If
    End Sub

    Private Sub OnUpdateCountChanged(ByVal count As Integer)
        ' Unlike the other count handlers this sets the badge without marshaling, so it relies on
        ' being raised on the UI thread.
        Me.btnUpdate.tbBadgeNumber = count
        If count > 0 Then
            ' Switches to the update view only when a tree node is selected and it is not this
            ' device's package node. For device "X" that node is "X.Package"; with no selection
            ' nothing switches.
            If Me.m_objMainForm.MainTreeView.SelectedNode IsNot Nothing _
                AndAlso Me.m_objMainForm.MainTreeView.SelectedNode.Name <> Me.m_objDevice.Identifier & ".Package" Then
                Me.btnUpdate.Checked = True
            End If
        End If
    End Sub

    Private Sub OnInstallProgress(ByVal package As PackageInfo, ByVal progress As Device.InstallapplicationProgress, ByVal message As String)
        ' The progress value and message are ignored; every callback only marks the package as
        ' installing in the update form.
        Me.m_objUpdateForm.UpdateInstallStatus(Status.Installing, package.Identifier)
    End Sub

    Friend Event FileSharingPackagesLoaded(ByRef packages As System.Collections.Generic.List(Of FileSharingPackageInfo))
    ''' <summary>
    ''' The list is passed ByRef through both events, so a subscriber that assigns a new list
    ''' replaces the variable held by the update form's raising code.
    ''' </summary>
    Private Sub OnFileSharingPackages(ByRef packages As System.Collections.Generic.List(Of Welmero.CoreFoundation.FileSharingPackageInfo))

        RaiseEvent FileSharingPackagesLoaded(packages)
    End Sub

#Region "tooltip"

    Private Delegate Sub ShowToolTipCallback(ByVal tip As String, ByVal count As String)

    Private Sub ShowNodeToolTip(ByVal tip As String, ByVal count As String)
        Dim pnlNode As Components.tbTreeNode


        If Me.InvokeRequired Then
            Me.Invoke(New ShowToolTipCallback(AddressOf Me.ShowNodeToolTip), New Object() {tip, count})
            ' Returning after Invoke prevents the rest from running a second time on the worker
            ' thread.
            Return
        End If
        If m_objDevice Is Nothing Then Exit Sub
        pnlNode = m_objMainForm.MainTreeView.Nodes(m_objDevice.Identifier & ".Package")
        If pnlNode Is Nothing Then
            Exit Sub
        End If
        pnlNode.NodeCountNumber = count
        ' The tip is anchored 48 pixels left of the node's right edge at half its height. CInt
        ' rounds half to even, so a height of 25 gives 12.
        pnlNode.ShowToolTip(tip, pnlNode.Width - 48, CInt(pnlNode.Height / 2), 3000)
    End Sub
#End Region


End Class

End Namespace
