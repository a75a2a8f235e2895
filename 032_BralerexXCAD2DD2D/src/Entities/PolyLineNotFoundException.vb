' Exception with no members of its own beyond the two base constructors.
Namespace Entities
	Public Class PolyLineNotFoundException
		Inherits Exception
		Public Sub New()
		End Sub
		Public Sub New(ByVal piMessage As String)
			MyBase.New(piMessage)
		End Sub
	End Class
End Namespace
