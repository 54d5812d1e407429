' Builds a tbScreenInfo layout description for one device page by checking its page type, choosing
' fixed pixel metrics for that type, copying the page's column and row counts, and deriving the
' full screen size from them. Callers need a page whose type is not None. A new object is built on
' each call, so nothing is shared between calls.
Namespace Welmero.AppUnion
Public Class tbScreenHelper

    '创建桌面配置
    Public Shared Function CalcScreenSize(ByVal pageDetail As Welmero.Device.IconPage) As tbScreenInfo
        ' Filled inside the With block and returned. The caller gets a fresh instance each time.
        Dim pos As tbScreenInfo
        Dim w As Integer
        Dim h As Integer

        ' A None page has no layout, so it fails here before any metrics are set. Any other
        ' unlisted type falls to Case Else below.
        If pageDetail.PageType = Welmero.Device.iPageType.None Then
            Throw New Exception("Device Page Error")
        End If

        pos = New tbScreenInfo
        With pos
            .PageType = pageDetail.PageType
            ' Each branch sets the same full set of fields, so every page type leaves the object
            ' with no field left unset by this switch.
            Select Case .PageType
                ' Grid and List share the 20 list and 6 main icon counts but differ in item size,
                ' icon size and list-view spacing.
                Case Welmero.Device.iPageType.Grid
                    '标准布局，下面6个
                    .IconListCount = 20
                    .IconMainCount = 6
                    .MainSize = New Size(92, 82)
                    .ItemSize = New Size(92, 86)
                    .ScreenDotHeight = 12
                    .Padding = New Padding(12, 12, 12, 0)
                    .IconSize = New Size(50, 51)
                    .IconPadding = New Padding(3, 3, 3, 4)
                    .IconHorizontal = 0
                    .IconVertical = 0
                    .IconSizeSub = New Size(10, 10)
                    .IconPaddingSub = New Padding(7, 7, 0, 0)
                    .IconHorizontalSub = 3
                    .IconVerticalSub = 2
                    .LvwPadding = New Padding(12, 12, 12, 16)
                    .LvwIconSize = New Size(14, 14)
                    .LvwIconPadding = New Padding(4)
                    .LvwIconHorizontal = 3
                    .LvwIconVertical = 3
                    .LvwIconSizeSub = New Size(3, 3)
                    .LvwIconPaddingSub = New Padding(2, 1, 1, 2)
                    .LvwIconHorizontalSub = 1
                    .LvwIconVerticalSub = 1

                Case Welmero.Device.iPageType.List
                    .IconListCount = 20
                    .IconMainCount = 6
                    .MainSize = New Size(120, 78)
                    .ItemSize = New Size(120, 78)
                    .ScreenDotHeight = 12
                    .Padding = New Padding(6, 12, 6, 0)
                    .IconSize = New Size(44, 45)
                    .IconPadding = New Padding(3, 3, 3, 4)
                    .IconHorizontal = 0
                    .IconVertical = 0
                    .IconSizeSub = New Size(8, 8)
                    .IconPaddingSub = New Padding(7, 7, 0, 0)
                    .IconHorizontalSub = 3
                    .IconVerticalSub = 2
                    .LvwPadding = New Padding(11, 11, 11, 14)
                    .LvwIconSize = New Size(16, 16)
                    .LvwIconPadding = New Padding(6, 5, 6, 5)
                    .LvwIconHorizontal = 6
                    .LvwIconVertical = 4
                    .LvwIconSizeSub = New Size(4, 4)
                    .LvwIconPaddingSub = New Padding(1, 1, 1, 1)
                    .LvwIconHorizontalSub = 1
                    .LvwIconVerticalSub = 1

                ' Same as Grid in most sub-icon and list-view values, but with 16 list and 4 main
                ' icons and items 85 by 84 pixels.
                Case Welmero.Device.iPageType.Notetaking
                    '高度稍微小点
                    .IconListCount = 16
                    .IconMainCount = 4
                    .MainSize = New Size(85, 90)
                    .ItemSize = New Size(85, 84)
                    .ScreenDotHeight = 12
                    .Padding = New Padding(12, 12, 12, 0)
                    .IconSize = New Size(50, 51)
                    .IconPadding = New Padding(3, 3, 3, 4)
                    .IconHorizontal = 0
                    .IconVertical = 0
                    .IconSizeSub = New Size(10, 10)
                    .IconPaddingSub = New Padding(7, 7, 0, 0)
                    .IconHorizontalSub = 3
                    .IconVerticalSub = 2
                    .LvwPadding = New Padding(12, 12, 12, 16)
                    .LvwIconSize = New Size(14, 14)
                    .LvwIconPadding = New Padding(4)
                    .LvwIconHorizontal = 3
                    .LvwIconVertical = 3
                    .LvwIconSizeSub = New Size(3, 3)
                    .LvwIconPaddingSub = New Padding(2, 1, 1, 2)
                    .LvwIconHorizontalSub = 1
                    .LvwIconVerticalSub = 1

                ' Reached by every page type other than None, Grid, List and Notetaking. It uses
                ' the largest icons (60 by 61) and the tallest items (85 by 105).
                Case Else
                    '标准布局
                    .IconListCount = 12
                    .IconMainCount = 4
                    .MainSize = New Size(85, 90)
                    .ItemSize = New Size(85, 105)
                    .ScreenDotHeight = 12
                    .Padding = New Padding(12, 12, 12, 8)
                    .IconSize = New Size(60, 61)
                    .IconPadding = New Padding(3, 4, 3, 6)
                    .IconHorizontal = 0
                    .IconVertical = 0
                    .IconSizeSub = New Size(13, 13)
                    .IconPaddingSub = New Padding(7, 7, 0, 0)
                    .IconHorizontalSub = 3
                    .IconVerticalSub = 2
                    .LvwPadding = New Padding(11, 11, 11, 16)
                    .LvwIconSize = New Size(14, 14)
                    .LvwIconPadding = New Padding(4)
                    .LvwIconHorizontal = 3
                    .LvwIconVertical = 6
                    .LvwIconSizeSub = New Size(3, 3)
                    .LvwIconPaddingSub = New Padding(2, 1, 1, 2)
                    .LvwIconHorizontalSub = 1
                    .LvwIconVerticalSub = 1

            End Select

            ' These values do not depend on the page type. DiffPage starts at 0.
            .RaduisDelete = 11
            .BorderSelect = 2
            .BorderDrop = 5
            .ItemTextHeight = 15
            ' The grid shape comes from the page itself, not from IconListCount, and the two are
            ' not cross-checked here.
            .ColumnCount = pageDetail.ColumnCount
            .RowCount = pageDetail.RowCount
            .DiffPage = 0

            ' Width is the item width times the columns plus left and right padding. For example,
            ' a Grid page with 4 columns gives 92*4 + (12+12) = 392.
            w = .ItemSize.Width * pageDetail.ColumnCount + .Padding.Horizontal
            ' Height stacks the item rows, the page-dot strip, the main area and the top and
            ' bottom padding. For example, a Grid page with 5 rows gives 86*5 + 12 + 82 + (12+0) =
            ' 536.
            h = .ItemSize.Height * pageDetail.RowCount + .ScreenDotHeight + .MainSize.Height + .Padding.Vertical
            .ScreenSize = New Size(w, h)
        End With

        ' Returned fully populated, including the ScreenSize derived just above.
        Return pos
    End Function

End Class
End Namespace
