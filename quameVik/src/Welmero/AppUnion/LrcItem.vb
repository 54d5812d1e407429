' Holds one timed lyric line for a player: its raw time text, lyric text, start and end times, a
' display length and a waiting flag, all kept as plain fields with no checks between them. The
' shared Compare method orders items by start time, so a list of items can be sorted into playback
' order.
Namespace Welmero.AppUnion
''' <summary>
''' 播放器的 Lrc 歌词项目类
''' </summary>
Public Class LrcItem
    Private _timeString As String
    Private _content As String
    Private _starttime, _endtime, _len As Double
    Private _waiting As Boolean
    ''' <summary>
    ''' 构造函数
    ''' </summary>
    Public Sub New()
        ' Empty strings and zeros mean a new item has no text or timing until a caller sets them;
        ' no property derives another, so EndTime and Length must be set separately.
        _timeString = "" : _content = "" : _starttime = 0 : _endtime = 0 : _len = 0 : _waiting = False
    End Sub
    ''' <summary>
    ''' 时间字符串
    ''' </summary>
    Public Property TimeString As String
        Get
            Return _timeString
        End Get
        Set(value As String)
            _timeString = value
        End Set
    End Property
    ''' <summary>
    ''' 歌词文字
    ''' </summary>
    Public Property Content As String
        Get
            Return _content
        End Get
        Set(value As String)
            _content = value
        End Set
    End Property
    ''' <summary>
    ''' 开始时间
    ''' </summary>
    Public Property StartTime As Double
        Get
            Return _starttime
        End Get
        Set(value As Double)
            _starttime = value
        End Set
    End Property
    ''' <summary>
    ''' 结束时间
    ''' </summary>
    Public Property EndTime As Double
        Get
            Return _endtime
        End Get
        Set(value As Double)
            _endtime = value
        End Set
    End Property
    ''' <summary>
    ''' 显示长度
    ''' </summary>
    Public Property Length As Double
        Get
            Return _len
        End Get
        Set(value As Double)
            _len = value
        End Set
    End Property
    ''' <summary>
    ''' 比较方法
    ''' </summary>
    Public Shared Function Compare(x As LrcItem, y As LrcItem) As Integer
        ' Orders by StartTime alone, so 12.5 against 30 gives a negative value and equal start
        ' times give zero.
        Return x.StartTime.CompareTo(y.StartTime)
    End Function
    ''' <summary>
    ''' 正在等待
    ''' </summary>
    Public Property IsWaiting As Boolean
        Get
            Return _waiting
        End Get
        Set(value As Boolean)
            _waiting = value
        End Set
    End Property
End Class
End Namespace
