Imports System.Runtime.CompilerServices
Imports Welmero.Components

Namespace quameVik
''' <summary>What the other version's local app page (frmLocalApp.InitServices) asks of the program's window.</summary>
Public Module IApplicationClickedItemExtensions

    ''' <summary>The checked top button (tbRadioButton) of the program's window, Nothing when it has none checked.</summary>
    <Extension()>
    Public Function GetClickedItem(ByVal app As IApplication) As tbRadioButton
        Return FindChecked(TryCast(app, Control))
    End Function

    Private Function FindChecked(ByVal parent As Control) As tbRadioButton
        If parent Is Nothing Then
            Return Nothing
        End If
        For Each ctl As Control In parent.Controls
            Dim rdo As tbRadioButton = TryCast(ctl, tbRadioButton)
            If rdo IsNot Nothing AndAlso rdo.Checked Then
                Return rdo
            End If
            Dim found As tbRadioButton = FindChecked(ctl)
            If found IsNot Nothing Then
                Return found
            End If
        Next
        Return Nothing
    End Function

End Module
End Namespace
