' Holds layout measurements for a screen of icons: screen and item sizes, paddings, spacing, icon
' limits, row and column counts, and a page type. The constructor clears them all, so callers must
' assign real values before use.
Namespace Welmero.AppUnion
Public Class tbScreenInfo

    ''' <summary>
    ''' Every property is reset to Size.Empty, Padding.Empty or 0. The exception is PageType, which
    ''' is set explicitly.
    ''' </summary>
    Sub New()
        Me.ScreenSize = Size.Empty

        Me.RowCount = 0
        Me.ColumnCount = 0

        ' The property named Padding shares its type's name, so Padding.Empty here resolves to the
        ' type's shared Empty value.
        Me.Padding = Padding.Empty
        Me.ItemTextHeight = 0
        Me.ScreenDotHeight = 0
        ' PageType is the one field given a chosen default. A new instance describes the main page
        ' until a caller changes it.
        Me.PageType = Device.iPageType.MainPage

        Me.IconMainCount = 0
        Me.IconListCount = 0

        Me.MainSize = Size.Empty
        Me.ItemSize = Size.Empty


        Me.IconSize = Size.Empty
        Me.IconPadding = Padding.Empty
        Me.IconHorizontal = 0
        Me.IconVertical = 0

        Me.IconSizeSub = Size.Empty
        Me.IconPaddingSub = Padding.Empty
        Me.IconHorizontalSub = 0
        Me.IconVerticalSub = 0


        ' These three integers start at 0, so anything derived from them stays at zero until they
        ' are assigned.
        Me.RaduisDelete = 0
        Me.BorderDrop = 0
        Me.BorderSelect = 0

        ' The Lvw group follows the Icon group's pattern of padding, horizontal and vertical
        ' values, each with a Sub variant.
        Me.LvwPadding = Padding.Empty
        Me.LvwIconPadding = Padding.Empty
        Me.LvwIconHorizontal = 0
        Me.LvwIconVertical = 0

        Me.LvwIconPaddingSub = Padding.Empty
        Me.LvwIconHorizontalSub = 0
        Me.LvwIconVerticalSub = 0

        Me.LvwIconSize = Size.Empty
        Me.LvwIconSizeSub = Size.Empty

        Me.DiffPage = 0

    End Sub
    ''' <summary>
    ''' 每页图标上限
    ''' </summary>
    Public Property IconListCount As Integer
    ''' <summary>
    ''' 主页图标上限
    ''' </summary>
    Public Property IconMainCount As Integer
    ''' <summary>
    ''' 文件夹里边的Icon列表Size
    ''' </summary>
    Public Property LvwIconSize As Size
    ''' <summary>
    ''' 文件夹里边的Icon列表Size
    ''' </summary>
    Public Property LvwIconSizeSub As Size
    Public Property RaduisDelete As Integer
    Public Property BorderDrop As Integer
    Public Property BorderSelect As Integer
    ''' <summary>
    ''' 滚动的差值
    ''' </summary>
    Public Property DiffPage As Integer
    Public Property LvwPadding As Padding
    Public Property LvwIconPadding As Padding
    Public Property LvwIconHorizontal As Integer
    Public Property LvwIconVertical As Integer
    Public Property LvwIconPaddingSub As Padding
    Public Property LvwIconHorizontalSub As Integer
    Public Property LvwIconVerticalSub As Integer
    ''' <summary>
    ''' 控件整体大小
    ''' </summary>
    Public Property MainSize As Size
    ''' <summary>
    ''' Item Size
    ''' </summary>
    Public Property ItemSize As Size
    Public Property IconSize As Size
    Public Property IconPadding As Padding
    Public Property IconHorizontal As Integer
    Public Property IconVertical As Integer
    ''' <summary>
    ''' The Sub values are set independently of IconPadding, IconHorizontal, IconVertical and
    ''' IconSize. Changing one set does not update the other.
    ''' </summary>
    Public Property IconPaddingSub As Padding
    Public Property IconHorizontalSub As Integer
    Public Property IconVerticalSub As Integer
    Public Property IconSizeSub As Size
    Public Property PageType As Device.iPageType
    Public Property ScreenSize As Size
    Public Property ScreenDotHeight As Integer
    Public Property ItemTextHeight As Integer
    Public Property Padding As Padding
    ''' <summary>
    ''' ColumnCount and RowCount stay 0 until set.
    ''' </summary>
    Public Property ColumnCount As Integer
    Public Property RowCount As Integer
End Class
End Namespace
