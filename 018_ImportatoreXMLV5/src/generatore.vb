Public Class generatore
    Public Property descrizione As String
    Public Property potenzaNominale As Decimal
    Public Property combustibile As Integer
    Public Property ubicazione As Integer
    Public Property fluidoTermovettore As Integer
    Public Property serveH As Boolean
    Public Property serveW As Boolean
    Public Property serveC As Boolean
    Public Property codiceCatasto As String
    Public Property annoInstallazione As Integer
    Public Property bollitoreElettrico As bollitoreElettrico
    Public Property caldaiaElettrica As caldaiaElettrica
    Public Property cogeneratore As cogeneratore
    Public Property generatoreCombustione As generatoreCombustione
    Public Property macchinaFrigorifera As macchinaFrigorifera
    Public Property pompaDiCalore As pompaDiCalore
    Public Property resistenzaElettrica As resistenzaElettrica
    Public Property scaldaacquaGas As scaldaacquaGas
    Public Property teleriscaldamento As teleriscaldamento
End Class

Public Class bollitoreElettrico
    Public Property potenzaElettrica As Decimal
End Class

Public Class caldaiaElettrica
    Public Property fattoreDiPerdita As Decimal
End Class

Public Class cogeneratore
    Public Property numeroUnitaCogenerative As Integer
    Public Property tipoMotore As Integer
    Public Property rendimentoTermicoNominale As Decimal
    Public Property rendimentoElettricoNominale As Decimal
    Public Property potenzaElettricaNominale As Decimal
End Class

Public Class generatoreCombustione
    Public Property rendimentoTermicoNominale As Decimal
    Public Property fonteRendimento As Integer
    Public Property potenzaAusiliariCaricoNominale As Decimal
End Class

Public Class macchinaFrigorifera
    Public Property eer As Decimal
    Public Property tipologia As Integer
    Public Property eta1 As Decimal()
    Public Property eta2 As Decimal
    Public Property eta3 As Decimal
    Public Property eta4 As Decimal
    Public Property eta5 As Decimal
    Public Property eta6 As Decimal
    Public Property eta7 As Decimal
End Class

Public Class pompaDiCalore
    Public Property copNominale As Decimal
    Public Property fonteEnergetica As Integer
    Public Property tipologia As Integer
    Public Property temperaturaCutOff As Decimal
    Public Property temperaturePozzo As Decimal()
    Public Property temperatureSorgente As Decimal()
End Class

Public Class resistenzaElettrica
    Public Property potenzaElettrica As Decimal
End Class

Public Class scaldaacquaGas
    Public Property potenzaAusiliari As Decimal
End Class

Public Class teleriscaldamento
    Public Property fattoreDiPerdita As Decimal
End Class
