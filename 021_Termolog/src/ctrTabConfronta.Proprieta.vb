' Holds the state and public properties of the comparison tab control: the hourly calculation
' engine, the dashboard and cost-browser child controls, the scenario list, the project and the
' building. Callers read the selected scenario, the selected GUID, the unit name and the
' calculated-scenario GUID through read-only properties. Selecting a scenario from outside always
' goes through its GUID.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Selezionatore.clsSelezionatore
Imports TERMOLOG.Strumenti.Selezionatore.clSelezione
Imports TERMOLOG.Strumenti.clsClasseEnergetica
Imports DevComponents.DotNetBar
Imports TERMOLOG.PontiTermicFem
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Tools
Imports Termolog.ctrStampaReport_logical
Imports TERMOLOG.Archivi.Certificazione

Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' WithEvents lets this class handle the engine's events with Handles clauses.
    ''' </summary>
    Public WithEvents MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
    Private WithEvents ctrDashBoard1 As ctrConfronta_DashBoard
    Private WithEvents ctrBrowserComputo As Computi.browserComputo
    Private ctrVAN As ctrVAN
    Dim Demo, Mostra_15459 As Boolean
    Dim pScenari As Archivi.Certificazione.Scenari
    Dim pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario

    Public Property ScenarioSelezionato As Archivi.Certificazione.Scenario
        Get
            Return pScenarioSelezionatoDallUtente
        End Get

        Set(value As Archivi.Certificazione.Scenario)
            ' Assigning Nothing does nothing, so the previously selected scenario stays returned
            ' by the getter.
            If value IsNot Nothing Then

                ' The setter never stores value itself; the selection is applied by GUID.
                Setta_ScenarioSelezionatoDallUtente(value.GUID)

            End If
        End Set
    End Property
    Dim pProgettoCorrente As Archivi.clProgetto

    Dim pEdificio As Archivi.Edificio.Edificio

    Public Property Normalizza As Boolean
    Public Property Calcolato As Boolean

    Public ReadOnly Property GUID_Selezionata As String
        Get
            Return pGUID
        End Get
    End Property

    Public ReadOnly Property NomeUI As String
        Get
            ' Read live from the combo box text, so it reflects whatever the combo currently
            ' shows.
            Return cmbUI.Text
        End Get
    End Property

    Public ReadOnly Property GUIDScenarioCalcolato As Object
        Get
            Return pGUIDScenarioCalcolato
        End Get
    End Property

    Public ReadOnly Property HoScenarioSelezionato As Boolean
        Get
            ' True only while the tree has a selected node, independent of the stored scenario
            ' field.
            Return AlberoCorrente.SelectedNode IsNot Nothing
        End Get
    End Property

    Public Property LaDiagnosi As Archivi.DIAGNOSI.clDiagnosi
    End Class
