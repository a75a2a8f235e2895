' Where the combustion generator stands (cmbF2: the combustion page sets 1 for a
' generator installed outside, 0 otherwise), as the automatic report names it.
Partial Public Class clGeneratoreBase_XML
    Public Enum E_F2
        InternoAmbienteRiscaldato = 0
        EsternoAmbienteRiscaldato = 1
    End Enum
End Class
