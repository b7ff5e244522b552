Imports System

Namespace weltaTro
	''' <summary>
	''' Event data that hands a single AlignState to its handlers.
	''' </summary>
	Public Class AlignEventArgs
        Inherits EventArgs

		Public State As AlignState
		
        Public Sub New(ByVal S As AlignState)
			MyBase.New()
			State = S
		End Sub 'New
	End Class 'AlignEventArgs
End Namespace
