' Scenario's parameterless constructor, which New(_GUID, _folderTemp) chains to: an empty scenario with its own GUID and the parts ReadXml and the valuations fill.
Namespace Certificazione
    Partial Public Class Scenario
        Public Sub New()
            Me.GUID = System.Guid.NewGuid.ToString
            Me.Descrizione = ""
            Me.Note = ""
            Me.Combustibile = ""
            Me.Sostituzioni = New List(Of Sostituzione)
            Me.ValutazioneEconomica = New ValutazioneEconomica
            Me.ValutazioneEcobonus = New ValutazioneEcobonus
            Me.ValutazioneDetrazioni = New ValutazioneDetrazioni
            Me.ValutazioneMassimaliSpesa = New ValutazioniMassimaliSpesa
            Me.TempoRitornoSemplice = New TempoRitornoSemplice
            Me.risparmioEPUI = New Dictionary(Of String, Double)
            Me.RisparmioSemplificato = New Dictionary(Of String, Single())
        End Sub
    End Class
End Namespace
