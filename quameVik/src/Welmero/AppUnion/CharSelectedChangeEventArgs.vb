' Event arguments that carry one selected character to handlers.
Namespace Welmero.AppUnion

    ''' <summary>
    ''' 键盘中的通讯录面板字符点击时，更改候选词
    ''' </summary>
    Public Class CharSelectedChangeEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' If never set, this holds the default Char, ChrW(0).
        ''' </summary>
        Public Property SelectedChar As Char

    End Class


End Namespace
