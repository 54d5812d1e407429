Imports System
Imports System.Collections.Generic
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Public Class DeviceCapacityArgs
    Inherits EventArgs
    Public Property ListCapacityType() As Dictionary(Of Welmero.Components.DeviceCapacityType, Long)
    Public Property Identifirer() As String
    Public Sub New(ByVal strIdentifier As String, ByVal dicCapacityType As Dictionary(Of Welmero.Components.DeviceCapacityType, Long))
        MyBase.New()
        ListCapacityType = New Dictionary(Of DeviceCapacityType, Long)
        Identifirer = String.Empty

        Identifirer = strIdentifier
        ListCapacityType = dicCapacityType
    End Sub
End Class
End Namespace
