Imports WW.Math.Geometry
Imports WW.Math
Imports WW
Imports Bralerex.XCAD2D.D2D
Imports TERMOLOG.Archivi.ElementiGrafici.Strutture
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Bralerex.XCAD2D.D2D.Entities
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Bralerex.XCAD2D.D2D.Snapping
Imports Bralerex.XCAD2D.D2D.Entities.Shapes

Namespace TERMOLOG.IG
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PanelElementi_ElementoDaInserire As System.Windows.Forms.Panel
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelBottomTools As System.Windows.Forms.Panel
    Friend WithEvents lblLivello As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblCoord2 As System.Windows.Forms.Label
    Friend WithEvents PanelComandiGriglia As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelGrafica As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelElemento As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelTABLivelli As System.Windows.Forms.Panel
    Friend WithEvents pctStrutturaInInserimento As System.Windows.Forms.PictureBox
    Friend WithEvents TuboSplineMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PortaInPrimoPianoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PortaInSecondoPianoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RaggruppamentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProgressBarAnalisi As System.Windows.Forms.ProgressBar
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SpostaPuntoCoperturaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpostaFaldaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TraslaFaldaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InclinaFaldaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TagliaPareteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TornaAllaVisualizzazione2DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TraslaTutteLeFaldeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkAnteprima As System.Windows.Forms.CheckBox
    Friend WithEvents PanelElementi_Finestra As System.Windows.Forms.Panel
    Friend WithEvents cmbInserimentoFinestra_Allineamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbInserimentoFinestra_Riferimento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ToolStripMenuItem_Sonde As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AggiungiSondaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaSondaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaTutteLeSondeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RipristinaPosizioneSondeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelRisultati As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ButtonXLayers As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemPanel1 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem9 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem10 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem11 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem12 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem13 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem14 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem15 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem16 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonXView As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelTAB2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PanelElementi_ElementoDaInserire_Check As System.Windows.Forms.Panel
    Friend WithEvents PanelElementi_ElementoDaInserire_Preview As System.Windows.Forms.Panel
    Friend WithEvents lblIns_S_m As System.Windows.Forms.Label
    Friend WithEvents lblIns_S As System.Windows.Forms.Label
    Friend WithEvents txtS As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtHfin As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtLfin As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtHPav As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblIns_Hpav_m As System.Windows.Forms.Label
    Friend WithEvents lblinsH_m As System.Windows.Forms.Label
    Friend WithEvents lblIns_L_m As System.Windows.Forms.Label
    Friend WithEvents lblIns_Hpav As System.Windows.Forms.Label
    Friend WithEvents lblIns_H As System.Windows.Forms.Label
    Friend WithEvents lblIns_L As System.Windows.Forms.Label
    Friend WithEvents txtU As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUIns_m As System.Windows.Forms.Label
    Friend WithEvents lblinsU As System.Windows.Forms.Label
    Friend WithEvents PanelElementi_ElementoDaInserire_Dim As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelViste As System.Windows.Forms.Panel
    Friend WithEvents Viewport1 As devDept.Eyeshot.Model
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AssociaLocaliAlleZoneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZTL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblAmbiente As System.Windows.Forms.Label
    Friend WithEvents cmbAmbiente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SpostaDisegnoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Panel1GraficoTabellare As System.Windows.Forms.Panel
    Friend WithEvents chkInputTabellare As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkInputGrafico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnFinestraProp As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem17 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem18 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem19 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CopiaToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncollaToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem

