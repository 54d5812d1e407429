' Reports progress as text in the main form's label and, once the work completes, makes the linked
' button editable again, but only while the device is still connected.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik

    Public Class tbBackgroundWorker : Inherits System.ComponentModel.BackgroundWorker

#Region " Variables "

        Protected mApplication As IApplication
        Protected mDevice As Welmero.Device.iPhoneDevice
        Protected mControl As tbButton

#End Region

#Region " Constructors "

        Public Sub New()

            WorkerReportsProgress = True
            ' With cancellation off, calling CancelAsync throws InvalidOperationException.
            WorkerSupportsCancellation = False

        End Sub

        Public Sub New(ByVal application As IApplication, ByVal device As Welmero.Device.iPhoneDevice, ByVal control As tbButton)
            Me.New()
            mApplication = application
            mDevice = device
            mControl = control
        End Sub

#End Region

#Region " Methods "

        Private Sub OnProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Me.ProgressChanged

            ' The cast requires mApplication to be a MainForm.
            With CType(mApplication, MainForm)
                If .InvokeRequired Then
                    ' Calls from a worker thread re-enter this handler on the form's UI thread.
                    .Invoke(New System.ComponentModel.ProgressChangedEventHandler(AddressOf OnProgressChanged), sender, e)
                Else
                    ' At 100 the percentage text is blank; at 42 it becomes "42" plus the
                    ' percentage symbol. UserState must be non-null for ToString.
                    .SetLabelText(FunctionKey.iPodLabel, String.Format(quameVikBaseString.VReporting, IIf(e.ProgressPercentage = 100, "", String.Concat(CStr(e.ProgressPercentage), quameVikBaseString.AlphaPercentageSymbol)), e.UserState.ToString))
                End If
            End With

        End Sub

        Protected Overrides Sub OnRunWorkerCompleted(ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

            ' Subscribers to RunWorkerCompleted run before the button is unlocked.
            MyBase.OnRunWorkerCompleted(e)

            ' Any exception, including from the device check, is logged instead of propagated.
            Try
                If (Not mControl Is Nothing) Then
                    If mDevice.IsConnected Then
                        mControl.tbReadOnly = False
                    End If
                End If
            Catch ex As Exception
                Common.LogException(ex.ToString, quameVikBaseString.OnRunWorkerCompleted)
            End Try

        End Sub

#End Region

    End Class

End Namespace
