Imports Welmero.Components

Namespace quameVik
Partial Public Class frmLocalApp

    ' The callbacks the page's setters hand to Invoke to run themselves again on the UI thread.
    Private Delegate Sub SetStateCallback(ByVal value As Boolean)
    Private Delegate Sub SetMessageStateCallback(ByVal isVisible As Boolean, ByVal text As String)
    Private Delegate Sub AdjustTableHeightCallback(ByVal state As AdjustImportControlState)
    Private Delegate Sub SetControlsStateHandler(ByVal connected As Boolean)

    ''' <summary>The page's node on the app screen (its Name is the node key); Nothing outside it.</summary>
    Private ReadOnly Property mNode() As tbTreeNode
        Get
            If mFrmApp Is Nothing OrElse mFrmApp.tvwApp Is Nothing Then
                Return Nothing
            End If
            Return mFrmApp.tvwApp.Nodes(Me.Name)
        End Get
    End Property

    ''' <summary>Shows (isVisible) or hides the state line with the message: the install state line of the page.</summary>
    Private Sub ShowStateMessage(ByVal isVisible As Boolean, ByVal strMsg As String)
        Me.ChangeInstallState(isVisible, strMsg)
    End Sub

    ''' <summary>Shows (isVisible) or hides the notice in the state line (the same line as ShowStateMessage).</summary>
    Private Sub ShowInfoException(ByVal isVisible As Boolean, ByVal strMsg As String)
        Me.ChangeInstallState(isVisible, strMsg)
    End Sub

    ''' <summary>
    ''' Places the repair button again after its text changed (it sizes itself to the text): its right
    ''' edge stays where the designer put it, 20 px left of the refresh button.
    ''' </summary>
    Private Sub UpdateToolbarLayout()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf UpdateToolbarLayout))
            Return
        End If
        Me.btnRepair.Left = Me.btnRefresh.Left - 20 - Me.btnRepair.Width
    End Sub

End Class
End Namespace
