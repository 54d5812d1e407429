Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class tbScreenView
    Inherits Control

    Private EBxDoJGhF As Welmero.AppUnion.tbIconControl

    Private K4w7wemGB As tbScreenInfo

    Private ayt As Rectangle
    Private at7wQWCUs As Rectangle

    Private uDYB5QUMR As IconPage
    Private UFORBDafh As IconPage
    Private Efe3tCldX As IconPage
    Private ANRLRJHM0 As List(Of tbIconInfo)
    Private lgN8Rvklp As List(Of tbIconInfo)
    Private V4ldl4GCf As List(Of tbIconInfo)

    Private aQSxfWhUm As PNGForm
    Private ayx As Bitmap
    Private xsQzKOOnC As iPhoneIcon
    Private GufmnHwwva As tbIconInfo
    Private K2Fmm3ekoU As tbIconInfo
    Private LQymEQ6X7I As tbIconInfo
    Private sjemqA3rse As tbIconInfo
    Private CpWm1VkpYq As IconList

    Private t3qmTd5uUZ As tbIconInfo

    Private ehZmNodM3s As TextBox
    Private VtqmJlDTJ8 As Boolean
    Private ayy As String

    Private P6xme8agPi As Boolean
    Private OpwmFlryRg As Boolean

    Private wZnmhaxY73 As Rectangle
    Private kwwm2OSkr1 As Boolean
    Public Event Uninstall As EventHandler(Of UninstallEventArgs)
    Private HOlmcf2Tdw As Point
    Private JGAm5gQRMy As Boolean

    Private Sub EFReKRO0m(ByVal c As Point, Optional ByVal e As Boolean = False)
        Dim selectedIcon As tbIconInfo = Nothing

        If e Then
            OpwmFlryRg = False
        End If

        If Not e AndAlso Not c.IsEmpty AndAlso at7wQWCUs.Contains(c) Then
            selectedIcon = Nothing
            For Each info As tbIconInfo In V4ldl4GCf
                If info.RectIcon.Contains(c) OrElse info.RectDelete.Contains(c) Then
                    info.Selected = True
                    selectedIcon = info
                Else
                    info.Selected = False
                End If
            Next

            ' There can be more slots than folder items, so a hit on a slot past the last item
            ' counts as no selection.
            If selectedIcon IsNot Nothing AndAlso selectedIcon.Index >= CpWm1VkpYq.Items.Count Then
                selectedIcon = Nothing
            End If

            ' Clicking the slot that is already selected skips reselection and calls
            ' XaveeDm5wHMPABZ8LM2v instead.
            If selectedIcon IsNot LQymEQ6X7I Then
                LQymEQ6X7I = selectedIcon
                Invalidate()
                If LQymEQ6X7I IsNot Nothing Then
                    LQymEQ6X7I.IsMouseDown = True
                End If
            ElseIf selectedIcon IsNot Nothing Then
                XaveeDm5wHMPABZ8LM2v(selectedIcon, True)
            End If
        Else
            Dim currentPage As IconPage = Nothing
            Dim oldCount As Integer = 0

            If GufmnHwwva.PageIndex >= 0 Then
                currentPage = xsQzKOOnC.ListPages(GufmnHwwva.PageIndex)
                ' An empty name falls back to ayy, so the folder name is never left blank.
                CpWm1VkpYq.DisplayName = ehZmNodM3s.Text
                If CpWm1VkpYq.DisplayName.Length = 0 Then
                    CpWm1VkpYq.DisplayName = ayy
                End If
            ElseIf GufmnHwwva.IsMain Then
                currentPage = UFORBDafh
            Else
                currentPage = uDYB5QUMR
            End If

            oldCount = currentPage.ListIcons.Count
            Dim targetIcon As IconBase = currentPage.ListIcons(GufmnHwwva.Index)
            Dim destPage As IconPage = Nothing
            Dim folderItem As IconBase = Nothing
            Dim dragItem As IconBase = Nothing

            If t3qmTd5uUZ.IsMain AndAlso Not e Then
                destPage = UFORBDafh
            ElseIf Efe3tCldX IsNot Nothing Then
                destPage = Efe3tCldX
            Else
                destPage = uDYB5QUMR
            End If

            dragItem = t3qmTd5uUZ.Item
            If e Then
                ' With e True, LQymEQ6X7I must be set; its Index picks the item taken out of the
                ' folder.
                folderItem = CpWm1VkpYq.Items(LQymEQ6X7I.Index)
                CpWm1VkpYq.Items.Remove(DirectCast(folderItem, IconItem))
            End If

            ' insertIndex is the position of dragItem in destPage. If dragItem is absent, the loop
            ' ends at Count, e.g. 5 with five icons, and GufmnHwwva.Index is used instead.
            Dim insertIndex As Integer = 0
            For Each icon As IconBase In destPage.ListIcons
                If icon Is dragItem Then
                    Exit For
                End If
                insertIndex += 1
            Next

            If insertIndex >= destPage.ListIcons.Count Then
                insertIndex = GufmnHwwva.Index
            End If

            Dim intoFolder As Boolean = e AndAlso GufmnHwwva Is t3qmTd5uUZ
            If intoFolder OrElse folderItem IsNot targetIcon Then
                If intoFolder Then
                    Dim folder As IconList = DirectCast(targetIcon, IconList)
                    folder.Items.Remove(DirectCast(folderItem, IconItem))
                    ' A folder left with no items is removed from its page.
                    If folder.Items.Count = 0 Then
                        currentPage.ListIcons.Remove(folder)
                    End If
                Else
                    destPage.ListIcons.Remove(dragItem)
                    ' The folder is put back at insertIndex only while it still holds items.
                    If CpWm1VkpYq.Items.Count <> 0 Then
                        azo(CpWm1VkpYq, insertIndex)
                        destPage.ListIcons.Insert(insertIndex, CpWm1VkpYq)
                    End If
                    currentPage.ListIcons.Remove(targetIcon)
                End If

                If folderItem IsNot Nothing Then
                    ' When destPage holds at least as many icons as there are slots, the item goes
                    ' in at the last slot position: with 16 slots, index 15.
                    If destPage.ListIcons.Count >= ANRLRJHM0.Count Then
                        destPage.ListIcons.Insert(ANRLRJHM0.Count - 1, folderItem)
                    Else
                        destPage.ListIcons.Add(folderItem)
                    End If
                End If

                If currentPage.Index = azk(uDYB5QUMR) OrElse currentPage.Index = 0 Then
                    Dim iconState As Boolean = azn(GufmnHwwva)
                    If e Then
                        L4g7l3m5r96mcx9nCxQw(GufmnHwwva, False)
                        If currentPage.Index = 0 Then
                            ' The selection is clamped to the last occupied slot, or to the last
                            ' slot when the page holds more icons than there are slots.
                            If uDYB5QUMR.ListIcons.Count > ANRLRJHM0.Count Then
                                GufmnHwwva = ANRLRJHM0(ANRLRJHM0.Count - 1)
                            Else
                                GufmnHwwva = ANRLRJHM0(uDYB5QUMR.ListIcons.Count - 1)
                            End If
                        Else
                            If currentPage.ListIcons.Count > ANRLRJHM0.Count Then
                                GufmnHwwva = ANRLRJHM0(ANRLRJHM0.Count - 1)
                            Else
                                GufmnHwwva = ANRLRJHM0(currentPage.ListIcons.Count - 1)
                            End If
                        End If
                        GufmnHwwva.PageIndex = uDYB5QUMR.Index
                        azm(GufmnHwwva, GufmnHwwva.Index)
                        L4g7l3m5r96mcx9nCxQw(GufmnHwwva, True)
                    Else
                        If t3qmTd5uUZ.IsMain Then
                            GufmnHwwva.Selected = False
                            GufmnHwwva = t3qmTd5uUZ
                            GufmnHwwva.Selected = True
                        ElseIf GufmnHwwva.Index < insertIndex Then
                            GufmnHwwva.Selected = False
                            If GufmnHwwva.Item Is Nothing Then
                                If GufmnHwwva.IsMain = t3qmTd5uUZ.IsMain Then
                                    GufmnHwwva = ANRLRJHM0(insertIndex - 1)
                                Else
                                    GufmnHwwva = t3qmTd5uUZ
                                End If
                            Else
                                If insertIndex >= destPage.ListIcons.Count Then
                                    insertIndex = destPage.ListIcons.Count - 1
                                End If
                                GufmnHwwva = ANRLRJHM0(insertIndex)
                            End If
                            L4g7l3m5r96mcx9nCxQw(GufmnHwwva, True)
                        Else
                            GufmnHwwva.Selected = False
                            GufmnHwwva = ANRLRJHM0(insertIndex)
                            L4g7l3m5r96mcx9nCxQw(GufmnHwwva, True)
                        End If
                        XaveeDm5wHMPABZ8LM2v(GufmnHwwva, iconState)
                    End If
                    K2Fmm3ekoU = GufmnHwwva
                End If
            End If

            t3qmTd5uUZ = Nothing
            sjemqA3rse = Nothing
            LQymEQ6X7I = Nothing
            ehZmNodM3s.Visible = False
            VtqmJlDTJ8 = False

            ' azb is called only when a drop changed the number of icons on the main page.
            If Not e AndAlso UFORBDafh Is currentPage Then
                If PageMain.ListIcons.Count <> oldCount Then
                    azb(0, -1, -1, -1)
                End If
            End If

            STPWBndZR(e)
            If azk(currentPage) = uDYB5QUMR.Index Then
                If GufmnHwwva.IsMain Then
                    BWIXMXmh1T1uUBDkoEeA(GufmnHwwva, 0)
                Else
                    BWIXMXmh1T1uUBDkoEeA(GufmnHwwva, currentPage.Index)
                End If
                GufmnHwwva.IconIndex = GufmnHwwva.Index
            End If
            Invalidate()
        End If

        ' The closing branch sets LQymEQ6X7I to Nothing, so only a click that left a folder slot
        ' selected reaches the delete handling.
        If LQymEQ6X7I Is Nothing Then
            Return
        End If
        LQymEQ6X7I.IsMouseDown = True

        If Not LQymEQ6X7I.RectDelete.Contains(c) Then
            Return
        End If

        Dim clickedIcon As IconBase = CpWm1VkpYq.Items(LQymEQ6X7I.Index)
        If Not TypeOf clickedIcon Is IconItem Then
            Return
        End If
        Dim app As IconItem = DirectCast(clickedIcon, IconItem)
        ' Only user-installed apps raise Uninstall; other app types ignore the delete mark.
        If Ec2rx3mhJqtFCVl1oYU2(app) <> ApplicationType.User Then
            Return
        End If

        Dim args As New UninstallEventArgs(app.DisplayIdentifier, CStr(wnJBPGmhwUsBLEo3JMF1(app)))
        ' Clearing this flag before raising the event makes OnMouseDown call jYhvFJmhv92tYH0ljvu2
        ' once this method returns, whatever the handler decides.
        kwwm2OSkr1 = False
        RaiseEvent Uninstall(Me, args)
        ' When this returns True the app stays in the folder and nothing below runs.
        If xW1qpXmhUcAOV1FNUNJD(args) Then
            Return
        End If

        ' The emptied slot is refreshed and the folder is put back as the item of t3qmTd5uUZ so
        ' the redraw reflects the removal.
        CpWm1VkpYq.Items.Remove(app)
        CjHuTbquZ()
        t3qmTd5uUZ.Item = CpWm1VkpYq
        Invalidate()
    End Sub

    Private Sub MQhl6oA6r(ByVal c As Point)
        Dim found As Boolean
        Dim dragItem As IconBase = Nothing

        Dim screenPoint As Point = PointToScreen(c)
        ' Without a preview bitmap no drag is in progress, so the move is handed to ajhh2eJgi.
        If ayx Is Nothing Then
            JGAm5gQRMy = False
            ajhh2eJgi(screenPoint)
            Return
        End If

        ' Centers the preview on the pointer: an 80 by 80 form sits 40 pixels left of and above
        ' it.
        aQSxfWhUm.Location = New Point(screenPoint.X - aQSxfWhUm.Width \ 2, screenPoint.Y - aQSxfWhUm.Height \ 2)
        found = False
        dragItem = Nothing
        If GufmnHwwva.Index = -1 Then
            dragItem = GufmnHwwva.Item
        End If
        ' Both calls share found, so the second sees whether the first already matched.
        azc(ANRLRJHM0, c, found, dragItem)
        azc(lgN8Rvklp, c, found, dragItem)

        If GufmnHwwva.IsMain Then
            Dim iconRect As New Rectangle(c.X - K4w7wemGB.IconSize.Width \ 2, c.Y - K4w7wemGB.IconSize.Height \ 2, K4w7wemGB.IconSize.Width, K4w7wemGB.IconSize.Height)
            If ayt.IntersectsWith(iconRect) Then
                ' P6xme8agPi changes only on entering or leaving ayt, so azb and Invalidate run
                ' once per crossing, not on every move.
                If found AndAlso P6xme8agPi Then
                    P6xme8agPi = False
                End If
            ElseIf Not P6xme8agPi Then
                P6xme8agPi = True
                azb(UFORBDafh.ListIcons.Count - 1, GufmnHwwva.Index, -1, -1)
                Invalidate()
            End If
        ElseIf P6xme8agPi Then
            Dim iconRect As New Rectangle(c.X - K4w7wemGB.IconSize.Width \ 2, c.Y - K4w7wemGB.IconSize.Height \ 2, K4w7wemGB.IconSize.Width, K4w7wemGB.IconSize.Height)
            If Not ayt.IntersectsWith(iconRect) Then
                P6xme8agPi = False
                azb(0, -1, -1, -1)
                Invalidate()
            End If
        End If

        If t3qmTd5uUZ IsNot Nothing AndAlso Not POThyNm5WW2qfrmj3Ovw(t3qmTd5uUZ) Then
            t3qmTd5uUZ = Nothing
            Invalidate()
        End If

        ' With no hit and an empty lgN8Rvklp, azb(1, ...) runs and the slots are tested again;
        ' found is set first so the pointer is not shown as a no-drop cursor.
        If Not found AndAlso lgN8Rvklp.Count = 0 Then
            found = True
            azb(1, -1, -1, -1)
            azc(lgN8Rvklp, c, found, dragItem)
        End If

        If found Then
            If Cursor = Cursors.No Then
                Cursor = Cursors.Default
            End If
            Return
        End If

        Dim origin As Point = IconControl.PageView.PointToScreen(Point.Empty)
        Dim bounds As Rectangle = Rectangle.Empty
        ' The area grows by 60 pixels on each end of PageView's longer side. For a 320 by 480 view
        ' it becomes 320 by 600, starting 60 pixels above the view.
        Dim margin As Integer = 60
        If IconControl.PageView.Width >= IconControl.PageView.Height Then
            bounds = New Rectangle(origin.X - margin, origin.Y, EBxDoJGhF.PageView.Width + margin * 2, EBxDoJGhF.PageView.Height)
        Else
            bounds = New Rectangle(origin.X, origin.Y - margin, EBxDoJGhF.PageView.Width, EBxDoJGhF.PageView.Height + margin * 2)
        End If

        If bounds.Contains(System.Windows.Forms.Cursor.Position) Then
            ' Only No and Default are swapped, so any other cursor is left as set.
            If Cursor = Cursors.No Then
                Cursor = Cursors.Default
            End If
            IconControl.PageView.MoveToNewPage(False)
        ElseIf Cursor = Cursors.Default Then
            Cursor = Cursors.No
        End If
    End Sub

    Private Sub bJSy3awRb(ByVal c As Point)
        Dim screenPoint As Point = PointToScreen(c)
        If ayx Is Nothing Then
            JGAm5gQRMy = False
            CKDQer1PH(screenPoint)
            Return
        End If

        aQSxfWhUm.Location = New Point(screenPoint.X - aQSxfWhUm.Width \ 2, screenPoint.Y - aQSxfWhUm.Height \ 2)
        Dim iconRect As New Rectangle(c.X - K4w7wemGB.IconSize.Width \ 2, c.Y - K4w7wemGB.IconSize.Height \ 2, K4w7wemGB.IconSize.Width, K4w7wemGB.IconSize.Height)

        ' OpwmFlryRg marks that the dragged icon was over at7wQWCUs. On leaving, the folder closes
        ' once, because EFReKRO0m clears the flag.
        If at7wQWCUs.IntersectsWith(iconRect) Then
            OpwmFlryRg = True
            RaZXWn7WV(V4ldl4GCf, c)
        ElseIf OpwmFlryRg Then
            EFReKRO0m(Point.Empty, True)
            XaveeDm5wHMPABZ8LM2v(GufmnHwwva, True)
            K2Fmm3ekoU = GufmnHwwva
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        K2Fmm3ekoU = Nothing
        sjemqA3rse = Nothing
        kwwm2OSkr1 = True
        P6xme8agPi = False
        HOlmcf2Tdw = e.Location

        If VtqmJlDTJ8 Then
            ' A press inside wZnmhaxY73 clears the name box and keeps the folder open.
            If wZnmhaxY73.Contains(e.Location) Then
                ehZmNodM3s.Text = String.Empty
                Return
            End If
            EFReKRO0m(e.Location, False)
        Else
            h2CDNgmhNYuBXKlKSYeR(Me, e.Location)
        End If

        If Not kwwm2OSkr1 Then
            jYhvFJmhv92tYH0ljvu2(Me, e)
        End If
    End Sub

End Class
End Namespace
