Namespace quameVik
Public Class VoiceMemoInfo

    Public Property PK() As Integer
        Get
            Return m_PK
        End Get
        Set
            m_PK = Value
        End Set
    End Property
    Private m_PK As Integer

    Public Property ENT() As Integer
        Get
            Return m_ENT
        End Get
        Set
            m_ENT = Value
        End Set
    End Property
    Private m_ENT As Integer

    Public Property OPT() As Integer
        Get
            Return m_OPT
        End Get
        Set
            m_OPT = Value
        End Set
    End Property
    Private m_OPT As Integer

    Public Property [Date]() As DateTime
        Get
            Return m_Date
        End Get
        Set
            m_Date = Value
        End Set
    End Property
    Private m_Date As DateTime

    Public Property Duration() As Single
        Get
            Return m_Duration
        End Get
        Set
            m_Duration = Value
        End Set
    End Property
    Private m_Duration As Single

    Public Property Path() As String
        Get
            Return m_Path
        End Get
        Set
            m_Path = Value
        End Set
    End Property
    Private m_Path As String

    Public Property CustomLabel() As String
        Get
            Return m_CustomLabel
        End Get
        Set
            m_CustomLabel = Value
        End Set
    End Property
    Private m_CustomLabel As String

End Class
End Namespace
