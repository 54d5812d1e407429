Namespace Welmero.AppUnion
Partial Class iPhoneSummaryForm
    Inherits Components.tbBaseGuiForm

    Friend WithEvents checktbTui_Timer As System.Windows.Forms.Timer
    Friend WithEvents bgwCheckTuiMC As System.ComponentModel.BackgroundWorker

End Class
End Namespace
