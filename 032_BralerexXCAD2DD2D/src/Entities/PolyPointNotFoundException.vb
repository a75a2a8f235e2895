' Adds nothing to Exception except a distinct type to catch, with an optional message.
Namespace Entities
	Public Class PolyPointNotFoundException
		Inherits Exception
		Public Sub New()
		End Sub
		Public Sub New(ByVal piMessage As String)
			MyBase.New(piMessage)
		End Sub
	End Class
End Namespace
