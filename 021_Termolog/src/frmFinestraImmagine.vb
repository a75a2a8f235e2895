''' <summary>
''' Declares the form class with no members of its own.
''' </summary>
Public Class frmFinestraImmagine

End Class
