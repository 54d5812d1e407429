' Defines the handler signature for passing a list of Contact objects, and an EventArgs type that
' carries sync progress: a position, a total, status text, a cancel flag and an action kind.
' Values come in through the constructor or the properties, and Reset clears them so one instance
' can be reused.
Imports System.Collections.Generic

Imports Welmero.Device
Imports Welmero.CoreFoundation


Namespace quameVik
Partial Public Class ContactHelper

#Region "Events"
    Public Delegate Sub StartSaveDBHandler(ByVal lstContact As List(Of Contact))
#End Region

End Class

Public Class SyncEventArgs
    Inherits EventArgs

#Region "Instance Fields"
    Dim _Current As Integer = 0
    Public Property Current() As Integer
        Get
            Return _Current
        End Get
        Set(ByVal Value As Integer)
            _Current = Value
        End Set
    End Property

    ''' <summary>
    ''' Current and Total are independent: each starts at 0 and accepts any Integer.
    ''' </summary>
    Dim _Total As Integer = 0
    Public Property Total() As Integer
        Get
            Return _Total
        End Get
        Set(ByVal Value As Integer)
            _Total = Value
        End Set
    End Property

    Dim _StateText As String = String.Empty
    Public Property StateText() As String
        Get
            Return _StateText
        End Get
        Set(ByVal Value As String)
            _StateText = Value
        End Set
    End Property

    Dim _Cancel As Boolean = False
    Public Property Cancel() As Boolean
        Get
            Return _Cancel
        End Get
        Set(ByVal Value As Boolean)
            _Cancel = Value
        End Set
    End Property

    Dim _Action As ActionType = ActionType.Unkonwn
    Public Property Action() As ActionType
        Get
            Return _Action
        End Get
        Set(ByVal Value As ActionType)
            _Action = Value
        End Set
    End Property
#End Region

#Region "Instance Constructors"
    ''' <summary>
    ''' Only four values are set here; Action is not a parameter, so it stays ActionType.Unkonwn
    ''' until the property is assigned.
    ''' </summary>
    Sub New(ByVal current As Integer, ByVal total As Integer, _
            ByVal stateText As String, ByVal cancel As Boolean)
        MyBase.New()
        _Current = current
        _Total = total
        _StateText = stateText
        _Cancel = cancel
    End Sub
#End Region

#Region "Instance Methods"
    ''' <summary>
    ''' Restores all five fields to their initializer values, Action included.
    ''' </summary>
    Public Sub Reset()
        _Current = 0
        _Total = 0
        _StateText = String.Empty
        _Cancel = False
        _Action = ActionType.Unkonwn
    End Sub
#End Region
End Class

End Namespace
