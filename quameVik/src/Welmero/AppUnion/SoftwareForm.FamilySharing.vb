' Removes stored family-sharing entries whose decoded inner id is in a given list, and moves the
' form to a named center. Both methods use state shared across the partial form: the ini-backed
' sharing store, the page map keyed by the active page name, and the application's tree view.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.DbHistory
Imports System.Text
Imports System.Web


Namespace Welmero.AppUnion
Partial Public Class SoftwareForm
    Inherits Welmero.Components.tbBaseGuiForm


    Private app As Welmero.Components.IApplication
    ''' <summary>
    ''' Each value array holds the page's browser at index 0.
    ''' </summary>
    Private _Pages As Dictionary(Of String, Object())
    Private ActivePagesName As String


    Private Sub CheckFamilySharing(ByVal listRemove As List(Of String))
        Try
            ' Maps inner id to ini key and keeps only the first key seen for each id.
            Dim sharingIndex As New Dictionary(Of String, String)

            Dim listSharingKey As String()
            listSharingKey = Nothing
            listSharingKey = IniSetting.GetAllFamilySharingKey
            If listSharingKey Is Nothing OrElse listSharingKey.Length = 0 Then
                Exit Sub
            End If

            For Each sValue As String In listSharingKey
                If sValue.Length = 0 Then
                    Continue For
                End If

                Dim sValueItem As String = IniSetting.GetFamilySharingValue(sValue)

                Dim sValueString As String = ""
                Try
                    ' Text that is not valid Base64 becomes empty, which leaves the inner id
                    ' empty.
                    sValueString = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(sValueItem))
                Catch
                    sValueString = ""
                End Try

                ' The inner id is the text after the cstInnerID_KEY prefix in the first
                ' Chr(1)-separated field that starts with it.
                Dim listValue As String() = sValueString.Split(Chr(1))
                Dim innerId = ""
                For Each innerValue In listValue
                    Try
                        If innerValue.StartsWith(cstInnerID_KEY) Then
                            innerId = Mid(innerValue, cstInnerID_KEY.Length + 1)
                            Exit For
                        End If
                    Catch ex As Exception
                    End Try
                Next
                ' Example: if keys A and B decode to the same id, only A is recorded, so only A's
                ' entry can be removed below.
                If sharingIndex.ContainsKey(innerId) = False Then
                    sharingIndex.Add(innerId, sValue)
                End If
            Next

            For Each innerID As String In sharingIndex.Keys
                If listRemove.Contains(innerID) Then
                    IniSetting.RemoveFamilySharingValue(sharingIndex.Item(innerID))
                End If
            Next

            Exit Sub
        Catch ex As Exception
            ' Any exception ends the check quietly, and entries already removed stay removed.
            Return
        End Try
    End Sub

    Private Sub ActivateCenter(ByVal CenterName As String)
        Dim activeWeb As tbWebBrowser = Nothing
        Dim selectTab As tbTabPanelPage = Nothing

        Me.app.MainTreeView.Nodes(CenterName).Select()

        ' With no page for the active name, the tree node is still selected but the tabs are left
        ' unchanged.
        If _Pages.ContainsKey(ActivePagesName) Then
            activeWeb = _Pages(ActivePagesName)(0)
        Else
            Exit Sub
        End If

        If activeWeb Is Nothing Then
            Exit Sub
        End If
        selectTab = Me.GetNoActiveTab(CType(activeWeb, tbWebBrowserEx))

        If (selectTab IsNot Nothing And Me.pnlMain IsNot Nothing) AndAlso Me.pnlMain.SelectedPage IsNot Nothing AndAlso Me.pnlMain.SelectedPage.Name <> selectTab.Name Then
            Me.pnlMain.SelectedPage = selectTab
        End If
        ' Reached whether or not the selected tab changed.
        SetTabPanelToSelect(activeWeb, CenterName)
    End Sub
End Class
End Namespace