#Region "EVENTI"
    Public Event Edificio_VerificaZoneNon As Edificio_VerificaZoneNonEventHandler
    Public Event ArmonizzaArchivio As ArmonizzaArchivioEventHandler
    Public Event MenuContestuale As MenuContestualeEventHandler
    Public Event AnteprimaOpaca As AnteprimaOpacaEventHandler
    Public Event AnteprimaFinestra As AnteprimaFinestraEventHandler
    Public Event AnteprimaPrecalcolata As AnteprimaPrecalcolataEventHandler
    Public Event AnteprimaPonteTermico As AnteprimaPonteTermicoEventHandler
    Public Event AnteprimaPavimentoTerreno As AnteprimaPavimentoTerrenoEventHandler
    Public Event importa_gbxml As importa_gbxmlEventHandler
    Public Event CreaZonaClimatizzata As CreaZonaClimatizzataEventHandler
    Public Event CreaZoneNonRiscaldate As CreaZoneNonRiscaldateEventHandler
    Public Event ImpostaInputTabellare As ImpostaInputTabellareEventHandler
    Public Event ImpostaInputGrafico As ImpostaInputGraficoEventHandler
    Public Event ImpostaCentrale As ImpostaCentraleEventHandler
    Public Event ImpostaComune As ImpostaComuneEventHandler
    Public Event drawArea As drawAreaEventHandler
    Public Event ViewStrutture As ViewStruttureEventHandler
    Public Event ViewGeneratori As ViewGeneratoriEventHandler
    Public Event ViewElementoArchivio As ViewElementoArchivioEventHandler
    Public Event ViewTubiInSezione As ViewTubiInSezioneEventHandler
    Public Event ViewLocali As ViewLocaliEventHandler
    Public Delegate Sub AggiornatoDatabaseEventHandler()
    Public Event AggiornatoDatabase As AggiornatoDatabaseEventHandler
    Public Event DisegnoModificato As DisegnoModificatoEventHandler
    Public Event CambiatoCalcoloAggetti As CambiatoCalcoloAggettiEventHandler
    Public Event SalvaSuTabella As SalvaSuTabellaEventHandler
    Public Event AggiornaStrutture As AggiornaStruttureEventHandler
    Public Event AggiornaStrutture2 As AggiornaStrutture2EventHandler
    Public Event AggiornaStruttureSenzaRidisegnare As AggiornaStruttureSenzaRidisegnareEventHandler
    Public Event BMP_ChiediScala As BMP_ChiediScalaEventHandler
    Public Event Termopad_ClicSuMuro As Termopad_ClicSuMuroEventHandler
    Public Event Termopad_ClicSuFinestra As Termopad_ClicSuFinestraEventHandler
    Public Event Termopad_ClicSuPonte As Termopad_ClicSuPonteEventHandler
    Public Event Impianti_MostraLocali As Impianti_MostraLocaliEventHandler
    Public Event Add_Callout As Add_CalloutEventHandler
    Public Event Add_Immagine As Add_ImmagineEventHandler
    Public Event Add_Ostacolo As Add_OstacoloEventHandler
    Public Event Add_Pilastro As Add_PilastroEventHandler
    Public Event Add_CampoGeotermico As Add_CampoGeotermicoEventHandler
    Public Event Add_CentraleGenerazione As Add_CentraleGenerazioneEventHandler
    Public Event Add_Colonnina As Add_ColonninaEventHandler
    Public Event Add_Illuminazione As Add_IlluminazioneEventHandler
    Public Event Add_Parapetto As Add_ParapettoEventHandler
    Public Event Add_Locale As Add_LocaleEventHandler
    Public Event Add_ZoneNonRiscaldate As Add_ZoneNonRiscaldateEventHandler
    Public Event Add_Muro As Add_MuroEventHandler
    Public Event Add_MuroVetrato As Add_MuroVetratoEventHandler
    Public Event Add_Pavimento As Add_PavimentoEventHandler
    Public Event Add_Finestra As Add_FinestraEventHandler
    Public Event Add_Porta As Add_PortaEventHandler
    Public Event Add_Soffitto As Add_SoffittoEventHandler
    Public Event Add_Copetrura As Add_CopetruraEventHandler
    Public Event Add_CopetruraVetrata As Add_CopetruraVetrataEventHandler
    Public Event Add_PonteH As Add_PonteHEventHandler
    Public Event Add_PonteV As Add_PonteVEventHandler
    Public Event Add_Terminale As Add_TerminaleEventHandler
    Public Event Add_PannelloFotovoltaico As Add_PannelloFotovoltaicoEventHandler
    Public Event Add_PannelloTermico As Add_PannelloTermicoEventHandler
    Public Event Add_Linee As Add_LineeEventHandler
    Public Event Add_Generatore As Add_GeneratoreEventHandler
    Public Event Add_Collettore As Add_CollettoreEventHandler
    Public Event Add_Radiatore As Add_RadiatoreEventHandler
    Public Event Add_VentilConvettore As Add_VentilConvettoreEventHandler
    Public Event Add_Tubo As Add_TuboEventHandler
    Public Event Add_Pannello As Add_PannelloEventHandler
    Public Event Add_Pannello2 As Add_Pannello2EventHandler
    Public Event Add_Adduzione As Add_AdduzioneEventHandler
    Public Event Add_Collega As Add_CollegaEventHandler
    Public Event Add_Proviene As Add_ProvieneEventHandler
    Public Event Add_T As Add_TEventHandler
    Public Event Add_Valvola As Add_ValvolaEventHandler
    Public Event Add_Curva As Add_CurvaEventHandler
    Public Event Add_Rubinetto As Add_RubinettoEventHandler
    Public Event Modifica_Muro As Modifica_MuroEventHandler
    Public Event Modifica_MuroVetrato As Modifica_MuroVetratoEventHandler
    Public Event Modifica_PannelloFoto As Modifica_PannelloFotoEventHandler
    Public Event Modifica_PannelloTermo As Modifica_PannelloTermoEventHandler
    Public Event Modifica_Pavimento As Modifica_PavimentoEventHandler
    Public Event Modifica_Finestra As Modifica_FinestraEventHandler
    Public Event Modifica_Locale As Modifica_LocaleEventHandler
    Public Event Modifica_TerminaleEmissioneH As Modifica_TerminaleEmissioneHEventHandler
    Public Event Modifica_Centrale As Modifica_CentraleEventHandler
    Public Event Modifica_Colonnina As Modifica_ColonninaEventHandler
    Public Event Modifica_Commento As Modifica_CommentoEventHandler
    Public Event Modifica_Immagine As Modifica_ImmagineEventHandler
    Public Event Modifica_Illuminazione As Modifica_IlluminazioneEventHandler
    Public Event Modifica_PavimentoSuTerreno As Modifica_PavimentoSuTerrenoEventHandler
    Public Event Modifica_Ostacolo As Modifica_OstacoloEventHandler
    Public Event Modifica_AggettoH As Modifica_AggettoHEventHandler
    Public Event Modifica_AggettoV As Modifica_AggettoVEventHandler
    Public Event Modifica_AggettoI As Modifica_AggettoIEventHandler
    Public Event Modifica_Soffitto As Modifica_SoffittoEventHandler
    Public Event Modifica_PonteV As Modifica_PonteVEventHandler
    Public Event Modifica_PonteH As Modifica_PonteHEventHandler
    Public Event Modifica_Copertura As Modifica_CoperturaEventHandler
    Public Event Modifica_CoperturaVetrata As Modifica_CoperturaVetrataEventHandler
    Public Event Modifica_Porta As Modifica_PortaEventHandler
    Public Event Modifica_ZonaNON As Modifica_ZonaNONEventHandler
    Public Event Cambiata_Selezione As Cambiata_SelezioneEventHandler
    Public Event Modifica_Generatore As Modifica_GeneratoreEventHandler
    Public Event Modifica_Collettore As Modifica_CollettoreEventHandler
    Public Event Modifica_Tubo As Modifica_TuboEventHandler
    Public Event Modifica_Radiatore As Modifica_RadiatoreEventHandler
    Public Event Modifica_VentilConvettore As Modifica_VentilConvettoreEventHandler
    Public Event Modifica_Pannello As Modifica_PannelloEventHandler
    Public Event Modifica_Rubinetto As Modifica_RubinettoEventHandler
    Public Event Modifica_Valvola As Modifica_ValvolaEventHandler
    Public Event Modifica_Adduzione As Modifica_AdduzioneEventHandler
    Public Event Modifica_Collega As Modifica_CollegaEventHandler
    Public Event Modifica_T As Modifica_TEventHandler
    Public Event Modifica_Curva As Modifica_CurvaEventHandler
    Public Event Modifica_ValvolaDetentore As Modifica_ValvolaDetentoreEventHandler
    Public Event Modifica_Proviene As Modifica_ProvieneEventHandler
    Public Event Aggiorna_Muri As Aggiorna_MuriEventHandler
    Public Event Aggiorna_MuriVetrati As Aggiorna_MuriVetratiEventHandler
    Public Event Aggiorna_Tramezzi As Aggiorna_TramezziEventHandler
    Public Event Aggiorna_Porte As Aggiorna_PorteEventHandler
    Public Event Aggiorna_Soffitti As Aggiorna_SoffittiEventHandler
    Public Event Aggiorna_Pavimenti As Aggiorna_PavimentiEventHandler
    Public Event Aggiorna_Ponti As Aggiorna_PontiEventHandler
    Public Event Aggiorna_Finestre As Aggiorna_FinestreEventHandler
    Public Event Aggiorna_Locali As Aggiorna_LocaliEventHandler
    Public Event Selezione_Strutture As Selezione_StruttureEventHandler
    Public Event ArchivioIG_Nuovo As ArchivioIG_NuovoEventHandler
    Public Event ArchivioIG_Modifica As ArchivioIG_ModificaEventHandler
    Public Event ArchivioIG_Elimina As ArchivioIG_EliminaEventHandler
    Public Event ArchivioIG_Drop As ArchivioIG_DropEventHandler
    Public Event Cambiato_Modo As Cambiato_ModoEventHandler
    Public Event SfondoImportato As SfondoImportatoEventHandler
    Public Event Cambiato_Testo_StatusBar As Cambiato_Testo_StatusBarEventHandler
    Public Event Torna2D As Torna2DEventHandler
    Public Event Mouse_Up As Mouse_UpEventHandler
    Public Event vaiA3D As vaiA3DEventHandler
