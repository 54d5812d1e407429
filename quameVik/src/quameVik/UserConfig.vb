' Two click event-argument classes extend ClickEventArgs, each adding one plain settable value, a
' UserPlayMode or a Boolean, stored without checks.
Imports Welmero.Components

Namespace quameVik
#Region "PlayModeEventArgs"
	Public Class PlayModeEventArgs
		Inherits ClickEventArgs
		Private _playmode As UserPlayMode
		Public Property PlayMode() As UserPlayMode
			Get
				Return Me._playmode
			End Get
			Set
				Me._playmode = value
			End Set
		End Property
	End Class
#End Region
	Public Class CheckEventArgs
		Inherits ClickEventArgs
		''' <summary>
		''' Stays False until Check is set, since no constructor assigns it.
		''' </summary>
		Private _check As Boolean
		Public Property Check() As Boolean
			Get
				Return Me._check
			End Get
			Set
				Me._check = value
			End Set
		End Property
	End Class
End Namespace
