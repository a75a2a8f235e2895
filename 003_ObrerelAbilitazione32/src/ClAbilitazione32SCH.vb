''' <summary>
''' Abilitazione di SCHEDULOG: la gestione della licenza (istanzaAbi) letta dal registro.
''' verificaOnline = False: nessuna domanda al server, quindi nessun modulo risulta abilitato.
''' </summary>
Public Class ClAbilitazione32SCH
    Public istanzaAbi As ClGestioneAbi32SCH

    Public Sub New(ByVal leggiRegistro As Boolean, ByVal verificaOnline As Boolean)
        istanzaAbi = New ClGestioneAbi32SCH(verificaOnline)
        If leggiRegistro Then istanzaAbi.LeggiLicenza()
    End Sub
End Class
