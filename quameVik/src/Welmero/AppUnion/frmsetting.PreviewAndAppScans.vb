' Drives two parts of the settings form: a live preview of text styling, and two jobs that reload
' the package list through the IApplePackageReader service. Every styling handler calls
' UpdatePreview, which turns control values into arguments for GetPreviewPic. Both button jobs get
' or create the reader, subscribe this form's reload handlers, raise a starting flag and call Load
' with the form's Name as a tag. The reload events are moved to the UI thread, ignore other tags,
' and use the flags to pick which label to update and what runs on completion. A finished
' low-version scan continues into FindLowVersionAppEx.
Imports System.ComponentModel.Design

Namespace Welmero.AppUnion
Partial Public Class frmsetting
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Service host that is asked for the package reader; a newly created reader is added to it.
    ''' </summary>
    Private _app As Welmero.Components.IApplication
    Private db As LyricsDrawDouble
    ''' <summary>
    ''' While False, UpdatePreview still enables Apply but draws nothing.
    ''' </summary>
    Private _isLoaded As Boolean
    ''' <summary>
    ''' True from the recreate click until this form's completion event; it sends progress text to
    ''' lblRecreateMessage and makes completion re-enable the buttons.
    ''' </summary>
    Private _isRecreateIPATempStarting As Boolean
    ''' <summary>
    ''' True from the scan click until this form's completion event; it sends progress text to
    ''' lblScanStatus and makes completion run FindLowVersionAppEx.
    ''' </summary>
    Private _isScanLowVersionStarting As Boolean

    ''' <summary>
    ''' Rebuilds the preview image from the styling controls. Any change enables Apply, even before
    ''' the form has loaded.
    ''' </summary>
    Private Sub UpdatePreview()

        If Not Me.btnApply.Enabled Then
            Me.btnApply.Enabled = True
        End If

        If Not Me._isLoaded Then
            Exit Sub
        End If

        Dim picBg As Bitmap = Nothing
        ' Val reads leading digits, so "24px" gives 24 and text with no number gives 0.
        Dim tmpPreviewFontSize As Integer = CInt(Val(Me.cboFontSize.Text))
        Dim strBolderColor As String = ""
        Dim strbackgroundColor As String = ""

        ' Colours are passed as alpha|R|G|B strings with alpha fixed at 255, so pure red becomes
        ' 255|255|0|0. The values come from the pickers' BackColor, not their text.
        strBolderColor = "255|" & Me.cboBolderColor.BackColor.R.ToString & "|" & Me.cboBolderColor.BackColor.G.ToString & "|" & Me.cboBolderColor.BackColor.B.ToString

        strbackgroundColor = "255|" & Me.cboBackgroundColor.BackColor.R.ToString & "|" & Me.cboBackgroundColor.BackColor.G.ToString & "|" & Me.cboBackgroundColor.BackColor.B.ToString

        ' Sizes outside 16 to 96 fall back to 48, so both 0 and 120 preview at 48, while 16 and 96
        ' are kept.
        If tmpPreviewFontSize < 16 OrElse tmpPreviewFontSize > 96 Then
            tmpPreviewFontSize = 48
        End If

        ' The drawn area is as wide as picPreview but fixed at 60 pixels high. The font colour is
        ' mapped through GetColorName and passed as its enum name, and both opacity track bar
        ' values are passed unchanged.
        Me.picPreview.BackgroundImage = _
               db.GetPreviewPic(Language.GetString("110001"), Language.GetString("110002"), _
                                                 New Rectangle(0, 0, Me.picPreview.Width, 60), _
                                                  cboFontFamily.Text, tmpPreviewFontSize, Me.tkbOpacityFont.Value, _
                                                  CType(GetColorName(Me.cboFontColor.Text), [Enum]).ToString, chkBolderColor.Checked, _
                                                strBolderColor, Me.chkBackgroundColor.Checked, strbackgroundColor, Me.tkbOpacityBg.Value)

    End Sub

    ''' <summary>
    ''' Serves both font family and font colour selection.
    ''' </summary>
    Private Sub cboFontFamily_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFontFamily.SelectedIndexChanged, cboFontColor.SelectedIndexChanged
        UpdatePreview()
    End Sub

    Private Sub cboFontSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFontSize.SelectedIndexChanged
        UpdatePreview()
    End Sub

    Private Sub chkBolderColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBolderColor.CheckedChanged
        UpdatePreview()
    End Sub

    Private Sub tkbOpacityFont_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbOpacityFont.ValueChanged
        UpdatePreview()
    End Sub

    Private Sub cboBackgroundColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdatePreview()
    End Sub

    Private Sub cboShenHei_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBackgroundColor.CheckedChanged
        UpdatePreview()
    End Sub

    Private Sub tkbOpacityBackground_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbOpacityBg.ValueChanged
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' The colour pickers report a change through BackColorChanged, which is why the preview reads
    ''' BackColor.
    ''' </summary>
    Private Sub cboBolderColor_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBolderColor.BackColorChanged
        UpdatePreview()
    End Sub

    Private Sub cboBackgroundColor_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackgroundColor.BackColorChanged
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' The two scope radio buttons can only be used while local update checking is on; their
    ''' checked state is kept.
    ''' </summary>
    Private Sub chkCheckLocalAppUpdate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheckLocalAppUpdate.CheckedChanged

        '如果没有选择启用，直接退出
        If Not Me.chkCheckLocalAppUpdate.Checked Then
            rdbExceptiTunes.Enabled = False
            rdbAllDirectory.Enabled = False
            Exit Sub
        End If

        rdbExceptiTunes.Enabled = True
        rdbAllDirectory.Enabled = True

    End Sub

    ''' <summary>
    ''' Deletes every subfolder of the temp Apple\Mobile folder, then starts a package reload tagged
    ''' with this form's name. The reload finishes later in appReader_PackageReloadCompleted, which
    ''' re-enables the buttons.
    ''' </summary>
    Private Sub btnRecreateIPATemp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecreateIPATemp.Click

        Dim pDir As Object
        Dim appReader As Welmero.Components.IApplePackageReader
        Dim totalCount As Integer
        Dim deletedCount As Integer
        Dim lstDirs As List(Of String)

        Const STR_APPLE_MOBILE_FILE_PATH As String = "\Apple\Mobile"

        ' Locks the dialog buttons and the recreate group until the reload completes.
        SetRecreateButtonStatus(False)
        Me.lblRecreateMessage.Visible = True

        pDir = System.IO.Path.GetTempPath() & STR_APPLE_MOBILE_FILE_PATH

        totalCount = 0
        deletedCount = 0
        lstDirs = New List(Of String)

        If Welmero.CoreFoundation.Common.IsExistDir(pDir) Then
            Me.lblRecreateMessage.Text = String.Format(Language.GetString("120012"), "", "", "")

            ' Folders are collected first so the total is known before any deletion, letting
            ' progress show done of total, such as 3 of 10. DoEvents keeps the form painting
            ' during these synchronous loops.
            For Each strDir As String In System.IO.Directory.GetDirectories(pDir)
                lstDirs.Add(strDir)
                totalCount += 1
                Application.DoEvents()
            Next

            For Each strDir As String In lstDirs
                ' A recursive delete removes each folder with its contents.
                System.IO.Directory.Delete(strDir, True)
                deletedCount += 1
                Application.DoEvents()
                Me.lblRecreateMessage.Text = String.Format(Language.GetString("RecreateIPATempProgress"), System.IO.Path.GetFileName(strDir), deletedCount, totalCount)
            Next
        End If

        ' Uses the registered reader, or creates one and adds it to the service host.
        appReader = Me._app.GetService(GetType(Welmero.Components.IApplePackageReader))
        If appReader Is Nothing Then
            appReader = New quameVik.ApplePackageReader
            Me._app.AddService(GetType(Welmero.Components.IApplePackageReader), appReader)
        End If

        ' Removing before adding keeps one subscription per handler across repeated clicks, so
        ' each event updates the labels only once.
        RemoveHandler appReader.PackageReload, AddressOf appReader_PackageReload
        AddHandler appReader.PackageReload, AddressOf appReader_PackageReload

        RemoveHandler appReader.PackageReloadCompleted, AddressOf appReader_PackageReloadCompleted
        AddHandler appReader.PackageReloadCompleted, AddressOf appReader_PackageReloadCompleted

        ' The flag is set before Load so events raised during loading already see it.
        Me._isRecreateIPATempStarting = True

        ' The form's Name is the tag that both handlers compare against, so they ignore reloads
        ' started by other callers.
        appReader.Load(Me.Name, True)

    End Sub

    ''' <summary>
    ''' This progress callback can arrive off the UI thread, so it calls itself again through Invoke
    ''' before touching labels.
    ''' </summary>
    Private Sub appReader_PackageReload(ByVal sender As Welmero.CoreFoundation.PackageInfo, ByVal index As Integer, ByVal packagesCount As Integer, ByVal e As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Welmero.Components.IApplePackageReader.PackageReloadEventHandler(AddressOf appReader_PackageReload), sender, index, packagesCount, e)
        Else
            ' The tag is matched without regard to case.
            If String.Compare(e, Me.Name, True) <> 0 Then
                Exit Sub
            End If

            If Me._isRecreateIPATempStarting Then
                Me.lblRecreateMessage.Text = String.Format(Language.GetString("ScanProgress"), sender.Name, index, packagesCount)
            End If

            If Me._isScanLowVersionStarting Then
                Me.lblScanStatus.Text = String.Format("{0} ({1}/{2})", sender.Name, index, packagesCount)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Completion clears whichever flag is set. A recreate run restores the buttons, and a scan
    ''' passes the reader to FindLowVersionAppEx.
    ''' </summary>
    Private Sub appReader_PackageReloadCompleted(ByVal lstPackages As System.Collections.Generic.List(Of Welmero.CoreFoundation.PackageInfo), ByVal e As String)
        Dim appReader As Welmero.Components.IApplePackageReader

        If Me.InvokeRequired Then
            Me.Invoke(New Welmero.Components.IApplePackageReader.PackageReloadCompletedEventHandler(AddressOf appReader_PackageReloadCompleted), lstPackages, e)
        Else
            If String.Compare(e, Me.Name, True) <> 0 Then
                Exit Sub
            End If

            If _isRecreateIPATempStarting Then
                _isRecreateIPATempStarting = False
                Me.lblRecreateMessage.Text = Language.GetString("120016")
                SetRecreateButtonStatus(True)
            End If

            If Me._isScanLowVersionStarting Then
                Me._isScanLowVersionStarting = False

                ' The reader is looked up again from the service host because the event only
                ' carries the package list.
                appReader = Me._app.GetService(GetType(Welmero.Components.IApplePackageReader))
                If appReader IsNot Nothing Then
                    Me.FindLowVersionAppEx(appReader)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' With isClear False, only the buttons change and the recreate group box keeps its state.
    ''' </summary>
    Private Sub SetRecreateButtonStatus(ByVal isEnable As Boolean, Optional ByVal isClear As Boolean = True)

        Me.btnCancel.Enabled = isEnable
        Me.btnApply.Enabled = isEnable
        Me.btnOK.Enabled = isEnable
        Me.btnRecreateIPATemp.Enabled = isEnable
        Me.btnClearLowVersionStartScan.Enabled = isEnable

        If Not isClear Then
            Exit Sub
        End If

        Me.gopRecreatePackageTemp.Enabled = isEnable

    End Sub

    ''' <summary>
    ''' Starts the low-version scan with the same reader setup as recreate and clears earlier
    ''' results first.
    ''' </summary>
    Private Sub btnClearLowVersionStartScan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearLowVersionStartScan.Click

        Dim appReader As Welmero.Components.IApplePackageReader
        Dim dictLowVersion As New Dictionary(Of String, Welmero.CoreFoundation.PackageInfo)

        appReader = Me._app.GetService(GetType(Welmero.Components.IApplePackageReader))
        If appReader Is Nothing Then
            appReader = New quameVik.ApplePackageReader

            Me._app.AddService(GetType(Welmero.Components.IApplePackageReader), appReader)
        End If

        RemoveHandler appReader.PackageReload, AddressOf appReader_PackageReload
        AddHandler appReader.PackageReload, AddressOf appReader_PackageReload

        RemoveHandler appReader.PackageReloadCompleted, AddressOf appReader_PackageReloadCompleted
        AddHandler appReader.PackageReloadCompleted, AddressOf appReader_PackageReloadCompleted

        ' This also disables Apply and the recreate group. FindLowVersionAppEx later enables OK,
        ' Cancel and close, but not these.
        SetRecreateButtonStatus(False)

        Me.lvwLowVersionResult.Items.Clear()

        Me._isScanLowVersionStarting = True
        Call appReader.Load(Me.Name, True)

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. With cbHoldiTunesSoft unchecked it scans the flat package list. When
    ''' checked, it scans each group from DictPackages with a running total, so groups of 4 and 6
    ''' pass 4 and then 10.
    ''' </summary>
    Private Function FindLowVersionAppEx(ByRef appReader As quameVik.ApplePackageReader) As Dictionary(Of String, Welmero.CoreFoundation.PackageInfo)
        Dim dictResult As New Dictionary(Of String, Welmero.CoreFoundation.PackageInfo)
        Dim lstPackages As List(Of Welmero.CoreFoundation.PackageInfo)
        Dim dictPackages As Dictionary(Of String, List(Of Welmero.CoreFoundation.PackageInfo))
        Dim totalCount As Integer
        Dim lst As List(Of Welmero.CoreFoundation.PackageInfo)

        If Me.InvokeRequired Then
            Me.Invoke(New LoadPackagesHandler(AddressOf FindLowVersionAppEx), appReader)
        Else
            Welmero.CoreFoundation.Common.Log("Step7 当用户点击开始扫描低版本应用时，现在开始准备完成扫描的工作")
            If Me.cbHoldiTunesSoft.Checked = False Then
                lstPackages = appReader.Packages(False)

                Me.DoScanLowVersion(lstPackages, lstPackages.Count)
            Else

                dictPackages = appReader.DictPackages()
                If Not dictPackages Is Nothing Then
                    totalCount = 0
                    For Each lst In dictPackages.Values
                        totalCount += lst.Count
                        Me.DoScanLowVersion(lst, totalCount)
                    Next
                End If
            End If

            ' When results are listed, clearing is enabled and a new scan is blocked; when the
            ' list is empty, only a new scan is allowed.
            If Me.lvwLowVersionResult.Items.Count > 0 Then
                Me.btnClearLowVersion.Enabled = True
                Me.btnClearLowVersionStartScan.Enabled = False
            Else
                Me.btnClearLowVersion.Enabled = False
                Me.btnClearLowVersionStartScan.Enabled = True
            End If

            Welmero.CoreFoundation.Common.Log("Step13: 至此，所有的低版本列表均刷新完毕。等待用户进一步处理，无论是恢复低版本，还是保留低版本")

            '恢复各种控件的状态
            Me.btnOK.Enabled = True
            Me.btnCancel.Enabled = True
            Me.btn_close.Enabled = True
        End If

        Return dictResult
    End Function
End Class
End Namespace
