Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmSetting

    ''' <summary>The settings window, opened for the function it stands for (ProcForm's tray menu).</summary>
    Public Sub New(ByVal functionMappingKey As FunctionKey)
        MyBase.New()
        InitializeComponent()
        InitializeAutoStartControl()
        Me.FunctionMappingKey = functionMappingKey
    End Sub

End Class
End Namespace
