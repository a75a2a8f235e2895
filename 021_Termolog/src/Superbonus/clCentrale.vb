' Holds whether the central unit is to be replaced, plus three string identifiers. The constructor
' turns replacement off and fills each identifier with a new GUID.
Namespace Superbonus
<Serializable()> Public Class clCentrale

    ' ----------------------------------------------------------
    ' Gestione della nuova Centrale per il superbonus
    ' ----------------------------------------------------------

    Public Property Sostituisci As Boolean

    Public Property GUIDCentraleNuova As String

    Public Property StatoImpianto As String

    Public Property StatoGeneratori As String

    Public Sub New()
        ' --------------------
        ' inizialmente lascio tutto
        ' inalterato
        ' --------------------
        Me.Sostituisci = False
        ' Each call to Guid.NewGuid gives a different value, so the three strings start out
        ' different from one another.
        Me.GUIDCentraleNuova = Guid.NewGuid.ToString
        Me.StatoImpianto = Guid.NewGuid.ToString
        Me.StatoGeneratori = Guid.NewGuid.ToString
    End Sub

End Class
End Namespace
