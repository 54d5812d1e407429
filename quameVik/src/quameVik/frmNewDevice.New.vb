Namespace quameVik
Partial Public Class frmNewDevice

    ''' <summary>The notice that a further device came (ProcForm.ShowNewDevice); it hides itself after ten seconds.</summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mTimer = New System.Timers.Timer(10000)
        mTimer.AutoReset = False
        AddHandler mTimer.Elapsed, AddressOf mTimer_Elapsed
    End Sub

End Class
End Namespace
