' Holds the state of the IG user control: child panels and a timer wired for events, dictionaries
' and lists built up while drawing, the last-used index for each kind of building element, zoom
' and splitter positions, and 3D picking data. Most members are auto-implemented properties with
' no logic; three expose a forwarded or computed value. Option Strict Off lets code in this class
' use implicit narrowing conversions and late binding, while Option Explicit On still requires
' every variable to be declared.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports stdole
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Entities
Imports WW.Math
Imports WW.Math.Geometry
Imports System.ComponentModel
Imports <xmlns:ns="TERMOLOG.xsd">
Imports WW
Imports System.Math
Imports TERMOLOG.IG.Disegno
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Strumenti.pcl
Imports System.Threading
Imports System.Collections.Generic
Imports Point3D = devDept.Geometry.Point3D
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevComponents.DotNetBar

Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports WW.Cad.Drawing
Imports WW.Cad.Drawing.GDI
Imports WW.Cad.Drawing.Bitmap
Imports WW.Cad.Base
Imports TERMOLOG.TenDLib
Imports WW.Cad.Curve

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "Variabili managed"
    ''' <summary>
    ''' Declared WithEvents so handlers in this class can attach to these controls and the timer
    ''' through Handles clauses; assigning a new instance moves those handlers to the new object.
    ''' </summary>
    Private WithEvents CtrErrori2 As ctrErrori
    Private WithEvents ctrViste1 As ctrViste
    Private WithEvents ctrLayersNew1 As ctrLayersNew
    Private WithEvents ctrLivelli1 As ctrLivelli
    Private WithEvents ctrStileStruttura1 As ctrStileStruttura
    Private WithEvents ctrDxfViewer3 As ctrDXFDWG
    Private WithEvents ctrShowCase1 As ctrShowCase
    Private WithEvents ctrTimerClicDestro As System.Windows.Forms.Timer
    '/// GRAFICO
    Private Property pListaSegGuide As List(Of Segment2D)
    ''' <summary>
    ''' Collection properties declared without New start as Nothing, so each must be assigned before
    ''' it is read or filled.
    ''' </summary>
    Private Property nuovodizionario As Dictionary(Of String, String)
    ''' <summary>
    ''' Keys and values run in opposite directions here (Integer to String) and in dizioNonPontiGUID
    ''' (String to Integer), so lookups must use the matching key type.
    ''' </summary>
    Private Property dizioPontiGUID As Dictionary(Of Integer, String)
    Private Property pDizioPareti As List(Of Integer)
    Private Property dizioNonPontiGUID As Dictionary(Of String, Integer)

    ''' <summary>
    ''' con questa variabile sono in grado(grazie al click destro sopra qualsiasi entity del progetto) di capire qual'è il layer attivo su cui sto lavorando. Questo è necessario quando mi trovo in un piano e vado a passare una struttura ad un piano superiore o inferiore.
    ''' Se non ho un DizionarioColore.Item(nomelivello) mi trovo su un layer "vergine" e qualsiasi struttura presente nel piano attivo può essere spostata
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property DizionarioColore As Dictionary(Of String, Archivi.ElementiGrafici.Primitiva)
    ''' <summary>
    ''' Browsable(False) hides this from the property grid, and Hidden keeps the designer from
    ''' writing it into generated initialization code, so it is only ever set at run time.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property DizionarioStrutture As Dictionary(Of String, String)
    Private Property pListaAssFin As List(Of E_STRUCT_ASS_FIN)
    Private Property pListaAssFinPonti As List(Of E_STRUCT_ASS_FIN)
#Region " Termoutils "
    Private Property p3DRaggio As Single
    Private Property p3DRaggio_x As Single
    Private Property p3DRaggio_y As Single
