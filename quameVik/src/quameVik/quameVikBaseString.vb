Namespace quameVik
    ''' <summary>
    ''' Plain texts of the background workers (tbBackgroundWorker): the progress line on the
    ''' status label and the log caption.
    ''' </summary>
    Public NotInheritable Class quameVikBaseString
        ''' <summary>{0} = the percentage ("" at 100), {1} = the worker's status text.</summary>
        Public Const VReporting As String = "{1} {0}"
        Public Const AlphaPercentageSymbol As String = "%"
        Public Const OnRunWorkerCompleted As String = "OnRunWorkerCompleted"
    End Class
End Namespace
