Namespace quameVik
''' <summary>
''' Stateless helper whose only member is shared, so callers use it without creating an instance.
''' </summary>
Public Class tbScreenHelper

    ''' <summary>
    ''' Builds a new tbScreenInfo for one page. A Select on the page type fills in a fixed set of
    ''' sizes and paddings, then the settings common to all types and the grid dimensions are added,
    ''' and the overall screen size is derived from them. Each call returns its own object, so a
    ''' caller can change the result without affecting other callers.
    ''' </summary>
    Public Shared Function CalcScreenSize(ByVal pageDetail As Welmero.Device.IconPage) As tbScreenInfo

        ' These locals hold only the final ScreenSize parts and are computed from ssize's fields
        ' inside the With block.
        Dim width, height As Integer

        ' A page of type None is rejected before any object is built, so the caller gets an
        ' exception rather than a partly filled result.
        If pageDetail.PageType = Welmero.Device.iPageType.None Then
            Throw New Exception("")
        End If

        Dim ssize As tbScreenInfo = New tbScreenInfo

        With ssize

            ' PageType is copied first because the Select below branches on ssize's own PageType,
            ' which equals pageDetail's.
            .PageType = pageDetail.PageType

            Select Case .PageType

                ' Main pages use narrower side padding (6 on the left and right) and a wider
                ' 120-pixel item cell than the other types.
                Case Welmero.Device.iPageType.Main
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

                ' DataItem and Normal differ only in the icon counts, MainSize and ItemSize. A
                ' change to any of their shared values has to be made in both branches to keep
                ' them alike.
                Case Welmero.Device.iPageType.DataItem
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

                Case Welmero.Device.iPageType.Normal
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

                ' Reached by any page type other than None, Main, DataItem or Normal. It has the
                ' tallest item cell (105) and the only nonzero bottom padding (8), and both feed
                ' into the height computed below.
                Case Else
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

            ' These settings come after End Select, so they apply to every page type.
            .RaduisDelete = 11
            .BorderSelect = 2
            .BorderDrop = 5

            .ItemTextHeight = 15

            ' The grid size comes straight from the page. The size formulas below read pageDetail
            ' directly, which gives the same numbers.
            .ColumnCount = pageDetail.ColumnCount
            .RowCount = pageDetail.RowCount
            ' DiffPage always starts at zero in a freshly computed result.
            .DiffPage = 0

            '横向滚屏
            width = (.ItemSize.Width * pageDetail.ColumnCount) + .Padding.Horizontal

            '纵向滚屏
            height = (.ItemSize.Height * pageDetail.RowCount) + .ScreenDotHeight + .MainSize.Height + .Padding.Vertical

            ' Width is one item width per column plus the left and right padding. Height is one
            ' item height per row plus the dot strip, the MainSize height and the top and bottom
            ' padding. For a Main page with 4 columns and 5 rows, width = 120*4 + 6 + 6 = 492 and
            ' height = 78*5 + 12 + 78 + 12 + 0 = 492. With zero columns and rows, only the padding
            ' and fixed strips remain, giving 12 by 102 for Main.
            .ScreenSize = New Size(width, height)

        End With

        Return ssize

    End Function

End Class
End Namespace
