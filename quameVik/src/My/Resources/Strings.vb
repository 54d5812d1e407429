Namespace My.Resources

    ' The strings frmFeedback reads as My.Resources.Strings; they are kept under the one manager of
    ' My.Resources (blank placeholders in Resources.resx).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Strings

        Friend ReadOnly Property frmFeedback() As String
            Get
                Return Resources.ResourceManager.GetString("frmFeedback", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property fbPostUrlCN() As String
            Get
                Return Resources.ResourceManager.GetString("fbPostUrlCN", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property fbPostUrlEn() As String
            Get
                Return Resources.ResourceManager.GetString("fbPostUrlEn", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property wbNavigate() As String
            Get
                Return Resources.ResourceManager.GetString("wbNavigate", Resources.Culture)
            End Get
        End Property
    End Module
End Namespace
