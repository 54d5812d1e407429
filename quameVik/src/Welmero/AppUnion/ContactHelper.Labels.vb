' Builds display text for an address entry's label type and for an IM type by inserting the enum
' name into format strings fetched from dha.
Imports Welmero.Device

Namespace Welmero.AppUnion
    Partial Public Class ContactHelper
        Private Shared Function FullLabel(e As AddressItem) As String
            Dim labelText As String
            ' The shared ObsoleteSupport flag picks the branch: one tests the type itself, the
            ' other tests whether Label has text.
            If Not ObsoleteSupport Then
                If e.LabelType <> LabelTypes.Other Then
                    labelText = String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(5792), e.LabelType.ToString())
                Else
                    ' The Other type yields empty text instead of a formatted name.
                    labelText = String.Empty
                End If
            Else
                If e.Label.Length > 0 Then
                    ' Label only decides whether this runs; the inserted text is still the
                    ' LabelType name.
                    labelText = String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(5812), CType(e.LabelType, LabelTypes).ToString())
                End If
            End If
            Return labelText
        End Function
        Private Shared Function ToString(e As IMType) As String
            Return String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(5838), e.ToString())
        End Function
    End Class
End Namespace
