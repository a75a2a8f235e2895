' Describes one solar thermal installation: collector Tipo, storage and service codes, regulation
' codes, geometry, surface and hydraulic figures, plus five 12-slot arrays filled by other code.
' Its logic is limited to labels, with DescrizioneVeloce wrapping the collector phrase from
' TipoInStringa, and to a Clone of the settings.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Servizi
Namespace ProgettoSostenibilita
Public Class clSostenibilita_SolareTh
    Implements ICloneable
    Public GUID As String
    Public Nome As String
    Public Tipo As Integer
    ''' <summary>
    ''' Accumulo here is an Integer code, unlike the Single Accumulo of the photovoltaic class, and
    ''' VolAccumulo is a separate Single.
    ''' </summary>
    Public Accumulo As Integer
    Public Servizi As Integer
    Public Stato As Integer
    Public RegCir As Integer
    Public RegACS As Integer
    Public numFile As Single
    Public inclinazione As Single
    Public azimut As Single
    Public altezza As Single
    Public fabbisogno As Single
    Public Superficie As Single
    Public SuperficieDisponibile As Single
    Public VolAccumulo As Single
    Public distanzaEstiva As Single
    Public distanzaAnnuale As Single
    ''' <summary>
    ''' Energia, EnergiaSol, frazioneW, EnergiaRichiesta and frazioneH each have 12 slots, indices 0
    ''' to 11.
    ''' </summary>
    Public Energia(11) As Single
    Public EnergiaSol(11) As Single
    Public frazioneW(11) As Single
    Public EnergiaRichiesta(11) As Single
    Public frazioneH(11) As Single
    Public potenza As Single
    Public potenzascambiatore As Single
    Public portata As Single

    Public ReadOnly Property Text As String
        Get
            Return Nome
        End Get
    End Property
    Public ReadOnly Property DescrizioneVeloce As String
        Get
            ' A Tipo outside 0..3 leaves the sentence ending at "con ".
            Return String.Format("Impianto solare termico con {0}", TipoInStringa)
        End Get
    End Property
    Public ReadOnly Property TipoInStringa As String
        Get
            Select Case Tipo
                Case 0
                    Return "collettore piano vetrato"
                Case 1
                    Return "collettore a tubi sottovuoto con assorbitore piano"
                Case 2
                    Return "collettore a tubi sottovuoto con assorbitore circolare"
                Case 3
                    Return "collettore piano non vetrato"
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Copies all scalar fields, GUID included, but none of the five monthly arrays, which stay at
    ''' zero in the clone.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim _dispositivo As New clSostenibilita_SolareTh
        With _dispositivo
            .GUID = GUID
            .Nome = Nome
            .Tipo = Tipo
            .Accumulo = Accumulo
            .Servizi = Servizi
            .RegCir = RegCir
            .RegACS = RegACS
            .Stato = Stato
            .numFile = numFile
            .inclinazione = inclinazione
            .altezza = altezza
            .fabbisogno = fabbisogno
            .Superficie = Superficie
            .VolAccumulo = VolAccumulo
            .distanzaEstiva = distanzaEstiva
            .distanzaAnnuale = distanzaAnnuale
            .SuperficieDisponibile = SuperficieDisponibile
            .potenza = potenza
            .potenzascambiatore = potenzascambiatore
            .portata = portata
            .azimut = azimut

        End With
        Return _dispositivo
    End Function
End Class
End Namespace
