Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class LANG

    ''' <summary>The texts the settings window (frmSetting) shows, in the language in use (by their keys).</summary>
    Public Class ID

        Public Shared ReadOnly Property LAB_DESC_OF_ITUNES_FOLDER() As String
            Get
                Return LanguageInterface.Instance().GetString("LAB_DESC_OF_ITUNES_FOLDER")
            End Get
        End Property

        Public Shared ReadOnly Property LAB_LANGUAGE_TIP() As String
            Get
                Return LanguageInterface.Instance().GetString("LAB_LANGUAGE_TIP")
            End Get
        End Property

        Public Shared ReadOnly Property LAB_REMEMBER_WHEN_CLICK_CLOSE_BUTTON_TO_CLOSE_SUBD_WINDOW() As String
            Get
                Return LanguageInterface.Instance().GetString("LAB_REMEMBER_WHEN_CLICK_CLOSE_BUTTON_TO_CLOSE_SUBD_WINDOW")
            End Get
        End Property

    End Class

End Class
End Namespace
