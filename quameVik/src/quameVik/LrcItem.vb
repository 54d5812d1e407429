' LrcItem holds one lyric entry: the raw time text, its content, start and end times, a length and
' a waiting flag, each a plain settable property. None of these values is computed from another
' here, so a caller that changes TimeString or StartTime must update the related fields itself.
' Compare gives an ordering by StartTime alone.
Namespace quameVik
    Public Class LrcItem

#Region "Progeties"

        ''' <summary>
        ''' 时间字符串
        ''' </summary>
        ''' <remarks></remarks>
        Private _time_string As String = ""
        ''' <summary>
        ''' Stored exactly as given; nothing in this class parses it into StartTime.
        ''' </summary>
        Public Property TimeString() As String
            Get
                Return _time_string
            End Get
            Set(ByVal value As String)
                _time_string = value
            End Set
        End Property

        ''' <summary>
        ''' 内容
        ''' </summary>
        ''' <remarks></remarks>
        Private _content As String = ""
        Public Property Content() As String
            Get
                Return _content
            End Get
            Set(ByVal value As String)
                _content = value
            End Set
        End Property

        ''' <summary>
        ''' 开始时间
        ''' </summary>
        ''' <remarks></remarks>
        Private _start_time As Double = 0
        Public Property StartTime() As Double
            Get
                Return _start_time
            End Get
            Set(ByVal value As Double)
                _start_time = value
            End Set
        End Property

        ''' <summary>
        ''' 结束时间
        ''' </summary>
        ''' <remarks></remarks>
        Private _end_time As Double = 0
        Public Property EndTime() As Double
            Get
                Return _end_time
            End Get
            Set(ByVal value As Double)
                _end_time = value
            End Set
        End Property

        ''' <summary>
        ''' 长度
        ''' </summary>
        ''' <remarks></remarks>
        Private _length As Double = 0
        Public Property Length() As Double
            Get
                Return _length
            End Get
            Set(ByVal value As Double)
                _length = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' CInt rounds the difference to the nearest integer, ties to even, so start times 1.2 and
        ''' 1.6 (difference -0.4) compare as equal. A null argument raises NullReferenceException.
        ''' </summary>
        Public Shared Function Compare(ByVal x As LrcItem, ByVal y As LrcItem) As Integer
            Return CInt(x.StartTime - y.StartTime)
        End Function

        ''' <summary>
        ''' 是否是空
        ''' </summary>
        ''' <remarks></remarks>
        Private _is_waiting As Boolean = False
        ''' <summary>
        ''' Defaults to False, and only a caller ever sets it.
        ''' </summary>
        Public Property IsWaiting() As Boolean
            Get
                Return _is_waiting
            End Get
            Set(ByVal value As Boolean)
                _is_waiting = value
            End Set
        End Property
    End Class
End Namespace
