''' <summary>
''' Abilitazione di TERMOLOG: la gestione della licenza (istanzaAbi) letta dal registro.
''' verificaOnline = False: nessuna domanda al server, quindi nessun modulo risulta abilitato.
''' </summary>
Public Class ClAbilitazione32
    Public istanzaAbi As ClGestioneAbi32

    ''' <summary>Nessuna attivazione gira in sottofondo: l'attivatore è sempre pronto.</summary>
    Public ReadOnly Property ActivatorPronto As Boolean = True

    Public Sub New(ByVal leggiRegistro As Boolean, ByVal verificaOnline As Boolean)
        istanzaAbi = New ClGestioneAbi32("Termolog", verificaOnline)
        If leggiRegistro Then istanzaAbi.LeggiLicenza()
    End Sub
End Class
