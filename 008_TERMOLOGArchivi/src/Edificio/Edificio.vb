Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ElementiGrafici.Edificio
Imports TERMOLOG.Archivi.Elementi


#Disable Warning BC42016 ' Conversione implicita "Double" a "Single".

Namespace Edificio



  <Serializable(),
  XmlRoot("Edificio")>
  Partial Public Class Edificio
    Implements IXmlSerializable
    Implements ICloneable

#Region "MOTORE FISICA"
    ''' <summary>
    ''' The class implements IXmlSerializable, so XmlSerializer calls this class's own ReadXml and
    ''' WriteXml instead of reflecting over public properties. A property declared here is neither
    ''' saved nor loaded unless those methods handle it. The Dictionary properties below are
    ''' reachable only through that code, because XmlSerializer cannot serialize IDictionary types
    ''' by reflection.
    ''' </summary>
    Public Property out_UnitaCalcoloH_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Public Property out_UnitaCalcoloW_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Public Property out_UnitaCalcoloC_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Public Property out_UnitaCalcoloL_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Public Property out_UnitaCalcoloV_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Public Property out_UnitaCalcoloT_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Public Property out_Certificazione_2013 As clCertificazione_OUTPUT
    ''' <summary>
    ''' ICloneable leaves deep or shallow copying to the implementer. The collection properties here
    ''' hold references, so any collection that Clone copies without duplicating stays shared
    ''' between the clone and the source, and an edit to one shows in the other.
    ''' </summary>
    Public Property iCombustibiliOrario As Dictionary(Of String, clCombustibile)
    Public Property CentraliTermicheOrario As cl_CollezioneCentraleTermica
    Public Property Bollette As List(Of TERMOLOG.Archivi.DIAGNOSI.clBollette)
    Public Property pNomiDefaultCaricati As Boolean
    Public Property Seme_Livello As String
    Public Property Seme_Pareti As String
    Public Property Seme_UI As String
    Public Property DizionarioStruttureUsate As Dictionary(Of String, List(Of Integer))
    Public Property listaPavimenti As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property listaSoffitti As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property listaCoperture As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property listaPonti As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property listaPannelliTh As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property listaPannelliFv As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property listaFinestre As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property listaPavimentiSuTerreno As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property listaPareti As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property dizionarioStrutture As Dictionary(Of String, TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property dizionarioFinestre As Dictionary(Of String, List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura))
    Public Property dizionarioLivelloStrutture As Dictionary(Of String, Integer)
    Public Property dizionarioParetiPerLocale As Dictionary(Of String, List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura))
    Public Property listaParetiVetrate As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property listaLocaliNon As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    Public Property listaLocali As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
    ''' <summary>
    ''' The trailing parentheses make this an array of lists, not a single list. The array and each
    ''' List(Of Segment2D) in it are separate objects, so an element can be Nothing even when the
    ''' array is not. The array length is not fixed here.
    ''' </summary>
    Public Property segmentiNuvola As List(Of WW.Math.Geometry.Segment2D)()
#End Region
#Region "SUNCHART"
    Public Property My_Settings_TREDAntiAlias As Boolean
    Public Property My_Settings_TREDBordi As Boolean
    Public Property My_Settings_TREDGriglia As Boolean
    Public Property My_Settings_TREDNomi As Boolean
    Public Property My_Settings_TREDOmbra As Boolean
    Public Property My_Settings_TREDOpacità As Integer
    Public Property My_Settings_TREDSepara As Integer
    Public Property My_Settings_TREDSeparare As Boolean
    Public Property My_Settings_TREDSfondo As Boolean
    Public Property My_Settings_TREDSolido As Boolean
    Public Property My_Settings_TREDVista As Integer
    Public Property My_Settings_TRED_gEO As Boolean
    Public Property My_Settings_TREDLineeNascoste As Boolean
    Public Property My_Settings_TREDEdificioGrigio As Boolean
    Public Property My_Settings_ColoriStrutture As Integer
    Public Property My_Settings_Proiezione3D As Integer
    Public Property My_Settings_AttenuaSfondo As Boolean
    Public Property My_Settings_AttenuaSfondo_Colore As Integer
    Public Property My_Settings_SunChart As Boolean
    Public Property My_Settings_TREDLivelli As Boolean
    Public Property My_Settings_TREDBase As Boolean
    Public Property SunChart_x As Single
    Public Property SunChart_y As Single
    Public Property SunChart_R As Single
    Public Property SunChart_Fatto As Boolean
    Public Property My_Settings_TREDNomi_Quali As Integer
    Public Property My_Settings_Abaco As Boolean
    ''' <summary>
    ''' Color is a structure, so an unassigned value is Color.Empty, not Black. Its ToArgb() is 0,
    ''' alpha included, so it draws as fully transparent.
    ''' </summary>
    Public Property My_Settings_TREDColoreLuce As System.Drawing.Color
    Public Property My_Settings_CameraX As Double
    Public Property My_Settings_CameraY As Double
    Public Property My_Settings_CameraZ As Double
#End Region
#Region "DIME"
    Public Property PianiDiTAglio As TERMOLOG.Archivi.ElementiGrafici.Edificio.PianiDiSezione
    Public Property Viste As TERMOLOG.Archivi.ElementiGrafici.Edificio.Viste
    Public Property Luci As TERMOLOG.Archivi.ElementiGrafici.Edificio.Luci
    Public Property IFC As IFC
    Public Property GliSnaps As Snapss
    Public Property FiloFisso As TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO
    Public Property ElementiGraficiPrimitivi As List(Of TERMOLOG.Archivi.ElementiGrafici.Primitiva)
    Public Property AlNetto As Boolean
    ''' <summary>
    ''' Warning BC42016 is disabled for this file, so a Double assigned to any Single property here
    ''' (angle, grid, offsets, scale, sun chart) is narrowed with no warning. Only about 7
    ''' significant digits survive: 0.1 is held as 0.100000001490116.
    ''' </summary>
    Public Property AngoloOrientamento As Single
    Public Property RighelliON As Boolean
    Public Property GridON As Boolean
    Public Property GridSHOW As Boolean
    Public Property GridY As Single
    Public Property GridX As Single
    Public Property GridQuad As Boolean
    Public Property Dx As Single
    Public Property Dy As Single
    Public Property OxZ As Single
    Public Property OyZ As Single
    Public Property Scala As Single
    Public Property SnapGriglia As Boolean
    Public Property SnapMagnete As Boolean
    Public Property SnapDXF As Boolean
    Public Property SnapGUIDE As Boolean
    Public Property SnapOGGETTI As Boolean
    Public Property SnapVICINO As Boolean
    Public Property DimCursore As Single
    Public Property SnapORTHO As Boolean
    Public Property SnapORTHO_X As Boolean
    Public Property SnapORTHO_Y As Boolean
    Public Property Trasporto_MontaScale As MontaScale
    Public Property Trasporto_Ascensori As Ascensori
    Public Property Trasporto_MontaCarichi As MontaCarichi
    Public Property Trasporto_ScaleMobili As ScaleMobili
    Public Property PavimentiAutomatici As Boolean
    Public Property default_finestra_HSoglia As Single
    Public Property default_finestra_AllineaVetro As Integer
    Public Property default_finestra_AllineaVetro_valoreUtente As Single
    Public Property default_finestra_PuntoInserimento As Integer
    Public Property default_parete_coloreEsterno As Integer
    Public Property default_parete_coloreInterno As Integer
    Public Property Versione As String
