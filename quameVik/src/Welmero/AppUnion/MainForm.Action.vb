Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class MainForm

    Private mAction As ActionFuncType = ActionFuncType.None

    ''' <summary>The pending action (IApplication.Action): kept until a screen does it and sets None.</summary>
    Public Property Action() As ActionFuncType Implements IApplication.Action
        Get
            Return mAction
        End Get
        Set(ByVal value As ActionFuncType)
            mAction = value
        End Set
    End Property

End Class
End Namespace
