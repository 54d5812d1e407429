Imports quameVik
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class MainForm
    Inherits tbBaseGuiForm
    Implements IApplication

#Region " 成员变量 "


#End Region

#Region " 托管函数 "



#End Region

End Class
End Namespace
