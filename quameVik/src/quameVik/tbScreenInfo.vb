' Stores the layout settings shared by icon cells: screen size, outer padding, column and row
' counts, icon sizes, padding and spacing, and a parallel set of list-view values, each with a
' main and a Sub variant. tbIconInfo keeps a reference to one instance. Every property is a plain
' get and set over its own field, with no validation and no notification. Zero, negative or
' inconsistent values are stored as given, and changing a value here does not redo the layout of
' cells that already exist. In the shown code, a cell's layout runs again only when its Rectangle
' is reassigned.
Namespace quameVik
Public Class tbScreenInfo

#Region "Private Fields"
    ''' <summary>
    ''' There are no initializers and no constructor, so every Integer starts at 0 and every Size
    ''' and Padding starts empty until a caller sets it.
    ''' </summary>
    Private cScrSz As Size
    Private nType_RD As Integer
    Private nType_BorderDrop As Integer
    Private nType_BorderSelect As Integer
    Private nType_ColumnCount As Integer
    Private nType_RowCount As Integer
    Private nType_IconListCount As Integer
    Private pType_MainDotX As Integer
    Private cPageType As Welmero.Device.iPageType
    Private aLvwTxtHeight As Integer
    Private nType_ScreenDotHeight As Integer
    Private mType_Padding As Padding
    Private cType_Size As Size
    Private cType_MainSize As Size
    Private nType_IconPadding As Padding
    Private nType_IconHorizonal As Integer
    Private nType_IconVertical As Integer
    Private nType_IconPaddingSub As Padding
    Private nType_IconHorizonalSub As Integer
    Private nType_IconVerticalSub As Integer
    Private nType_IconSize As Size
    Private nType_IconSizeSub As Size
    Private nType_DiffPage As Integer
    Private nType_LvwPadding As Padding
    Private nType_LvwIconPadding As Padding
    Private nType_LvwIconHorizonal As Integer
    Private nType_LvwIconVertical As Integer
    Private nType_LvwIconPaddingSub As Padding
    Private nType_LvwIconHorizonalSub As Integer
    Private nType_LvwIconVerticalSub As Integer
    Private nType_LvwIconSize As Size
    Private nType_LvwIconSizeSub As Size

#End Region

#Region "Icon List Public Properties"

    ''' <summary>
    ''' The value is kept exactly as given. Nothing checks it against ColumnCount times RowCount.
    ''' </summary>
    Public Property IconListCount() As Integer
        Get
            Return nType_IconListCount
        End Get
        Set(ByVal value As Integer)
            nType_IconListCount = value
        End Set
    End Property

    ''' <summary>
    ''' This property is backed by pType_MainDotX, a field that no other property reads or writes.
    ''' </summary>
    Public Property IconMainCount() As Integer
        Get
            Return pType_MainDotX
        End Get
        Set(ByVal value As Integer)
            pType_MainDotX = value
        End Set
    End Property

    ''' <summary>
    ''' This property is backed by nType_RD. It is an Integer, so fractional values cannot be
    ''' stored.
    ''' </summary>
    Public Property RaduisDelete As Integer
        Get
            Return nType_RD
        End Get
        Set(ByVal value As Integer)
            nType_RD = value
        End Set
    End Property

    Public Property BorderDrop As Integer
        Get
            Return nType_BorderDrop
        End Get
        Set(ByVal value As Integer)
            nType_BorderDrop = value

        End Set
    End Property

    Public Property BorderSelect As Integer
        Get
            Return nType_BorderSelect
        End Get
        Set(ByVal value As Integer)
            nType_BorderSelect = value
        End Set
    End Property

    ''' <summary>
    ''' This is a single Integer kept as set, with no range check.
    ''' </summary>
    Public Property DiffPage As Integer
        Get
            Return nType_DiffPage
        End Get
        Set(ByVal value As Integer)
            nType_DiffPage = value
        End Set
    End Property

    ''' <summary>
    ''' The Lvw-prefixed properties mirror the plain Icon ones but use separate fields. Changing
    ''' IconSize or IconPadding leaves LvwIconSize and LvwIconPadding unchanged, so callers must set
    ''' both groups.
    ''' </summary>
    Public Property LvwPadding As Padding
        Get
            Return nType_LvwPadding
        End Get
        Set(ByVal value As Padding)
            nType_LvwPadding = value
        End Set
    End Property

    Public Property LvwIconPadding As Padding
        Get
            Return nType_LvwIconPadding
        End Get
        Set(ByVal value As Padding)
            nType_LvwIconPadding = value

        End Set
    End Property

    Public Property LvwIconHorizontal() As Integer
        Get
            Return nType_LvwIconHorizonal
        End Get
        Set(ByVal value As Integer)
            nType_LvwIconHorizonal = value
        End Set
    End Property

    Public Property LvwIconVertical() As Integer
        Get
            Return nType_LvwIconVertical
        End Get
        Set(ByVal value As Integer)
            nType_LvwIconVertical = value
        End Set
    End Property

    ''' <summary>
    ''' The Sub variants are stored apart from the main values. Callers must keep each Sub and
    ''' non-Sub pair consistent, since nothing here links them.
    ''' </summary>
    Public Property LvwIconPaddingSub() As Padding
        Get
            Return nType_LvwIconPaddingSub
        End Get
        Set(ByVal value As Padding)
            nType_LvwIconPaddingSub = value
        End Set
    End Property

    Public Property LvwIconHorizontalSub() As Integer
        Get
            Return nType_LvwIconHorizonalSub
        End Get
        Set(ByVal value As Integer)
            nType_LvwIconHorizonalSub = value

        End Set
    End Property

    Public Property LvwIconVerticalSub As Integer
        Get
            Return nType_LvwIconVerticalSub
        End Get
        Set(ByVal value As Integer)
            nType_LvwIconVerticalSub = value

        End Set
    End Property

    Public Property LvwIconSize() As Size
        Get
            Return nType_LvwIconSize
        End Get
        Set(ByVal value As Size)
            nType_LvwIconSize = value
        End Set
    End Property

    Public Property LvwIconSizeSub() As Size
        Get
            Return nType_LvwIconSizeSub
        End Get
        Set(ByVal value As Size)
            nType_LvwIconSizeSub = value

        End Set
    End Property