#End Region

    Public preset_Nome As String
    Private ctrRisultati1 As ctrRisultati
    Private pStileDestra As DevComponents.DotNetBar.ElementStyle
    Private sonoLogical As Boolean
    Private prof1 As System.Diagnostics.Stopwatch
    Private pModo3D As E_MODO_3D
    Private dizioTipiTabelle As New Dictionary(Of String, Integer)
    Private p_mousex As Single
    Private p_mousey As Single
    Private GUIDPrimaStrutturaSelezionata As String
    Private p_LastAllineaPOnteHSoffitto As Boolean
    Public AlNetto As Boolean
    Public pEdificio As TERMOLOG.Archivi.Edificio.Edificio
    Public pImpianto As TERMOLOG.Archivi.clImpianto2
    Public pCalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto
    Public pFolderTemp As String
    Private p_ymid As Single
    Private p_xmid2 As Single
    Private p_ymid2 As Single
    Private p_xmm As Single
    Private p_ymm As Single
    Public pListaPASSI As New List(Of Single)
    Public pListaCLIC As New List(Of System.Drawing.PointF)
    Public pListaCLIC2 As New List(Of System.Drawing.PointF)
    Public Silenzia As Boolean
    Public StrutturaCorrente As TERMOLOG.Archivi.ElementiGrafici.Struttura
    Public OggettoImpiantoCorrente As TERMOLOG.Archivi.clClasseBase
    Public GUID_PannelloDaDisegnare As String
    Public p_Modo As E_MODO
    Private Const GROUP_EDIFICIO As Integer = 0
    Private Const GROUP_DXFDWG As Integer = 1
    Private Const GROUP_LIVELLI As Integer = 2
    Private Const GROUP_LAYERS As Integer = 3
    Private versioneDemo As Boolean
    Private pUNDOFatto As Boolean
    Private Sempreverde2D As WW.Math.Geometry.Polygon2D
    Private caducifoglie2D As WW.Math.Geometry.Polygon2D
    Private colonnina2D As WW.Math.Geometry.Polygon2D
    Private GroupBarDestra As New Syncfusion.Windows.Forms.Tools.GroupBar
    Private GroupBarItemEdificio As New Syncfusion.Windows.Forms.Tools.GroupBarItem
    Private GroupBarItemDXFDWG As New Syncfusion.Windows.Forms.Tools.GroupBarItem
    Private GroupBarItemLayers As New Syncfusion.Windows.Forms.Tools.GroupBarItem
    Private GroupBarItemVisualizzazione As New Syncfusion.Windows.Forms.Tools.GroupBarItem
    Private GroupBarItemProprieta As New Syncfusion.Windows.Forms.Tools.GroupBarItem
    Private GroupBarItemInserisci As New Syncfusion.Windows.Forms.Tools.GroupBarItem
    Private GroupBarItemViste As New Syncfusion.Windows.Forms.Tools.GroupBarItem
    Private GroupBarItemRisultati As New Syncfusion.Windows.Forms.Tools.GroupBarItem
    Private GroupBarItemLivelli As New Syncfusion.Windows.Forms.Tools.GroupBarItem
    Private GroupBarpanelDXF1 As System.Windows.Forms.Panel
    Private GroupBarPanelShowCase As System.Windows.Forms.Panel
    Private GroupBarpanelInserisci As System.Windows.Forms.Panel
    Public pLastSelectedIndex As Integer
    Private grid_ox As Single
    Private grid_oy As Single
    Private grid_versore_x As WW.Math.Vector2D = WW.Math.Vector2D.XAxis
    Private grid_versore_y As WW.Math.Vector2D = WW.Math.Vector2D.YAxis
    Private plasttoolstring As String
    Private undoRedo As Stack(Of String)
    Private undoRedoShadow As Stack(Of String)
    Private pnomeDB As String
    Public Event AggiornaElencoGenerico As AggiornaElencoGenericoEventHandler
    Public Event ElencoGenerico_ElementoSelezionato As ElencoGenerico_ElementoSelezionatoEventHandler
    Public Event ElencoGenerico_Expanded As ElencoGenerico_ExpandedEventHandler
    Public Event ElencoGenerico_Collapsed As ElencoGenerico_CollapsedEventHandler
    Public Event ElencoGenerico_Modifica As ElencoGenerico_ModificaEventHandler
    Public Event ElencoGenerico_Elimina As ElencoGenerico_EliminaEventHandler
    Public Event ElencoGenerico_Nuovo As ElencoGenerico_NuovoEventHandler
    Private pSostenibilita As Boolean
    Public Delegate Sub ChiediUtenteEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ChiediUtente As ChiediUtenteEventHandler
    Friend WithEvents ctrSelettore1 As ctrSelettore
End Class
End Namespace
