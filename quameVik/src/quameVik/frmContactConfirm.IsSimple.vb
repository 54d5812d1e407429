Namespace quameVik
Partial Public Class frmContactConfirm

    ''' <summary>
    ''' The plain question (True): replace or skip only; the choice to keep both and the
    ''' "don't ask again" box are hidden.
    ''' </summary>
    Public Property IsSimple As Boolean
        Get
            Return Not btnCreateNew.Visible
        End Get
        Set(ByVal value As Boolean)
            btnCreateNew.Visible = Not value
            chkUnPrompt.Visible = Not value
        End Set
    End Property

End Class
End Namespace
