' Event arguments carrying a read-only install count, which keeps its default zero.
Namespace quameVik
Public Class UpdateInstallCountArgs
	Inherits EventArgs
	Private mInstallCount As Integer

	Public ReadOnly Property InstallCount As Integer
		Get
			Return mInstallCount
		End Get
	End Property
End Class
End Namespace
