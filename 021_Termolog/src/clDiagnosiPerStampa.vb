' Gathers the data a diagnosis report print needs. The constructor stores the GUIDs, temp folder
' and caller kind, takes the current project from ClGlobal and resolves the report database name.
' It then loads the diagnosis and its outputs, and starts a print log only in one program mode.
' caricaDatiDiagnosi picks between two loading paths depending on whether a diagnosis XML exists
' in the temp folder, and loads the scenarios in both.
Imports System.Globalization.CultureInfo
Imports System.IO
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Evidenzia
Imports TERMOLOG.Archivi.Certificazione.Details
Imports TERMOLOG.Solare_Termico_centralizzato
Imports TERMOLOG.Archivi
Imports TERMOLOG.ergoLog

Partial Public Class clDiagnosiPerStampa

    ''' <summary>
    ''' One public string per energy carrier, each starting empty.
    ''' </summary>
    Public pUM_Biomassa_solida As String = "", pUM_EnergiaElettrica As String = "", pUM_Gas As String = "", pUM_Gasolio As String = "", pUM_GPL As String = "", pUM_OlioComb As String = "", pUM_Teleriscaldamento As String = "", pUM_Carbone As String = "", pUM_Biomassa_liquida_o_gassosa As String = "", pUM_Rifiuti_solidi_urbani As String = "", pUM_Teleraffrescamento As String = ""

    Private pFoldertemp As String

    Private calcoloOrario As Boolean
    Private pProgettoCorrente As TERMOLOG.Archivi.clProgetto
    Private pNomeDB As String
    Public listaAllegatiAgg As New List(Of String)
    Public listaAllegati As New List(Of String)

    Public dictLocalizzazione As Dictionary(Of String, String)
    Public dictRilievoFotoInv As Dictionary(Of String, String)
    Public dictRilievoFotoImp As Dictionary(Of String, String)
    Public dictDatiForm As Dictionary(Of String, String)

    Public listaGUIDScenariSelezionati As List(Of String)
    Public GUIDScenarioDaRealizzare As String
    Public Property istanzaINVOLUCRO_SDF_TAILORED As clInvolucro

    Private pDiagnosi As Archivi.DIAGNOSI.clDiagnosi
    Private outCertificazione As clCertificazione_OUTPUT 'uno solo a stato di fatto
    ''' <summary>
    ''' Stays Nothing when no diagnosis file is found, because only the diagnosis branch builds it.
    ''' </summary>
    Private outTAILORED As clCertificazione_OUTPUT

    Private pScenari As Scenari
    Public pGUID_CERTIFICAZIONE As String = ""
    Private pGUIDscenari As String

    Private ZoneRiscaldate_INV As Edificio.clCollezione_ZoneRiscaldate = Nothing

    Private pChiamatoDa As E_TIPO_STAMPA

    Public MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
    Private DettagliImpianto As clSalvataggio_DettagliImpianto_2013
    Private normalizza As Boolean


    Private nomefileLog As String
    Private listaIDOpacheMigliorate As List(Of Integer)
    Private listaIDPrecalcolateMigliorate As List(Of Integer)
    Private listaIDSerramentiMigliorate As List(Of Integer)

    ''' <summary>
    ''' pGUID keys the scenarios and pGUID2 keys the diagnosis. The normalizza argument is replaced
    ''' by the diagnosis setting whenever a diagnosis file loads.
    ''' </summary>
    Sub New(pGUID As String, pGUID2 As String, foldertemp As String, chiamatoDa As E_TIPO_STAMPA, Optional normalizza As Boolean = False)
        pGUID_CERTIFICAZIONE = pGUID2
        pGUIDscenari = pGUID
        pFoldertemp = foldertemp
        pChiamatoDa = chiamatoDa
        Me.normalizza = normalizza

        pProgettoCorrente = ClGlobal.prog
        pNomeDB = Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp)

        ' Must run after the fields above are set, since loading reads the temp folder and both
        ' GUIDs.
        caricaDatiDiagnosi()

        If Strumenti.Programma.isLogical Then
            inizializzaLogStampa()
        End If

    End Sub

    Private Sub caricaDatiDiagnosi()
        ' With GUID "abc" this looks for diagnosi.abc.xml inside the temp folder.
        Dim pathFileCertificazione As String = IO.Path.Combine(pFoldertemp, "diagnosi." & pGUID_CERTIFICAZIONE & ".xml")
        If File.Exists(pathFileCertificazione) Then
            pDiagnosi = New TERMOLOG.Archivi.DIAGNOSI.clDiagnosi
            pDiagnosi.Carica(pathFileCertificazione)
        End If

        ' pDiagnosi is assigned only above, so this branch runs exactly when that file existed.
        If pDiagnosi IsNot Nothing Then
            pathFileCertificazione = ctrDiagnosi.NomeXML_Diagnosi(pFoldertemp, frmDiagnosi.E_FASE.STATO_DI_FATTO, pGUID_CERTIFICAZIONE)
            outCertificazione = New clCertificazione_OUTPUT("", pFoldertemp, pGUID_CERTIFICAZIONE, False, False, False, False, "", Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            ' If the file is absent the output object still exists, just without loaded data.
            If File.Exists(pathFileCertificazione) Then outCertificazione.CaricaDaXML(pathFileCertificazione)
            pathFileCertificazione = ctrDiagnosi.NomeXML_Diagnosi(pFoldertemp, frmDiagnosi.E_FASE.STATO_DI_FATTO_TAILORED, pGUID_CERTIFICAZIONE)
            ' Built with the same arguments as the as-is output except the seventh, which is True
            ' here.
            outTAILORED = New clCertificazione_OUTPUT("", pFoldertemp, pGUID_CERTIFICAZIONE, False, False, False, True, "", Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            If File.Exists(pathFileCertificazione) Then outTAILORED.CaricaDaXML(pathFileCertificazione)

            Me.normalizza = pDiagnosi.NormalizzaTemperature
        Else
            ' With no diagnosis, the output is keyed by the building GUID rather than the
            ' certification GUID, and loads without an explicit path.
            outCertificazione = New clCertificazione_OUTPUT("", pFoldertemp, ClGlobal.edificio.GUID, False, False, False, False, "", Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            outCertificazione.CaricaDaXML()
        End If

        ' Scenarios load on both paths, keyed by the scenario GUID.
        pScenari = New Scenari(pGUIDscenari, pFoldertemp)
        pScenari.Carica(True, "")

    End Sub

End Class
