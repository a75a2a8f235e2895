' Plain exception subclass that carries nothing beyond an optional message.
Namespace Entities
	Public Class InvalidPositionException
		Inherits Exception
		Public Sub New()
		End Sub
		Public Sub New(ByVal piMessage As String)
			MyBase.New(piMessage)
		End Sub
	End Class
End Namespace
