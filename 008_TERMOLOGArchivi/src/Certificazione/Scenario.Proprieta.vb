' Holds the data of one Scenario: cost rates per fuel, evaluation objects, flags about replaced or
' added plant parts, and many paired numeric results with suffixes 1 and 2 (some with a matching
' Dif value). Most members are plain auto-properties with no logic. Three read-only properties
' derive values from the stored ones. AccedeSuperbonus reads ValutazioneDetrazioni,
' DescrizionePerStampa combines TipoDiIntervento with Descrizione, and
' TempoAmmortamentoSemplice_numerico scales TempoAmmortamento_numerico by the bonus in
' TempoRitornoSemplice. Because the class implements IXmlSerializable, XmlSerializer uses the
' class's own read and write methods rather than serializing these properties automatically.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Archivi
Imports System.ComponentModel
Imports LOGICAL.Archivio
Imports TERMOLOG.Archivi.Trasmittanze
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Interventi
Imports TERMOLOG.Archivi.Aggiornamento
Imports TERMOLOG.Strumenti
Imports System.Runtime.CompilerServices

Namespace Certificazione
Partial Public Class Scenario
    Implements IXmlSerializable

    ''' <summary>
    ''' Each call builds a new 11-element array (Dim V(10) gives indices 0 to 10), so callers may
    ''' change it freely. Any new E_TIPO_REN member must be added here by hand, and the array bound
    ''' raised, or it will not appear in the grid order.
    ''' </summary>
    Public Shared ReadOnly Property TIPO_REN_Ordinati() As E_TIPO_REN()
        Get
            '
            ' Ordine personalizzato per la visualizzazione in GRID
            '
            Dim V(10) As E_TIPO_REN
            V(0) = E_TIPO_REN.NONASSEGNATO
            V(1) = E_TIPO_REN.REN1
            V(2) = E_TIPO_REN.REN2
            V(3) = E_TIPO_REN.REN3
            V(4) = E_TIPO_REN.REN4
            V(5) = E_TIPO_REN.REN5
            V(6) = E_TIPO_REN.REN6
            V(7) = E_TIPO_REN.DINAMICO
            V(8) = E_TIPO_REN.PROGETTO
            V(9) = E_TIPO_REN.COLLETTIVO
            V(10) = E_TIPO_REN.COLLETTIVO_PROGETTISTA
            Return V
        End Get
    End Property


    Public Property Dinamico As Boolean

    Public Property Aperto As Boolean

    Public Property Variante As Boolean

    Public Property GUIDVariante As String

    Public Property CalcolatoInSuperBonus As Boolean

    Private Property folderTemp As String

    Public Property EpglNRen1 As Double
    Public Property EpglNRen2 As Double

    ''' <summary>
    ''' Its enum description is the prefix used by DescrizionePerStampa.
    ''' </summary>
    Public Property TipoDiIntervento As E_TIPO_REN

    ''' <summary>
    ''' These rates are Double, while the per-fuel Costo and Consumo fields below are Single, so
    ''' arithmetic that mixes them widens to Double.
    ''' </summary>
    Public Property TassoCosto_BiomassaLiquida As Double
    Public Property TassoCosto_BiomassaSolida As Double
    Public Property TassoCosto_GAS As Double
    Public Property TassoCosto_GPL As Double
    Public Property TassoCosto_Gasolio As Double
    Public Property TassoCosto_EnergiaElettrica As Double
    Public Property TassoCosto_OlioComb As Double
    Public Property TassoCosto_Teleriscaldamento As Double

    Public Property TassoCosto_Rifiuti As Double
    Public Property TassoCosto_Carbone As Double
    Public Property TassoCosto_Teleraffrescamento As Double


    ''' <summary>
    ''' Only a flag kept next to VAN and IP. Nothing in this class checks it or computes those two
    ''' values.
    ''' </summary>
    Public Property PrecalcolatoPerVAN As Boolean
    Public Property VAN As Double
    Public Property IP As Double


    Private _GUID As String
    ''' <summary>
    ''' A plain pass-through to _GUID, with no validation or formatting on set.
    ''' </summary>
    Public Property GUID As String
        Get
            Return _GUID
        End Get
        Set(value As String)
            _GUID = value
        End Set
    End Property

    Public Property Targa1 As String
    Public Property Targa2 As String


    Public Property ValutazioneEconomica As ValutazioneEconomica

    Public Property ValutazioneEcobonus As ValutazioneEcobonus

    Public Property ValutazioneDetrazioni As ValutazioneDetrazioni

    Public Property ValutazioneMassimaliMiTE As ValutazioneMassimaliMiTE

    Public Property ValutazioneMassimaliSpesa As ValutazioniMassimaliSpesa

    ''' <summary>
    ''' Guards each level against Nothing, so a missing evaluation gives False instead of an
    ''' exception. It then returns True as soon as any one of the four superbonus variants (full,
    ''' 90, 70, 65) is marked Accessibile.
    ''' </summary>
    Public ReadOnly Property AccedeSuperbonus As Boolean
        Get
            If ValutazioneDetrazioni Is Nothing Then Return False
            If ValutazioneDetrazioni.DatiOutput Is Nothing Then Return False
            If ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni Is Nothing Then Return False
            With ValutazioneDetrazioni.DatiOutput
                If .AccessoDetrazioni(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS).Accessibile Then Return True
                If .AccessoDetrazioni(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90).Accessibile Then Return True
                If .AccessoDetrazioni(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70).Accessibile Then Return True
                If .AccessoDetrazioni(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65).Accessibile Then Return True
            End With
            Return False
        End Get
    End Property

    Public Property TempoRitornoSemplice As TempoRitornoSemplice


    ''' <summary>
    ''' Dimensione (Appartamento, Edificio)
    ''' </summary>
    Public Property Espanso As Integer


    ''' <summary>
    ''' Impianto sul quale è stata operata una sostituzione
    ''' </summary>
    Public Property Sostituzioni As List(Of Sostituzione)

    Public Property HoSostituitoGEN As Boolean
    Public Property HoSostituitoSTRU As Boolean

    Public Property HoAggiuntoSOLARETERMICO_FOTO As Boolean
    Public Property HoAggiuntoVALVOLE As Boolean
    Public Property HoAggiuntoRelamping As Boolean
    Public Property HoAggiuntoVENTILAZIONEMECCANICA As Boolean

    Public Property Descrizione As String
    Public ReadOnly Property DescrizionePerStampa As String
        Get
            ' Only the text before the first colon of the enum description is kept. For example,
            ' description "A: long text" with Descrizione "X" gives "A: X", and description "A"
            ' gives "A: X". A Nothing Descrizione concatenates as empty, giving "A: ".
            Dim D As String = GetEnumDescription(TipoDiIntervento)
            If D.Contains(":") Then
                D = D.Substring(0, D.IndexOf(":")) & ": " & Descrizione
            Else
                D = D & ": " & Descrizione
            End If
            Return D
        End Get
    End Property
    Public Property Note As String

    Public Property Combustibile As String

    ''' <summary>
    ''' Single precision. It is kept apart from the per-fuel Costo_ fields further down.
    ''' </summary>
    Public Property Costo As Single

    Public Property TempoAmmortamento As String

    ''' <summary>
    ''' The numeric counterpart of the TempoAmmortamento string. The derived simple payback uses
    ''' only this value.
    ''' </summary>
    Public Property TempoAmmortamento_numerico As Double

    ''' <summary>
    ''' Fare riferimento a TempoRitornoSemplice.DatiInput.BonusFiscale in quanto puo' essere gestito TEMPORANEAMENTE (simulando ad esempio un superbonus presente)
    ''' </summary>
    Public ReadOnly Property TempoAmmortamentoSemplice_numerico As Double
        Get
            ' BonusFiscale is treated as a percentage. For example, 10 with a bonus of 65 gives 10
            ' * (1 - 0.65) = 3.5. This throws if TempoRitornoSemplice or its DatiInput is Nothing.
            ' A bonus above 100 gives a negative result.
            Return TempoAmmortamento_numerico * (1 - (TempoRitornoSemplice.DatiInput.BonusFiscale / 100))
        End Get
    End Property

    Public Property TempoRitorno As Integer

    Public Property ClasseGLOBALE1 As String
    Public Property ClasseGLOBALE2 As String
    Public Property ClasseCertificatoStatoDiFatto As String
    Public Property ClasseCertificatoStatoDiPost As String

    ''' <summary>
    ''' The Dif value is stored like the other two. Nothing in this class derives it from W1 and W2,
    ''' so whoever sets the pair must keep it in step. The same holds for QtDif, FENDif, EPIDif and
    ''' QDif.
    ''' </summary>
    Public Property W1 As Single
    Public Property W2 As Single
    Public Property WDif As Single

    Public Property Qt1 As Single
    Public Property Qt2 As Single
    Public Property QtDif As Single

    Public Property QP_HW1 As Single
    Public Property QP_HW2 As Single

    Public Property Qhw1 As Single
    Public Property Qhw2 As Single
    Public Property Qw1 As Single
    Public Property Qw2 As Single

    Public Property FEN1 As Single
    Public Property FEN2 As Single

    Public Property FENDif As Single

    Public Property EtaGw1 As Single
    Public Property EtaGw2 As Single

    Public Property EtaG1 As Single
    Public Property EtaG2 As Single

    Public Property EtaGLim1 As Single
    Public Property EtaGLim2 As Single

    Public Property EtaPLim1 As Single
    Public Property EtaPLim2 As Single


    Public Property EPI1 As Single
    Public Property EPI2 As Single

    Public Property EPIDif As Single

    Public Property Q1 As Single
    Public Property Q2 As Single
    Public Property QDif As Single

    Public Property Consumo1 As Single
    Public Property Consumo2 As Single

    ''' <summary>
    ''' One Qp value per fuel, for suffix 1.
    ''' </summary>
    Public Property Qp_Gas1 As Single
    Public Property Qp_Gasolio1 As Single
    Public Property Qp_GPL1 As Single
    Public Property Qp_OlioComb1 As Single
    Public Property Qp_BiomassaLiquida1 As Single
    Public Property Qp_BiomassaSolida1 As Single
    Public Property Qp_Rifiuti1 As Single
    Public Property Qp_Carbone1 As Single
    Public Property Qp_Teleriscaldamento1 As Single
    Public Property Qp_Teleraffrescamento1 As Single
    Public Property Qp_EnergiaElettrica1 As Single

    ''' <summary>
    ''' The suffix 2 set is declared in a different order from suffix 1. Fields pair up by name, not
    ''' by position.
    ''' </summary>
    Public Property Qp_Gas2 As Single
    Public Property Qp_Gasolio2 As Single
    Public Property Qp_GPL2 As Single
    Public Property Qp_OlioComb2 As Single
    Public Property Qp_BiomassaLiquida2 As Single
    Public Property Qp_BiomassaSolida2 As Single
    Public Property Qp_Teleraffrescamento2 As Single

    Public Property Qp_Rifiuti2 As Single
    Public Property Qp_Carbone2 As Single
    Public Property Qp_Teleriscaldamento2 As Single
    Public Property Qp_EnergiaElettrica2 As Single

    ''' <summary>
    ''' Consumption and cost are kept per fuel in adjacent fields. Costo_Rifiuti1 and Costo_Carbone1
    ''' have no matching Consumo field among these declarations.
    ''' </summary>
    Public Property Consumo_Gas1 As Single
    Public Property Costo_Gas1 As Single
    Public Property Consumo_Gasolio1 As Single
    Public Property Costo_Gasolio1 As Single
    Public Property Consumo_GPL1 As Single
    Public Property Costo_GPL1 As Single
    Public Property Consumo_OlioComb1 As Single
    Public Property Costo_OlioComb1 As Single
    Public Property Consumo_BiomassaLiquida1 As Single
    Public Property Consumo_BiomassaSolida1 As Single
    Public Property Costo_BiomassaLiquida1 As Single
    Public Property Costo_BiomassaSolida1 As Single

    Public Property Costo_Rifiuti1 As Single
    Public Property Costo_Carbone1 As Single
End Class
End Namespace
