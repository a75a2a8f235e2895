' Declares frmFotovoltaico_Schemi in TERMOLOG.Solare with an empty class body.
Namespace TERMOLOG.Solare
Public Class frmFotovoltaico_Schemi

End Class
End Namespace
