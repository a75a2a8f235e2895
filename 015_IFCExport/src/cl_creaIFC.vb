' Holds an IFC model built with the GeometryGym library and writes it to a file. The constructor
' first stores the project, building, temp folder, certification GUID and two numeric inputs, then
' calls CreateandInitModel and CreateBuilding in that order; Save passes the model to
' DatabaseIfc.WriteFile. Both show any error in a message box and rethrow it.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports GeometryGym
Imports GeometryGym.Ifc
Imports IFC_Export.cl_creaIFC.spaziHVAC
Imports TERMOLOG.Archivi.Edificio
Partial Public Class cl_creaIFC
    Public project As IfcProject
    Public model As DatabaseIfc
    Public site As IfcSite
    Public building As GeometryGym.Ifc.IfcBuilding
    Public materiali As New Dictionary(Of String, IfcMaterial)
    Public stratigrafia As New Dictionary(Of String, IfcMaterialLayerSet)
    ''' <summary>
    ''' Copied from the constructor arguments of the same names.
    ''' </summary>
    Public HprimoT_CER_RIF, indPrestazione As Double

    Private Property NuovoIFC As Boolean
    Public Property FileName As String
    Public Property NomeDBRelazione As String
    Public Property ProgettoCorrente As TERMOLOG.Archivi.clProgetto
    Public Property pEdificio As TERMOLOG.Archivi.Edificio.Edificio

    Public Event StepEsportazione As StepEsportazioneEventHandler
    Public Event MaxEsportazione As MaxEsportazioneEventHandler

    Private pDiagnosi As clDiagnosi
    Private outTAILORED As clCertificazione_OUTPUT
    Public folderTemp, GUID_CERTIFICAZIONE As String
    Private normalizza As Boolean
    Private consumiComb As clConsumiCostiComb

    Public Sub Save(nomefile As String)
        Try
            Me.model.WriteFile(nomefile)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' The bare Throw rethrows the same exception with its stack trace, so the caller still
            ' sees the failure after the message box.
            Throw
        End Try
    End Sub


    Sub New(ByVal nomeProgetto As String, ByVal nomeEdificio As String, ByVal prog As TERMOLOG.Archivi.clProgetto, ledi As TERMOLOG.Archivi.Edificio.Edificio, pFolderTemp As String, pGUID_CERTIFICAZIONE As String, ByVal HprimoT_CER_RIF As Double, ByVal indPrestazione As Double)

        Try

            Me.ProgettoCorrente = prog
            Me.pEdificio = ledi
            Me.folderTemp = pFolderTemp
            Me.GUID_CERTIFICAZIONE = pGUID_CERTIFICAZIONE
            Me.HprimoT_CER_RIF = HprimoT_CER_RIF
            Me.indPrestazione = indPrestazione

            ' The fields are assigned above before these calls, so both methods can already read
            ' them.
            Me.CreateandInitModel(nomeProgetto)
            Me.CreateBuilding(nomeEdificio)

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Sub

End Class
