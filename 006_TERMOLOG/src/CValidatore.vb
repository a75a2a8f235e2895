' Adds no members of its own; everything comes from clsValidar.
Imports TERMOLOG.Moduli.clLib

Public Class CValidatore
  Inherits clsValidar

End Class
