' Holds the layout and interaction state of one icon cell: a bounding rectangle, five
' sub-rectangles for the icon, text, border, delete and drop areas, and flags for drop hover,
' enabled, selected, mouse-down and main status. The constructor that takes screen info sets its
' rectangle through the Rectangle property, so UpdateInfo runs with the new bounds. The
' rectangle-only constructor copies the same bounds into every sub-rectangle without calling
' UpdateInfo. Callers read the areas through read-only properties and change state through the
' flag properties.
Namespace Welmero.AppUnion
Partial Public Class tbIconInfo
  ''' <summary>
  ''' Every rectangle starts as Rectangle.Empty, so an instance whose bounds were never set reports
  ''' a zero size at the origin.
  ''' </summary>
  Private _rect As Rectangle = Rectangle.Empty
  Private _rect_icon As Rectangle = Rectangle.Empty
  Private _rect_text As Rectangle = Rectangle.Empty
  Private _rect_border As Rectangle = Rectangle.Empty
  Private _rect_delete As Rectangle = Rectangle.Empty
  Private _rect_drop As Rectangle = Rectangle.Empty
  Private _drop_Enter As Boolean = False
  Private _enabled As Boolean = True
  Private _selected As Boolean = False
  Private _mouse_down As Boolean = False
  Private _ismain As Boolean = False
  Private _index As Integer = 0
  Public Event UninstallClick As EventHandler
  Private _info As tbScreenInfo
  Private _item As Device.IconBase
  ''' <summary>
  ''' Both indices stay -1 until a caller assigns them, because neither constructor sets them.
  ''' </summary>
  Private _page_index As Integer = -1
  Private _icon_index As Integer = -1

  ''' <summary>
  ''' All six rectangles receive the same value here. For example, a 64x64 cell at (10,10) gives
  ''' icon, text, border, delete and drop areas that each equal that cell.
  ''' </summary>
  Public Sub New(ByVal rect As Rectangle)
    _rect = rect
    _rect_icon = rect
    _rect_border = rect
    _rect_delete = rect
    _rect_text = rect
    _rect_drop = rect
  End Sub

  Public Sub New(ByVal sInfo As tbScreenInfo, ByVal rect As Rectangle, ByVal isMain As Boolean, ByVal index As Integer)
    _info = sInfo
    _ismain = isMain
    _index = index
    ' The value goes through the property rather than the field so that UpdateInfo runs. _info,
    ' _ismain and _index are assigned first, so they already hold their new values when it runs.
    Rectangle = rect
  End Sub

  Public Property PageIndex() As Integer
    Get
      Return _page_index
    End Get
    Set(ByVal value As Integer)
       _page_index = value
    End Set
  End Property
  Public Property IconIndex() As Integer
    Get
      Return _icon_index
    End Get
    Set(ByVal value As Integer)
       _icon_index = value
    End Set
  End Property
  Public Property Item() As Device.IconBase
    Get
      Return _item
    End Get
    Set(ByVal value As Device.IconBase)
      _item = value
    End Set
  End Property
  Public Overloads Property Rectangle() As Rectangle
    Get
      Return _rect
    End Get
    Set(ByVal value As Rectangle)
      ' The field is stored before UpdateInfo is called, so the update sees the new bounds.
      _rect = value
      UpdateInfo()
    End Set
  End Property

  Public Property Index() As Integer
    Get
      Return _index
    End Get
    Set(ByVal value As Integer)
      _index = value
    End Set
  End Property

  Public Property DropEnter() As Boolean
    Get
      Return _drop_Enter
    End Get
    Set(ByVal value As Boolean)
      _drop_Enter = value
    End Set
  End Property

  Public Property Enabled() As Boolean
    Get
      Return _enabled
    End Get
    Set(ByVal value As Boolean)
      _enabled = value
    End Set
  End Property

  Public Property IsMain() As Boolean
    Get
      Return _ismain
    End Get
    Set(ByVal value As Boolean)
      _ismain = value
    End Set
  End Property

  Public Property IsMouseDown() As Boolean
    Get
      Return _mouse_down
    End Get
    Set(ByVal value As Boolean)
      _mouse_down = value
    End Set
  End Property

  Public Property Selected() As Boolean
    Get
      Return _selected
    End Get
    Set(ByVal value As Boolean)
      _selected = value
    End Set
  End Property

  ''' <summary>
  ''' Size and Location are read from _rect, so they change whenever Rectangle is set.
  ''' </summary>
  Public ReadOnly Property Size() As Size
    Get
      Return _rect.Size
    End Get
  End Property

  Public ReadOnly Property Location() As Point
    Get
      Return _rect.Location
    End Get
  End Property

  Public ReadOnly Property RectIcon() As Rectangle
    Get
      Return _rect_icon
    End Get
  End Property
  Public ReadOnly Property RectText() As Rectangle
    Get
      Return _rect_text
    End Get
  End Property
  Public ReadOnly Property RectBorder() As Rectangle
    Get
      Return _rect_border
    End Get
  End Property
  Public ReadOnly Property RectDelete() As Rectangle
    Get
      Return _rect_delete
    End Get
  End Property

  Public ReadOnly Property RectDrop() As Rectangle
    Get
      Return _rect_drop
    End Get
  End Property

End Class

End Namespace
