' Carries an AlignState value to event handlers through the public State field.
Imports System

Namespace weltaTro
	Public Class AlignEventArgs
        Inherits EventArgs

		Public State As AlignState
		
        Public Sub New(ByVal state As AlignState)
			MyBase.New()
			Me.State = state
		End Sub 'New
	End Class 'AlignEventArgs
End Namespace
