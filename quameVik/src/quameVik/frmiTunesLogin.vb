' A login dialog that fills an account dropdown from saved accounts and a recent-account list,
' then runs the Apple ID login on a background worker. OK and Enter in the password box both
' validate the input, copy the trimmed text into fields and start the worker. The worker locks the
' controls and calls the login helper with the machine name. The completion handler unlocks them,
' then either closes with DialogResult.OK or shows a localized message for the returned state.
' After that, AppleId exposes the last submitted ID.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmiTunesLogin
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' InitControls reads its AppleId to pick the preselected entry, so it must be non-null before
    ''' InitControls runs.
    ''' </summary>
    Private oPackgeInfo As PackageInfo
    ''' <summary>
    ''' The ID and password are copied here on the UI thread before the worker starts, so DoWork
    ''' never reads the text boxes from its background thread.
    ''' </summary>
    Private strAppleID As String
    Private strPassword As String
    Private m_sMachineID As String


    Private m_dicLocale As Dictionary(Of String, String)

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Me.txtAppleID.Items.Clear()

        Dim bAdd As Boolean = False

        ' These entries carry a password, and selecting one copies it into the password box
        ' through the SelectedIndexChanged handler.
        Dim ArrayAppleID As List(Of AppleAccountInfo) = CoreUpdateHelper.Instance().AccountInfos()
        For Each account As AppleAccountInfo In ArrayAppleID
            Me.txtAppleID.Items.Add(account)
            ' Only the first matching entry is selected, and the case-insensitive match runs
            ' across both loops. If the package has no Apple ID, the very first entry matches. For
            ' example, with an empty AppleId and accounts [a, b], a is selected.
            If Not bAdd Then
                If Me.oPackgeInfo.AppleId.Length = 0 OrElse String.Compare(account.Account, Me.oPackgeInfo.AppleId, True) = 0 Then
                    bAdd = True
                    Me.txtAppleID.SelectedItem = account
                End If
            End If
        Next

        Dim ArrayAppleIDLast As List(Of String) = AppleAccountDB.GetInstance().GetTheLatestAccoutList()
        For Each userName As String In ArrayAppleIDLast
            Dim item As New AppleAccountInfo(userName, String.Empty)
            ' Recent names are added, with an empty password, only when Contains does not find
            ' them in the helper's list.
            If ArrayAppleID.Contains(item) = False Then
                Me.txtAppleID.Items.Add(item)
                If Not bAdd Then
                    If Me.oPackgeInfo.AppleId.Length = 0 OrElse String.Compare(item.Account, Me.oPackgeInfo.AppleId, True) = 0 Then
                        bAdd = True
                        Me.txtAppleID.SelectedItem = item
                    End If
                End If
            End If
        Next
        ' When no entry matched a non-empty package Apple ID, that ID is added and selected as a
        ' new entry with an empty password.
        If bAdd = False Then
            If Me.oPackgeInfo.AppleId.Length > 0 Then
                Dim aa As New AppleAccountInfo(Me.oPackgeInfo.AppleId, String.Empty)
                Me.txtAppleID.Items.Add(aa)
                Me.txtAppleID.SelectedItem = aa
            End If
        End If

        ' With an Apple ID known in advance, focus goes straight to the password box.
        If Me.oPackgeInfo.AppleId.Length > 0 Then
            Me.ActiveControl = Me.txtPassword
        Else
            Me.ActiveControl = Me.txtAppleID
        End If

        ArrayAppleID.Clear()
        ArrayAppleID = Nothing
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.Text = Me.Language.GetString("log_login")
        Me.lblAppleID.Text = Me.Language.GetString("salog_apple_id")
        Me.lblPassword.Text = Me.Language.GetString("salog_password")
        Me.btnCancel.Text = Me.Language.GetString("btnCancel")
        Me.btnOK.Text = Me.Language.GetString("btnOK_text")
        Me.btnGoToiTunes.Text = Me.Language.GetString("tmp_loginitunes_bg")
    End Sub

    ''' <summary>
    ''' CancelAsync only raises the cancellation flag, and DoWork never polls it, so a running login
    ''' call continues until it returns.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        If Me.bgwLogin.IsBusy Then
            Me.bgwLogin.CancelAsync()
        End If
        MyBase.BeforeFormClose(pblnCancelClose)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DoReloadWhenClicking()
    End Sub

    Private Sub txtAppleID_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAppleID.SelectedIndexChanged
        ' This also fires when InitControls sets SelectedItem, so the text and password boxes are
        ' filled there too.
        Dim account As AppleAccountInfo = CType(Me.txtAppleID.SelectedItem, AppleAccountInfo)
        Me.txtAppleID.Text = account.Account
        Me.txtPassword.Text = account.Password
    End Sub

    Private Sub btnGoToiTunes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGoToiTunes.Click
        iPhoneDeviceHelper.NavigateSoft2iTunes(Me.oPackgeInfo, Me.Language)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK and Enter in the password box share this path. The IsBusy check stops a second start
    ''' while a login is running, since RunWorkerAsync throws if the worker is already busy.
    ''' </summary>
    Private Sub DoReloadWhenClicking()
        Try

            If Not Me.CheckInput() Then
                Return
            End If


            If Me.bgwLogin.IsBusy Then
                Return
            End If

            Me.strAppleID = Me.txtAppleID.Text.Trim()
            Me.strPassword = Me.txtPassword.Text.Trim()

            ' start login
            Me.bgwLogin.RunWorkerAsync()

        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    Private Sub txtAppleID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAppleID.KeyDown
        If e.KeyCode = Keys.Return Then
            Me.ActiveControl = Me.txtPassword
            Me.txtPassword.Focus()
        End If
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Return Then
            Me.DoReloadWhenClicking()
        End If
    End Sub


    ''' <summary>
    ''' The Apple ID is checked first, so when both boxes are empty only the Apple ID message
    ''' appears. Text that is only whitespace counts as empty.
    ''' </summary>
    Private Function CheckInput() As Boolean
        Dim result As Boolean = False
        If Me.txtAppleID.Text.Trim().Length = 0 Then
            Me.txtAppleID.Focus()
            Me.lblError.ForeColor = Color.Red
            Me.lblError.Text = Me.Language.GetString("login_msg_error_appleid_null")
            Return result
        End If
        If Me.txtPassword.Text.Trim().Length = 0 Then
            Me.txtPassword.Focus()
            Me.lblError.ForeColor = Color.Red
            Me.lblError.Text = Me.Language.GetString("login_msg_error_password_null")
            Return result
        End If
        result = True
        Return result
    End Function

    Private Delegate Sub SetFormStateCallBack(ByVal blnBusy As Boolean)
    ''' <summary>
    ''' Invoke marshals the call from the worker thread back to the UI thread. When blnBusy is
    ''' False, the label text is left as it was and only turned red, so the completion handler's
    ''' message, or the leftover progress text, shows in red.
    ''' </summary>
    Private Sub SetFormState(ByVal blnBusy As Boolean)
        If Me.InvokeRequired Then
            Dim deleSetForm As SetFormStateCallBack = New SetFormStateCallBack(AddressOf SetFormState)
            Me.Invoke(deleSetForm, blnBusy)
        Else
            Me.txtAppleID.Enabled = Not blnBusy
            Me.txtPassword.Enabled = Not blnBusy
            Me.btnGoToiTunes.Enabled = Not blnBusy
            Me.btnOK.Enabled = Not blnBusy
            If blnBusy Then
                Me.txtAppleID.SelectionLength = 0
                Me.lblError.ForeColor = Color.FromArgb(107, 116, 123)
                Me.lblError.Text = Me.Language.GetString("salog_logging")
                Me.pbLoading.Visible = True
            Else
                Me.lblError.ForeColor = Color.Red
                Me.pbLoading.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' This runs on a background thread, which is why SetFormState goes through Invoke. Any
    ''' exception becomes SDLoginFailure, so e.Result is set on every path and the completion
    ''' handler can read it.
    ''' </summary>
    Private Sub bgwLogin_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwLogin.DoWork
        Try
            Me.SetFormState(True)
            Dim resp As SoftDownloadErrorState = CoreUpdateHelper.Instance().Login(Me.strAppleID, Me.strPassword, System.Environment.MachineName)
            e.Result = resp
        Catch ex As Exception
            Common.LogException(ex.ToString())
            e.Result = SoftDownloadErrorState.SDLoginFailure
        End Try
    End Sub

    ''' <summary>
    ''' This runs on the UI thread after DoWork. The controls are re-enabled before the state is
    ''' examined.
    ''' </summary>
    Private Sub bgwLogin_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwLogin.RunWorkerCompleted
        Me.SetFormState(False)

        Select Case CType(e.Result, SoftDownloadErrorState)
            Case SoftDownloadErrorState.SDOK
                ' login succeeded, close this form and return ok
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case SoftDownloadErrorState.SDInvalidAccountOrPassword
                Me.lblError.Text = Me.Language.GetString("login_error_account_or_password")
                Me.txtPassword.Focus()
            Case SoftDownloadErrorState.SDNetConnectFailed
                Me.lblError.Text = Me.Language.GetString("login_msg_net_connect_failed")
            Case SoftDownloadErrorState.SDAppleIDNoPassword
                Me.lblError.Text = Me.Language.GetString("login_error_no_password")
            Case SoftDownloadErrorState.SDAppleIDNotSet
                Me.lblError.Text = Me.Language.GetString("login_error_no_appleid")
            Case SoftDownloadErrorState.SDLoginFailure
                Me.lblError.Text = Me.Language.GetString("login_error_server_error")
            Case SoftDownloadErrorState.SDIDCanNotLogin
                Me.lblError.Text = Me.Language.GetString("Can not Login with Apple ID")
            ' The states from here to SDUnknown have no body, so the label keeps the progress
            ' text, now red, and the form stays open.
            Case SoftDownloadErrorState.SDAppleIDCheckNoFound
            Case SoftDownloadErrorState.SDAppleIDCheckForgetPwd
            Case SoftDownloadErrorState.SDLocked
            Case SoftDownloadErrorState.SDNoVerification
            Case SoftDownloadErrorState.SDVerificationChecking
            Case SoftDownloadErrorState.SDEULA
            Case SoftDownloadErrorState.SDKeyInvalid
            Case SoftDownloadErrorState.SDUnknown
        End Select
    End Sub
#Region "Implement Method"

#Region "Properties"
    ''' <summary>
    ''' Returns the trimmed ID from the most recent submit. It stays unset until OK or Enter first
    ''' passes CheckInput.
    ''' </summary>
    Public ReadOnly Property AppleId() As String
        Get
            Return Me.strAppleID
        End Get

    End Property


#End Region


#End Region
End Class
End Namespace