#End Region

#Region "Main Item Public Properties"

    ''' <summary>
    ''' MainSize is a separate field from ItemSize, so main cells and ordinary cells can differ in
    ''' size.
    ''' </summary>
    Public Property MainSize As Size
        Get
            Return cType_MainSize
        End Get
        Set(ByVal value As Size)
            cType_MainSize = value
        End Set
    End Property

#End Region

#Region "Item Public Properties"

    ''' <summary>
    ''' This is the ordinary cell size, stored independently of MainSize and IconSize. Nothing
    ''' checks that IconSize fits inside it.
    ''' </summary>
    Public Property ItemSize As Size
        Get
            Return cType_Size
        End Get
        Set(ByVal value As Size)
            cType_Size = value

        End Set
    End Property

    Public Property IconSize As Size
        Get
            Return nType_IconSize
        End Get
        Set(ByVal value As Size)
            nType_IconSize = value
        End Set
    End Property

    ''' <summary>
    ''' Padding is a structure, so the getter returns a copy. A statement such as
    ''' info.IconPadding.Left = 4 does not compile in VB, so assign a whole new Padding instead.
    ''' </summary>
    Public Property IconPadding As Padding
        Get
            Return nType_IconPadding
        End Get
        Set(ByVal value As Padding)
            nType_IconPadding = value

        End Set
    End Property

    Public Property IconHorizontal() As Integer
        Get
            Return nType_IconHorizonal
        End Get
        Set(ByVal value As Integer)
            nType_IconHorizonal = value
        End Set
    End Property

    Public Property IconVertical() As Integer
        Get
            Return nType_IconVertical
        End Get
        Set(ByVal value As Integer)
            nType_IconVertical = value
        End Set
    End Property

    ''' <summary>
    ''' This is also a structure copy. To change one side, build a new Padding from the current one
    ''' and assign it back.
    ''' </summary>
    Public Property IconPaddingSub As Padding
        Get
            Return nType_IconPaddingSub
        End Get
        Set(ByVal value As Padding)
            nType_IconPaddingSub = value
        End Set
    End Property

    Public Property IconHorizontalSub() As Integer
        Get
            Return nType_IconHorizonalSub
        End Get
        Set(ByVal value As Integer)
            nType_IconHorizonalSub = value

        End Set
    End Property

    Public Property IconVerticalSub As Integer
        Get
            Return nType_IconVerticalSub
        End Get
        Set(ByVal value As Integer)
            nType_IconVerticalSub = value

        End Set
    End Property

    Public Property IconSizeSub() As Size
        Get
            Return nType_IconSizeSub
        End Get
        Set(ByVal value As Size)
            nType_IconSizeSub = value

        End Set
    End Property

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' The stored value comes from the imported Welmero.Device library and is returned unchanged.
    ''' Its default is whatever that type's zero value is.
    ''' </summary>
    Public Property PageType() As Welmero.Device.iPageType
        Get
            Return Me.cPageType
        End Get
        Set(ByVal value As Welmero.Device.iPageType)
            Me.cPageType = value
        End Set
    End Property

    ''' <summary>
    ''' This holds a single screen size, kept apart from ItemSize and MainSize.
    ''' </summary>
    Public Property ScreenSize As Size
        Get
            Return cScrSz
        End Get
        Set(ByVal value As Size)
            cScrSz = value
        End Set
    End Property

    Public Property ScreenDotHeight As Integer
        Get
            Return nType_ScreenDotHeight
        End Get
        Set(ByVal value As Integer)
            nType_ScreenDotHeight = value
        End Set
    End Property

    ''' <summary>
    ''' This property is backed by aLvwTxtHeight. It is the only text-height value in the class, and
    ''' both the icon and list-view groups use it.
    ''' </summary>
    Public Property ItemTextHeight As Integer
        Get
            Return aLvwTxtHeight
        End Get
        Set(ByVal value As Integer)
            aLvwTxtHeight = value
        End Set
    End Property

    ''' <summary>
    ''' The property is named after its type Padding. Inside this class, a bare Padding in an
    ''' expression can mean either the type or this member.
    ''' </summary>
    Public Property Padding As Padding
        Get
            Return mType_Padding
        End Get
        Set(ByVal value As Padding)
            mType_Padding = value
        End Set
    End Property

    ''' <summary>
    ''' With no initializer, this is 0 until set. Any count that divides by it, or loops up to it,
    ''' needs it set first.
    ''' </summary>
    Public Property ColumnCount As Integer
        Get
            Return nType_ColumnCount
        End Get
        Set(ByVal value As Integer)
            nType_ColumnCount = value
        End Set
    End Property

    ''' <summary>
    ''' Like ColumnCount, this count is stored without checks. It starts at 0 until assigned.
    ''' </summary>
    Public Property RowCount As Integer
        Get
            Return nType_RowCount
        End Get
        Set(ByVal value As Integer)
            nType_RowCount = value
        End Set
    End Property

#End Region

End Class
End Namespace
