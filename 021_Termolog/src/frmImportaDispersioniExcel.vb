' Holds the form's disposal logic and the state its other members share: for each construction
' kind (walls, windows, floors, boxes, ceilings, roofs, doors and thermal bridges) string-keyed
' dictionaries map a name to an element, to a transmittance and, for opaque kinds, to a thickness.
' Windows also map to frame and glass kinds, and a per-kind progressive counter numbers elements
' within their names. None of the dictionaries is created here, so each one stays Nothing until it
' is assigned.
Option Strict Off
Option Explicit On


Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.TabellaElement
Imports TERMOLOG.Archivi.Scambiatore
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridHelperClasses
Imports TERMOLOG.Archivi.ParametriTermici


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the components throws.
        Try
            ' When disposing is False, managed components are left alone. When the form holds no
            ' components, the container is Nothing and is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Explicit values keep each glazing kind tied to a fixed integer, so 0 stands for the
    ''' catch-all TUTTI and 5 for TRIPLO_VETRO_BASSO_EMISSIVO.
    ''' </summary>
    Private Enum E_VETRO_SERRAMENTO
        TUTTI = 0
        SINGOLO_VETRO = 1
        DOPPIO_VETRO = 2
        DOPPIO_VETRO_TRATTAMENTO = 3
        TRIPO_VETRO = 4
        TRIPLO_VETRO_BASSO_EMISSIVO = 5
    End Enum
    Private pNomeFile As String
    Private pFolderTemp As String
    Private pProgettoCorrente As clProgetto


    Private spessoreMedioMuri As Double
    Private elencodisp As clCollezioneDispersioni_11300
    Private iin As Integer
    Private indiceZonaClimatica As Byte
    Private incrementale As Integer
    Private crono As Integer

    ''' <summary>
    ''' The element dictionaries hold the element objects themselves, while the numeric dictionaries
    ''' below hold values under the same kind of string key.
    ''' </summary>
    Private dizPareti As Dictionary(Of String, Archivi.Elementi.Precalcolata)
    Private dizFinestre As Dictionary(Of String, Archivi.Elementi.Finestra)
    Private dizPavimenti As Dictionary(Of String, Archivi.Elementi.Precalcolata)
    Private dizCassonetti As Dictionary(Of String, Archivi.Elementi.Precalcolata)
    Private dizSoffitti As Dictionary(Of String, Archivi.Elementi.Precalcolata)
    Private dizCoperture As Dictionary(Of String, Archivi.Elementi.Precalcolata)
    Private dizPorte As Dictionary(Of String, Archivi.Elementi.Precalcolata)

    Private dizPonti As Dictionary(Of String, Archivi.Elementi.PonteTermico)

    ''' <summary>
    ''' Transmittance lookups are held apart from the element dictionaries, one per kind, and
    ''' thermal bridges are included here.
    ''' </summary>
    Private dizParetiTrasmittanza As Dictionary(Of String, Double)
    Private dizFinestreTrasmittanza As Dictionary(Of String, Double)
    Private dizPavimentiTrasmittanza As Dictionary(Of String, Double)
    Private dizCopertureTrasmittanza As Dictionary(Of String, Double)
    Private dizPorteTrasmittanza As Dictionary(Of String, Double)
    Private dizCassonettiTrasmittanza As Dictionary(Of String, Double)
    Private dizSoffittiTrasmittanza As Dictionary(Of String, Double)
    Private dizPontiTrasmittanza As Dictionary(Of String, Double)


    ''' <summary>
    ''' Thickness lookups exist only for opaque kinds, so windows and thermal bridges have none.
    ''' </summary>
    Private dizParetiSpessore As Dictionary(Of String, Double)
    Private dizPavimentiSpessore As Dictionary(Of String, Double)
    Private dizCopertureSpessore As Dictionary(Of String, Double)
    Private dizPorteSpessore As Dictionary(Of String, Double)
    Private dizCassonettiSpessore As Dictionary(Of String, Double)
    Private dizSoffittiSpessore As Dictionary(Of String, Double)

    ''' <summary>
    ''' The frame kind uses the shared E_TELAIO_SERRAMENTO type, while the glass kind uses the
    ''' private enum declared above.
    ''' </summary>
    Private dizFinestreTelaio As Dictionary(Of String, E_TELAIO_SERRAMENTO)
    Private dizFinestreVetro As Dictionary(Of String, E_VETRO_SERRAMENTO)

    Private dizZoneConfinanti As Dictionary(Of String, clZonaConfinante)

    Private dizStrutturaNomeTipo As Dictionary(Of String, String)

    Private zoom As ZoomGrid

    ''' <summary>
    ''' progressivo delle pareti all'interno del nome elemento, usato x alcuni preprocessing
    ''' </summary>
    ''' <remarks></remarks>
    Private progressivoParete As Integer
    ''' <summary>
    ''' progressivo delle finestre all'interno del nome elemento, usato x alcuni preprocessing
    ''' </summary>
    ''' <remarks></remarks>
    Private progressivoFinestra As Integer

    ''' <summary>
    ''' progressivo dei casso all'interno del nome elemento, usato x alcuni preprocessing
    ''' </summary>
    ''' <remarks></remarks>
    Private progressivoCassonetto As Integer
    ''' <summary>
    ''' Like the documented counters above, these Integer fields start at 0 and count elements of
    ''' their own kind independently.
    ''' </summary>
    Private progressivoPorta As Integer

    Private progressivoSoffitto As Integer
    Private progressivoPavimento As Integer
    Private progressivoCopertura As Integer
    Private progressivoPonte As Integer

End Class
