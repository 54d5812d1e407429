Namespace quameVik.Localization

''' <summary>The language keys the carrier screen (frmMotifyCarrier) names its message texts by.</summary>
Public NotInheritable Class Constants
    Public Const LBL_MESSAGEBOX_TITLE_WARNING As String = "LBL_MESSAGEBOX_TITLE_WARNING"
    Public Const TIP_ENTER_COMMON_TEXT As String = "TIP_ENTER_COMMON_TEXT"

    Private Sub New()
    End Sub
End Class

End Namespace
