' Declares the ctrDetailElemento control class, which adds no members or behaviour here.
Namespace TERMOLOG.Impianti
Public Class ctrDetailElemento


End Class
End Namespace