#End Region
    Private Property p_LastZoom As Integer

    Private Property pSplitterNotePos As Integer
    Private Property pSplitterMainPos As Integer

    Private Property pSemeAssociazioniPA As Integer
    Private Property pSemeAssociazioniPV As Integer
    Private Property pSemeAssociazioniSE As Integer
    Private Property pSemeAssociazioniPT As Integer
    Private Property pStartTimeZoom As Double
    Private Property pZoomWheel As Boolean
    Private Property pAvvertimenti As Dictionary(Of String, Integer)
    Public Property p_idLivelloCorrente As Integer

    Private Property pEsciDa3D As Boolean
    Private Property p3dSoloPianoCorrente As Boolean

    Public Property pDizInter As List(Of String)

    Public Property MostraSconnessi As Boolean


    ''' <summary>
    ''' Holds no value of its own: reads and writes go straight through to
    ''' GUIDPrimaStrutturaSelezionata, so both names always show the same selection.
    ''' </summary>
    Private Property pGUIDPrimaStrutturaSelezionata As String
        Get
            Return GUIDPrimaStrutturaSelezionata
        End Get
        Set(value As String)
            GUIDPrimaStrutturaSelezionata = value
        End Set
    End Property

    Private Property pPrimoTuboSelezionato As String




    ''' <summary>
    ''' Reads hNetta from the level that Livelli_LivelloCorrente indexes in pEdificio.Livelli, so
    ''' pEdificio must be loaded and that index must exist in Livelli.
    ''' </summary>
    Public ReadOnly Property HNettaImpalcato As Single
        Get
            Return pEdificio.Livelli(Livelli_LivelloCorrente).hNetta
        End Get
    End Property

    ''' <summary>
    ''' Returns Livelli_LivelloCorrente as a Single; with Option Strict Off, any narrowing from its
    ''' return type happens implicitly.
    ''' </summary>
    Public ReadOnly Property LivelloCorrente As Single
        Get
            Return Livelli_LivelloCorrente()
        End Get
    End Property

    ''' <summary>
    ''' These Integer indices start at 0 until first assigned.
    ''' </summary>
    Private Property p_LastMuro As Integer
    Private Property p_LastFinestra As Integer
    Private Property p_LastSoffitto As Integer
    Private Property p_LastPavimento As Integer
    Private Property p_LastCopertura As Integer
    Private Property p_LastPonteV As Integer
    Private Property p_LastPonteH As Integer
    Private Property p_LastTramezzo As Integer
    Private Property p_LastPorta As Integer

    Public Property pEsciPerValori As Boolean
    Private Property pProgettoAperto As Boolean
    Public Property Modificato As Boolean
    ''' <summary>
    ''' The New initializer creates the list with the control, so unlike the other lists it is never
    ''' Nothing at first.
    ''' </summary>
    Private Property pListaCLIC3D As New List(Of Punto3D)

    Private Property pPuntiOggetti As List(Of PointF)
    Private Property pLineeOggetti As List(Of PointF)
    Private Property pSegmentiMuri As List(Of Segment2D)
    Private Property p_Angolo As Single 'es. per richiedree angolo meteoblu
    Private Property pTermopad As Boolean

    Private Property pModo3D_PrimoClick As Boolean
    Private Property pModo3D_Entity As Integer
    Private Property pModo3D_Entity_Data As String

    Private Property pModo3D_Entity2 As Integer
    Private Property pModo3D_Entity_Data2 As String
    Private Property p_UltimoModoInserimento As E_MODO
    Private Property p_StringaUltimoInserimento As String

    Private Property p_rmd As PointF 'punto centro corrente
    Private Property Pxg As Single
    Private Property Pyg As Single
    Private Property Pxp As Single
    Private Property Pyp As Single

    Private Property pDizionarioLayer As Dictionary(Of String, Boolean)
    Private Property pDizionarioLayerSnap As Dictionary(Of String, Boolean)

    Private Property p_LastGUIDImpianti As String '27/12/18 da dentro udima versione

    ''' <summary>
    ''' Created with the control, so a DrawImpianto instance is available before any explicit setup.
    ''' </summary>
    Private Property p_Disegno As New DrawImpianto
    Private Property pListaPuntiRicLocale As List(Of PointF)
    Public Property btnInvolucro_3D_Checked As Boolean


#End Region

End Class
End Namespace
