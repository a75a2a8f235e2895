' Saves and loads the calculation details of a building's plant systems as an XML file in a
' temporary folder. The constructor stores the calculation context: the calculation mode, the
' scenario and diagnosis flags, the scenario GUID, the building, the project and the folder.
' SalvaXML and CaricaDaXML both derive the file path from these fields through RecuperaNomeXML.
' The public Torino/Trento flags and every other flag must therefore hold the same values at save
' time and at load time, or the load looks for a different file. The actual element content is
' written by WriteXml and read back by ReadXml.
Partial Public Class clSalvataggio_DettagliImpianto_2013

    Protected p_nomeFileXML As String = ""
    Protected Edificio As Archivi.Edificio.Edificio
    Protected progettoCorrente As Archivi.clProgetto

    Protected FolderTemp As String = ""
    Protected CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO
    Protected GUID_SCENARIO As String = ""

    Protected StoCalcolandoScenarioMigliorato As Boolean = False
    Protected StoCalcolandoDiagnosi As Boolean = False

    ''' <summary>
    ''' These flags are not set by the constructor, yet they change the file name prefix, so assign
    ''' them before calling SalvaXML or CaricaDaXML.
    ''' </summary>
    Public StoCalcolandoConComuneTORINO_Legge192 As Boolean = False
    Public StoCalcolandoConComuneTRENTO_Legge192 As Boolean = False

    Private StatoIMPIANTO_H As String = "STATODIFATTO"
    Private StatoIMPIANTO_W As String = "STATODIFATTO"
    Private StatoIMPIANTO_C As String = "STATODIFATTO"

    Public ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate

    Public SistemiImpiantistici_H As Archivi.cl_Collezione_SistemaImpiantistico_H
    Public SistemiImpiantistici_W As Archivi.cl_Collezione_SistemaImpiantistico_W
    Public SistemiImpiantistici_C As Archivi.cl_Collezione_SistemaImpiantistico_C

    Public Accumuli As Archivi.cl_CollezioneAccumulo
    Public CentraliTermiche As Archivi.cl_CollezioneCentraleTermica
    Public SolariTermici As Archivi.cl_CollezioneSolareTermico
    Public SolariFotovoltaici As Archivi.cl_CollezioneSolareFotovoltaico

    Public UTA As Archivi.cl_CollezioneUTA

    Public Tubazioni_ACQUA_Terziario_H As Archivi.clCollezioneTubazioni
    Public Tubazioni_ACQUA_Terziario_C As Archivi.clCollezioneTubazioni

    Public Tubazioni_ACQUA_Utenza_Secondario_H As Archivi.clCollezioneTubazioni
    Public Tubazioni_ACQUA_Utenza_Secondario_W As Archivi.clCollezioneTubazioni
    Public Tubazioni_ACQUA_Utenza_Secondario_C As Archivi.clCollezioneTubazioni

    Public Tubazioni_ARIA_Utenza_Secondario_H As Archivi.clCollezioneTubazioni_Aria
    Public Tubazioni_ARIA_Utenza_Secondario_C As Archivi.clCollezioneTubazioni_Aria

    Public UnitàImmobiliari As Archivi.Edificio.clCollezioneUnitàImmobiliari

    Public UnitaCalcoloH_CENTRALIZZATA As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Public UnitaCalcoloW_CENTRALIZZATA As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Public UnitaCalcoloC_CENTRALIZZATA As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Public UnitaCalcoloL_CENTRALIZZATA As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Public UnitaCalcoloV_CENTRALIZZATA As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Public UnitaCalcoloT_CENTRALIZZATA As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio

    Protected Tailored2 As Boolean

    Public Sub New(ByVal _CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO,
                   ByVal _StoCalcolandoScenarioMigliorato As Boolean,
                   ByVal _StoCalcolandoDiagnosi As Boolean,
                   ByVal _GUID_SCENARIO_ As String,
                   ByVal _Edificio As Archivi.Edificio.Edificio,
                   ByVal _progettoCorrente As Archivi.clProgetto,
                   ByVal _FolderTemp As String,
                   Optional _tailored2 As Boolean = False)

        ' Any failing assignment is skipped silently, leaving that field at its default.
        On Error Resume Next

        CosaCalcolo = _CosaCalcolo
        Tailored2 = _tailored2

        StoCalcolandoScenarioMigliorato = _StoCalcolandoScenarioMigliorato
        StoCalcolandoDiagnosi = _StoCalcolandoDiagnosi
        GUID_SCENARIO = _GUID_SCENARIO_
        Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        FolderTemp = _FolderTemp

    End Sub
    Public Shared Function RecuperaNomeXML(
                       ByVal CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO, 'decido cosa calcolare
                       ByVal FolderTemp As String,
                       ByVal StoCalcolandoConComuneTORINO As Boolean,
                       ByVal StoCalcolandoConComuneTRENTO As Boolean,
                       ByVal StoCalcolandoScenarioMigliorato As Boolean,
                       ByVal StoCalcolandoDiagnosi As Boolean,
                       ByVal GUID_SCENARIO As String,
                       Optional ByVal tailored2 As Boolean = False) As String
        On Error Resume Next

        ' Segments are appended in a fixed order. For example, Torino with diagnosis, an improved
        ' scenario with GUID "abc" and a mode whose value is 2 gives
        ' "DettagliCalcolo_Torino_DIAGNOSI_MIGLIORATO_abc_2_.xml".
        Dim COnt1 As String = ""
        ' Torino takes precedence: when both city flags are set, "Trento_" is never added.
        If StoCalcolandoConComuneTORINO Then
            COnt1 = "Torino_"
        Else
            If StoCalcolandoConComuneTRENTO Then
                COnt1 = "Trento_"
            End If
        End If

        If StoCalcolandoDiagnosi Then
            COnt1 &= "DIAGNOSI_"
        End If


        If tailored2 Then
            COnt1 &= "TAILORED2_"
        End If

        If StoCalcolandoScenarioMigliorato Then
            COnt1 &= "MIGLIORATO_"
            ' With an empty GUID the segment is omitted, so every improved scenario without a GUID
            ' shares one file.
            If GUID_SCENARIO <> "" Then
                COnt1 &= GUID_SCENARIO & "_"
            End If
        End If

        ' The numeric value of the mode is used, not its name, and a trailing underscore stays
        ' before the extension.
        COnt1 &= CInt(CosaCalcolo).ToString & "_"

        Return IO.Path.Combine(FolderTemp, "DettagliCalcolo_" & COnt1 & ".xml")


    End Function
    Public Sub SalvaXML()
        On Error Resume Next

        p_nomeFileXML = RecuperaNomeXML(CosaCalcolo, FolderTemp, StoCalcolandoConComuneTORINO_Legge192, StoCalcolandoConComuneTRENTO_Legge192, StoCalcolandoScenarioMigliorato, StoCalcolandoDiagnosi, GUID_SCENARIO, Tailored2)

        Dim objStreamWriter As New IO.StreamWriter(p_nomeFileXML)
        ' The error is captured right after opening the file. If opening failed, execution still
        ' resumes through the writing and closing steps, and the captured exception is rethrown at
        ' the end.
        Dim errore As Exception = If(Err.Number <> 0, Err.GetException(), Nothing)
        Dim x As New Xml.XmlTextWriter(objStreamWriter)
        WriteXml(x)
        x.Close()
        objStreamWriter.Close()
        If errore IsNot Nothing Then
            ' Error handling must be reset before the throw, or Resume Next would swallow the
            ' rethrown exception.
            On Error GoTo 0
            Throw errore
        End If

    End Sub
    Public Sub SalvaXML_Cened()
        On Error Resume Next
        ' Loads from CSV first, then from the XML file, then saves. Errors in either load are
        ' ignored, so the save writes whatever state was reached.
        CaricaDaCSV_Cened()
        CaricaDaXML_Cened()

        SalvaXML()
    End Sub
    Public Function CaricaDaXML() As Boolean
        On Error Resume Next
        ' The result stays False when the file does not exist.
        CaricaDaXML = False

        p_nomeFileXML = RecuperaNomeXML(CosaCalcolo, FolderTemp, StoCalcolandoConComuneTORINO_Legge192, StoCalcolandoConComuneTRENTO_Legge192, StoCalcolandoScenarioMigliorato, StoCalcolandoDiagnosi, GUID_SCENARIO, Tailored2)

        Dim f As New IO.FileInfo(p_nomeFileXML)

        If Not f.Exists Then
            Exit Function
        End If


        Dim objStreamReader As New IO.StreamReader(p_nomeFileXML)
        Dim x As New Xml.XmlTextReader(objStreamReader)
        ' With no resolver, external entities and DTD references in the file are not fetched.
        x.XmlResolver = Nothing
        ReadXml(x)
        x.Close()
        objStreamReader.Close()
        ' The result is True only if no step since the start of the function raised an error,
        ' including the reads done by ReadXml.
        CaricaDaXML = (Err.Number = 0)

    End Function
    ''' <summary>
    ''' Works like CaricaDaXML but reads an explicitly given path instead of deriving the name from
    ''' the flags.
    ''' </summary>
    Public Function CaricaDaXMLDiagnosi(ByVal nome As String) As Boolean
        On Error Resume Next
        CaricaDaXMLDiagnosi = False

        Dim f As New IO.FileInfo(nome)

        If Not f.Exists Then
            Exit Function
        End If


        Dim objStreamReader As New IO.StreamReader(nome)
        Dim x As New Xml.XmlTextReader(objStreamReader)
        x.XmlResolver = Nothing
        ReadXml(x)
        x.Close()
        objStreamReader.Close()
        CaricaDaXMLDiagnosi = (Err.Number = 0)

    End Function

End Class
