' Holds the state for one Superbonus report run: unit-of-measure labels per fuel, attachment
' lists, lookup dictionaries, selected scenario GUIDs, and two background workers with a status
' form. The constructor stores the scenario and certification GUIDs, the temp folder and the
' global current project, and derives the database name from that folder. It should therefore be
' created only after ClGlobal.prog is set. GUID_UI works out which building unit the report is
' about from the global building and project.
Imports System.ComponentModel
Imports TERMOLOG.Strumenti
Imports System.Security
Imports TERMOLOG.Archivi
Imports System.Data.SqlTypes
Imports System.Web.UI
Imports TERMOLOG.Archivi.Edificio
Imports TXTextControl
Imports TERMOLOG.Archivi.clCertificazione_OUTPUT
Imports TERMOLOG.Solare
Imports System.Runtime.CompilerServices
Imports TERMOLOG.clZippedReportData
Imports TERMOLOG.Archivi.DIAGNOSI.Audit
Imports TERMOLOG.Archivi.Certificazione
Imports LOGICAL
Imports TERMOLOG.ArchiviUI.Form
Imports System.Web.UI.WebControls
Imports System.Linq
Imports TERMOLOG.Archivi.DIAGNOSI

Partial Public Class clStampaInterventoSuperbonus
    Public pUM_Biomassa_solida As String = ""
    Public pUM_EnergiaElettrica As String = ""
    Public pUM_Gas As String = ""
    Public pUM_Gasolio As String = ""
    Public pUM_GPL As String = ""
    Public pUM_OlioComb As String = ""
    Public pUM_Teleriscaldamento As String = ""
    Public pUM_Carbone As String = ""
    Public pUM_Biomassa_liquida_o_gassosa As String = ""
    Public pUM_Rifiuti_solidi_urbani As String = ""
    Public pUM_Teleraffrescamento As String = ""

    Private pFoldertemp As String
    Private calcoloOrario As Boolean
    Private pProgettoCorrente As clProgetto
    Private pNomeDB As String

    Public listaAllegatiAgg As New List(Of String)
    Public listaAllegati As New List(Of String)

    Public dictLocalizzazione As Dictionary(Of String, String)

    Public dictRilievoFotoInv As Dictionary(Of String, String)
    Public dictRilievoFotoImp As Dictionary(Of String, String)

    Public dictDatiForm As Dictionary(Of String, String)

    Public listaGUIDScenariSelezionati As List(Of String)

    Public GUIDScenarioDaRealizzare As String

    Public Property DizionarioBollettePerCategoria As Dictionary(Of clCombustibile.E_CATEGORIA, DIAGNOSI.clBollette)
    Public Property DizionarioBollette As Dictionary(Of String, DIAGNOSI.clBollette)
    Public Property istanzaINVOLUCRO_SDF_TAILORED As clInvolucro

    Private pDiagnosi As DIAGNOSI.clDiagnosi
    Private outCertificazione As clCertificazione_OUTPUT
    Private outTAILORED As clCertificazione_OUTPUT
    Private pScenari As Scenari
    Public pGUID_CERTIFICAZIONE As String = ""
    Private pGUIDscenari As String
    Private WithEvents backgroundWorker1 As BackgroundWorker
    Private WithEvents backgroundWorker2 As BackgroundWorker
    Private frm As frmStatus
    Private ZoneRiscaldate_INV As Archivi.Edificio.clCollezione_ZoneRiscaldate = Nothing
    Private ZNR As Archivi.Edificio.clCollezione_ZoneConfinanti = Nothing
    Private DettagliImpianto As clSalvataggio_DettagliImpianto_2013
    Private nomeFileDaAprire As String
    Private nomefileLog As String
    Public ReadOnly Property OutCertEdificio As clCertificazione_OUTPUT
    Public ReadOnly Property OutCertUI As New List(Of clCertificazione_OUTPUT)
    Public ReadOnly Property Calcolato As Boolean
    ''' <summary>
    ''' This initializer runs before the constructor body, so it reads the global building once,
    ''' when the instance is created. Assigning a new building to ClGlobal.edificio afterwards does
    ''' not change this field.
    ''' </summary>
    Private edificio As Archivi.Edificio.Edificio = ClGlobal.edificio


    Private ReadOnly Property GUID_UI As String
        Get
            ' With exactly one unit, the project's SuperBonus flag decides the result: if True it
            ' is UIBonusFiscali, if False it is that unit's GUID. With zero or several units it is
            ' always UIBonusFiscali. This reads ClGlobal.edificio directly, not the edificio
            ' field.
            If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                If ClGlobal.prog.SuperBonus = True Then
                    Return ClGlobal.prog.UIBonusFiscali
                Else
                    Return ClGlobal.edificio.UnitàImmobiliari(0).GUID
                End If

            Else
                Return ClGlobal.prog.UIBonusFiscali
            End If

        End Get
    End Property


    ''' <summary>
    ''' The arguments are crossed: pGUID fills pGUIDscenari and pGUID2 fills pGUID_CERTIFICAZIONE,
    ''' so callers must pass the scenario GUID first.
    ''' </summary>
    Public Sub New(ByVal pGUID As String, ByVal pGUID2 As String, ByVal foldertemp As String)
        pGUID_CERTIFICAZIONE = pGUID2
        pGUIDscenari = pGUID
        pFoldertemp = foldertemp
        pProgettoCorrente = ClGlobal.prog
        ' The database name comes from the temp folder, so each folder gives its own report
        ' database.
        pNomeDB = Programma.Nome_dbRelazioneCorrente(foldertemp)
        If Programma.isLogical Then
            inizializzaLogStampa()

        End If
    End Sub

End Class
