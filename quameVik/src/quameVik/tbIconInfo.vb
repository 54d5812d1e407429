' Holds the state of one icon cell: its outer rectangle, the layout rectangles derived from it,
' page and slot numbers, the item it shows, and its drop, select, press, enable and main flags. A
' tbScreenInfo is passed in at construction and kept in _tbSrInfo. Every assignment to Rectangle
' calls UpdateLayout, including the one the constructor makes, so the cell's layout follows from
' whatever settings are already stored when the rectangle is set. The flags are plain storage, and
' setting them does not redo the layout.
Imports Welmero.Device

Namespace quameVik
Partial Public Class tbIconInfo

#Region "Private Fileds"
    ''' <summary>
    ''' The five derived rectangles are private and exposed only through the read-only Rect
    ''' properties, so code outside this class can read them but cannot set them. Each starts as
    ''' Rectangle.Empty.
    ''' </summary>
    Private _Rect As Rectangle = Rectangle.Empty
    Private _RectIcon As Rectangle = Rectangle.Empty
    Private _RectText As Rectangle = Rectangle.Empty
    Private _RectBorder As Rectangle = Rectangle.Empty
    Private _RectDelete As Rectangle = Rectangle.Empty
    Private _RectDrop As Rectangle = Rectangle.Empty
    ''' <summary>
    ''' These state flags have no side effects. Changing Selected, DropEnter or IsMouseDown does not
    ''' call UpdateLayout.
    ''' </summary>
    Private _DropEnter As Boolean = False
    Private _enabled As Boolean = True
    Private _selected As Boolean = False
    Private _mouseDown As Boolean = False
    Private _isMain As Boolean = False
    Private _index As Integer = 0
    Private _tbSrInfo As tbScreenInfo
    Private _item As IconBase
    ''' <summary>
    ''' PageIndex and IconIndex start at -1, while Index starts at 0 and is always given by the
    ''' constructor. A cell that has never been placed on a page can be told apart by the -1.
    ''' </summary>
    Private _Page As Integer = -1
    Private _index_Page As Integer = -1
#End Region

#Region "Public Properties"

    Public Event UninstallClick As EventHandler

    Public Property PageIndex() As Integer
        Get
            Return _Page
        End Get
        Set(ByVal value As Integer)
            _Page = value
        End Set
    End Property

    Public Property IconIndex() As Integer
        Get
            Return _index_Page
        End Get
        Set(ByVal value As Integer)
            _index_Page = value
        End Set
    End Property

    Public Property Item() As IconBase
        Get
            Return _item
        End Get
        Set(ByVal value As IconBase)
            _item = value
        End Set
    End Property

    ''' <summary>
    ''' Storing the value first and then calling UpdateLayout means the layout always sees the new
    ''' rectangle. Assigning the same rectangle again still triggers the call.
    ''' </summary>
    Public Property Rectangle() As Rectangle
        Get
            Return Me._Rect
        End Get
        Set(ByVal value As Rectangle)
            Me._Rect = value
            Me.UpdateLayout()
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return Me._index
        End Get
        Set(ByVal value As Integer)
            Me._index = value
        End Set
    End Property

    Public Property DropEnter() As Boolean
        Get
            Return _DropEnter
        End Get
        Set(ByVal value As Boolean)
            Me._DropEnter = value
        End Set
    End Property

    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            Me._enabled = value
        End Set
    End Property

    Public Property IsMain() As Boolean
        Get
            Return Me._isMain
        End Get
        Set(ByVal value As Boolean)
            Me._isMain = value
        End Set
    End Property

    Public Property IsMouseDown() As Boolean
        Get
            Return Me._mouseDown
        End Get
        Set(ByVal value As Boolean)
            Me._mouseDown = value
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Return Me._selected
        End Get
        Set(ByVal value As Boolean)
            Me._selected = value
        End Set
    End Property

    ''' <summary>
    ''' Size and Location are read live from _Rect, so they follow any later Rectangle assignment.
    ''' For example, a rectangle at (10, 20) sized 80 by 90 gives Location (10, 20) and Size (80,
    ''' 90).
    ''' </summary>
    Public ReadOnly Property Size() As Size
        Get
            Return _Rect.Size
        End Get
    End Property

    Public ReadOnly Property Location() As Point
        Get
            Return _Rect.Location
        End Get
    End Property

    Public ReadOnly Property RectIcon() As Rectangle
        Get
            Return _RectIcon
        End Get
    End Property

    Public ReadOnly Property RectText() As Rectangle
        Get
            Return _RectText
        End Get
    End Property

    Public ReadOnly Property RectBorder() As Rectangle
        Get
            Return _RectBorder
        End Get
    End Property

    Public ReadOnly Property RectDelete() As Rectangle
        Get
            Return _RectDelete
        End Get
    End Property

    Public ReadOnly Property RectDrop() As Rectangle
        Get
            Return _RectDrop
        End Get
    End Property


#End Region

#Region "Constructors"

    ''' <summary>
    ''' The screen info, main flag and index are assigned before Rectangle, so they are already set
    ''' when its setter runs UpdateLayout. Moving the Rectangle assignment earlier would run the
    ''' layout with _tbSrInfo still Nothing and _isMain still False.
    ''' </summary>
    Public Sub New(ByVal sInfo As tbScreenInfo, ByVal rect As Rectangle, ByVal isMain As Boolean, ByVal index As Integer)
        Me._tbSrInfo = sInfo
        Me._isMain = isMain
        _index = index
        Me.Rectangle = rect
    End Sub

#End Region

End Class
End Namespace