#End Region
#Region "CORE"
    Public Property Edifici As TERMOLOG.Archivi.Contabilizzazione.Edifici
    Public Property UnitàImmobiliari As TERMOLOG.Archivi.Edificio.clCollezioneUnitàImmobiliari
    Public Property SistemiImpiantistici_H As TERMOLOG.Archivi.Edificio.cl_Collezione_SistemaImpiantistico_H
    Public Property SistemiImpiantistici_W As TERMOLOG.Archivi.Edificio.cl_Collezione_SistemaImpiantistico_W
    Public Property SistemiImpiantistici_C As TERMOLOG.Archivi.Edificio.cl_Collezione_SistemaImpiantistico_C
    Public Property CentraliTermiche As TERMOLOG.Archivi.Edificio.cl_CollezioneCentraleTermica
    Public Property UTA As TERMOLOG.Archivi.Edificio.cl_CollezioneUTA
    Public Property AmbientiIlluminazione As TERMOLOG.Archivi.Edificio.cl_CollezioneAmbienteIlluminazione
    Public Property Tubazioni_ACQUA_Terziario_H As clCollezioneTubazioni
    Public Property Tubazioni_ACQUA_Terziario_C As clCollezioneTubazioni
    Public Property Tubazioni_ACQUA_Utenza_Secondario_H As clCollezioneTubazioni
    Public Property Tubazioni_ARIA_Utenza_Secondario_H As clCollezioneTubazioni_Aria
    Public Property Tubazioni_ACQUA_Utenza_Secondario_W As clCollezioneTubazioni
    Public Property Tubazioni_ACQUA_Utenza_Secondario_C As clCollezioneTubazioni
    Public Property Tubazioni_ARIA_Utenza_Secondario_C As clCollezioneTubazioni_Aria


