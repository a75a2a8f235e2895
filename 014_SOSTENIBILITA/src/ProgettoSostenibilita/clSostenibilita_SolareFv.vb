' Describes one photovoltaic installation with public fields for geometry, surface, power, storage
' and connection. Five 12-slot arrays hold produced, storable, requested and stored energy and
' coverage, all filled by other code. The only logic is text: Tipo becomes a technology phrase
' that DescrizioneVeloce wraps in a sentence. Clone copies the settings and two of the arrays.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Servizi
Namespace ProgettoSostenibilita
Public Class clSostenibilita_SolareFv
    Implements ICloneable
    Public GUID As String
    Public Nome As String
    ''' <summary>
    ''' Tecnologia is a free string kept apart from Tipo, and the labels below use Tipo only.
    ''' </summary>
    Public Tecnologia As String
    Public Tipo As Integer
    Public Connessione As Integer
    Public Stato As Integer
    Public numFile As Single
    Public inclinazione As Single
    Public azimut As Single
    Public altezza As Single
    Public fabbisogno As Single
    Public Superficie As Single
    Public SuperficieDisponibile As Single
    Public Potenza As Single
    Public Accumulo As Single
    Public distanzaEstiva As Single
    Public distanzaAnnuale As Single
    Public numbatterie As Single
    Public ventilazione As Integer
    Public efficienza As Single
    ''' <summary>
    ''' Each of these arrays has 12 slots, indices 0 to 11, allocated per instance by the
    ''' declaration.
    ''' </summary>
    Public Energia(11) As Single
    Public EnergiaAccumulabile(11) As Single
    Public EnergiaRichiesta(11) As Single
    Public EnergiaAccumulata(11) As Single
    Public Copertura(11) As Single

    Public ReadOnly Property DescrizioneVeloce As String
        Get
            ' For a Tipo outside 0..5, TipoInStringa is empty, so the sentence ends with the bare
            ' prefix.
            Return String.Format("Impianto fotovoltaico in {0}", TipoInStringa)
        End Get
    End Property

    Public ReadOnly Property TipoInStringa As String
        Get
            Select Case Tipo
                Case 0 'Silicio monocristallino
                    Return "silicio monocristallino"
                Case 1 'Silicio multicristallino
                    Return "silicio policristallino"
                Case 2 'Film Sottile di silicio amorfo 
                    Return "film sottile di silicio amorfo"
                Case 3 'Film sottile
                    Return "altri strati di film sottile"
                Case 4 'Tecnologia a film sottile in diseleniuro di indio-rame-gallio (CIGS)
                    Return "film sottile di diseleniuro di indio-rame-gallio (CIGS)"
                Case 5 'Tecnologia a film sottile in telluro di cadmio (CdTe)
                    Return "film sottile di telluro di cadmio (CdTe)"
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    Public ReadOnly Property Text As String
        Get
            Return Nome
        End Get
    End Property
    ''' <summary>
    ''' Copies the scalar settings, and copies Copertura and Energia element by element into the
    ''' copy's own arrays. EnergiaAccumulabile, EnergiaRichiesta and EnergiaAccumulata are not
    ''' copied and stay at zero in the clone. GUID is copied, so both objects share it.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim _dispositivo As New clSostenibilita_SolareFv
        With _dispositivo
            .GUID = GUID
            .Nome = Nome
            .Tecnologia = Tecnologia
            .Potenza = Potenza
            .Tipo = Tipo
            .Connessione = Connessione
            .efficienza = efficienza
            .ventilazione = ventilazione
            .Stato = Stato
            .numFile = numFile
            .inclinazione = inclinazione
            .altezza = altezza
            .fabbisogno = fabbisogno
            .Superficie = Superficie
            .Accumulo = Accumulo
            .numbatterie = numbatterie
            .distanzaEstiva = distanzaEstiva
            .distanzaAnnuale = distanzaAnnuale
            .SuperficieDisponibile = SuperficieDisponibile
            .azimut = azimut
            For i As Integer = 0 To 11
                .Copertura(i) = Copertura(i)
                .Energia(i) = Energia(i)
            Next
        End With
        Return _dispositivo
    End Function

End Class
End Namespace
