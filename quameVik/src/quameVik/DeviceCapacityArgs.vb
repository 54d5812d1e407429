Imports Welmero.Components
Imports System

Namespace quameVik
Public Class DeviceCapacityArgs
    Inherits EventArgs
    Private _identifirer As String = String.Empty
    Private _dicCapacityType As New Dictionary(Of DeviceCapacityType, Long)
    Private _dicCapacityCount As New Dictionary(Of DeviceCapacityType, Integer)

    Public Property ListCapacityType() As Dictionary(Of DeviceCapacityType, Long)
        Get
            Return _dicCapacityType
        End Get
        Set(ByVal value As Dictionary(Of DeviceCapacityType, Long))
            _dicCapacityType = value
        End Set

    End Property

    Public Property ListCapacityCount() As Dictionary(Of DeviceCapacityType, Integer)
        Get
            Return _dicCapacityCount
        End Get
        Set(ByVal value As Dictionary(Of DeviceCapacityType, Integer))
            _dicCapacityCount = value
        End Set
    End Property

    Public Property Identifirer() As String
        Get
            Return _identifirer
        End Get
        Set(ByVal value As String)
            _identifirer = value
        End Set
    End Property

    Public Sub New(strIdentifier As String, dicCapacityType As Dictionary(Of DeviceCapacityType, Long))
        _identifirer = strIdentifier
        _dicCapacityType = dicCapacityType
    End Sub
    Public Sub New(strIdentifier As String, dicCapacityCount As Dictionary(Of DeviceCapacityType, Integer))
        _identifirer = strIdentifier
        _dicCapacityCount = dicCapacityCount
    End Sub
End Class

End Namespace