#End Region
#Region "Disegno_Edificio"
    Public Property DisegnaLivelloSuperiore As Boolean
    Public Property DisegnaLivelloPrecedente As Boolean
    Public Property Livelli As TERMOLOG.Archivi.ElementiGrafici.Edificio.Livelli
    Public Property GruppiLocali As List(Of gruppoLocali)
    Public Property QuoteLibere As Boolean
    Public Property RendimentiConsip As clRendimentiConsip

    Public Property Locali As List(Of Locale)
    Public Property CatAmbienti As Integer
#End Region
#Region "14"
    ' DIAGNOSI'


    Public Property Note As String
    Public Property Committente As Anagrafica
    Public Property Proprietà As Anagrafica
    Public Property Studio As Anagrafica
    Public Property Progettista As Anagrafica
    Public Property DirettoreLavori As Anagrafica
    Public Property SolariTermici As TERMOLOG.Archivi.Edificio.cl_CollezioneSolareTermico
    Public Property MiniEolici As TERMOLOG.Archivi.Edificio.cl_CollezioneMiniEolico
    Public Property SolariFotovoltaici As TERMOLOG.Archivi.Edificio.cl_CollezioneSolareFotovoltaico
    Public Property Accumuli As TERMOLOG.Archivi.Edificio.cl_CollezioneAccumulo

#End Region
#Region "APE"
    Public Property NomeProgetto As String
    Public Property TipoEdificio As String
    Public Property TipoIntervento As String

    Private Const cLayerLocali As String = "Locali"
    Private Const cLayerPareti As String = "Pareti"
    Private Const cVersoEsterno As String = "Esterno"
    Private Const cLayerPavimenti As String = "Pavimenti"
    Private Const cLayerFinestre As String = "Finestre"
    Private Const cLayerSoffitti As String = "Soffitti"
    Private Const cLayerCoperture As String = "Coperture"
    Private Const cLayerPorte As String = "Porte"
    Private Const cLayerOstacoli As String = "Ostacoli"

    Public Property Immagine As String
    Public Property Legge10_chkCasoComma1Punto5_3Allegato1 As Boolean
    Public Property Legge10_chkEseguitaDiagnosiEnergeticaRichiesta As Boolean
    Public Property Legge90_DiagnosiEnergeticaRichiesta As String
    Public Property Prescrizioni As Prescrizioni
    Public Property GUID As String
    Public Property NumeroPersone As Integer
    Public Property SVAuto_2013 As Boolean
    Public Property Squadratura As Squadratura
    Public Property AggettiAutomatici As Boolean
    Public Property AggettiAutomatici_CopertureAggettanti As Boolean

#End Region

#Region "UNI10169"
#End Region
#Region "DIAGNOSI_ENERGETICA"
    Public Property CENTRALIZZATO_Riscaldamento As Boolean
    Public Property CENTRALIZZATO_ACS As Boolean
    Public Property CENTRALIZZATO_Raffrescamento As Boolean
    Public Property Descrizione As String
    Public Property Città As Città
#End Region


#Region "Variabili XML"
    Public Property Layers As Archivi.ElementiGrafici.Edificio.Layers
    Public Property Consumi As Archivi.DIAGNOSI.clConsumi

    Public Property Stampa_Capitoli As List(Of Boolean)
    Public Property Stampa_NomiFile As List(Of String)
    Public Property SottoTitolo As String

#End Region

  End Class
End Namespace
