' Declares the shared state of the IG user control as auto-implemented properties, with no logic
' of its own: selection lists, inserted 3D entities with a private string-to-integer dictionary,
' gbXML solids grouped by string key, and flags and input values. Only
' listaOggettiImpiantiSelezionati is created with New, so the other collections stay Nothing until
' assigned. The three properties marked Browsable(False) and Hidden are kept out of the designer's
' property grid and its generated code.
Imports System.ComponentModel
Imports System.Math
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports Kaliko.ImageLibrary
Imports Microsoft.VisualBasic.ApplicationServices
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.GBXML
Imports TERMOLOG.Archivi.GBXML.gbXML
Imports Bralerex.XCAD2D

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Public auto-property that starts as False until it is set.
    ''' </summary>
    Public Property EsecutivoPannelli As Boolean

#Region "Variabili private"

    ''' <summary>
    ''' Public and settable by any caller; starts as False.
    ''' </summary>
    Public Property StopRedraw As Boolean

#Region "Variabili di input in modalità disegno singola struttura"
    ''' <summary>
    ''' Starts as "Esterno" rather than empty, so reads before any assignment get that string.
    ''' </summary>
    Property InputVersoStruttura As String = "Esterno"
    ''' <summary>
    ''' Has no access modifier, so it is Public like its neighbours; it defaults to False.
    ''' </summary>
    Property pInputFinestraNonRettangolare As Boolean


#End Region

#End Region


#Region "Variabili pubbliche"

    ''' <summary>Lista degli oggetti selezionati (in base al layer) per il layer corrente.</summary>
    <Browsable(False)>
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>
    Public Property listaOggettiSelezionati As List(Of Archivi.ElementiGrafici.Struttura)

    ''' <summary>Lista degli impianti tecnologici presenti in pianta.</summary>
    <Browsable(False)>
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>
    Public Property listaOggettiImpiantiSelezionati As New Archivi.clCollezioneOggetti

    ''' <summary>Entità 3d inserite.</summary>
    <Browsable(False)>
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>
    Public Property entità3d As List(Of Entity)

    ''' <summary>dizionario azzurro entità3d, padre, id array in oggettiGrafici</summary>
    Private Property entità3dDizionario As Dictionary(Of String, Integer)

    ''' <summary>
    ''' Integer auto-property that holds 0 until it is assigned.
    ''' </summary>
    Public Property idDBSelezionato As Integer

    ''' <summary>
    ''' Double auto-property that holds 0.0 until it is assigned.
    ''' </summary>
    Public Property ProfPannello As Double

    'Gbxml
    Public Property apertureGBXML As Dictionary(Of String, List(Of Solid))
#End Region

End Class
End Namespace
