' Saves the certification results to an XML file in a temp folder, loads them back, resets the
' computed totals, and makes deep copies through a binary serialization round trip. CancellaXML,
' SalvaXML and CaricaDaXML all build the file path with RecuperaNomeXML from the same fields: temp
' folder, certification GUID, the Torino, Trento, improved and tailored scenario flags, scenario
' GUID, calculation kind and tailored2. Those fields must therefore be set, normally by the full
' constructor, before any of the three runs. Writing goes through WriteXml and reading through
' ReadXml. A shared helper swaps the entries of a generator collection for concrete generator
' objects, picked by category and filled from their own XML files.
Imports TERMOLOG.ClGlobal

Partial Public Class clCertificazione_OUTPUT
    Implements ICloneable, System.Xml.Serialization.IXmlSerializable

#Region "xml"

    ''' <summary>
    ''' Removes the file that SalvaXML writes and CaricaDaXML reads for the current state. Any
    ''' failure, such as a missing folder or a locked file, is silently swallowed by Resume Next.
    ''' </summary>
    Public Sub CancellaXML()
        On Error Resume Next

        ' This argument list must stay identical to the ones in SalvaXML and CaricaDaXML, or this
        ' method deletes a different file from the one the others write and read.
        Dim nomeFileXML As String = RecuperaNomeXML(_FolderTemp, GUID_Certificazione, _StoCalcolandoConComuneTORINO_Legge_192, _StoCalcolandoConComuneTRENTO_Legge_192,
                                                    _StoCalcolando_SCENARIO_MIGLIORATO, _StoCalcolando_SCENARIO_TAILORED, _GUID_SCENARIO, _CosaCalcolo, tailored2)
        If (System.IO.File.Exists(nomeFileXML)) Then System.IO.File.Delete(nomeFileXML)
    End Sub

    ''' <summary>
    ''' CalcolaDatiSICEE runs while Resume Next is still active, so an error inside it does not stop
    ''' the file from being written.
    ''' </summary>
    Public Sub SalvaXML()
        On Error Resume Next

        CalcolaDatiSICEE()

        Dim nomeFileXML As String = RecuperaNomeXML(_FolderTemp, GUID_Certificazione, _StoCalcolandoConComuneTORINO_Legge_192, _StoCalcolandoConComuneTRENTO_Legge_192, _StoCalcolando_SCENARIO_MIGLIORATO, _StoCalcolando_SCENARIO_TAILORED, _GUID_SCENARIO, _CosaCalcolo, tailored2)

        ' From this point errors are no longer swallowed. A failure while opening, writing or
        ' closing jumps to ErroreScrittura.
        On Error GoTo ErroreScrittura
        ' StreamWriter creates the file, or overwrites it if it already exists.
        Dim myWriter As New System.IO.StreamWriter(nomeFileXML)
        Dim myXML_Writer As New System.Xml.XmlTextWriter(myWriter)

        WriteXml(myXML_Writer)

        ' The XML writer is closed first so that its buffered output is flushed into the stream
        ' before the stream itself is closed.
        myXML_Writer.Close()
        myWriter.Close()
        Exit Sub

' The exception is captured before Dispose, so the error rethrown to the caller is the original
' write failure.
ErroreScrittura:
        Dim errore As Exception = Err.GetException()
        ' myWriter is Nothing when the StreamWriter constructor itself failed, which is why the
        ' check is needed. Otherwise Dispose releases the file handle so the partly written file
        ' is not left open.
        If myWriter IsNot Nothing Then myWriter.Dispose()
        Throw errore

    End Sub

    ''' <summary>
    ''' Builds the path from the same state fields as SalvaXML and delegates to the overload.
    ''' Returns False when the file is missing or reading fails.
    ''' </summary>
    Public Function CaricaDaXML() As Boolean
        On Error Resume Next
        Dim nomeFileXML As String
        nomeFileXML = RecuperaNomeXML(_FolderTemp, GUID_Certificazione, _StoCalcolandoConComuneTORINO_Legge_192, _StoCalcolandoConComuneTRENTO_Legge_192,
                            _StoCalcolando_SCENARIO_MIGLIORATO, _StoCalcolando_SCENARIO_TAILORED, _GUID_SCENARIO, _CosaCalcolo, tailored2)
        Return CaricaDaXML(nomeFileXML)
    End Function

    ''' <summary>
    ''' Returns True only when the file exists and no error was raised while opening it or inside
    ''' ReadXml. Every other error is swallowed, so a partial read can leave the object half loaded
    ''' while the result is False.
    ''' </summary>
    Public Function CaricaDaXML(ByVal nomeFileXML As String) As Boolean
        On Error Resume Next
        CaricaDaXML = False

        Dim the_file As New System.IO.FileInfo(nomeFileXML)
        ' A missing file returns False without touching any field of the object.
        If (Not the_file.Exists()) Then
            Exit Function
        End If

        Dim myReader As New System.IO.StreamReader(nomeFileXML)
        Dim myXML_reader As New System.Xml.XmlTextReader(myReader)

        ReadXml(myXML_reader)
        ' The code ran under Resume Next since the function began, so Err.Number is nonzero if any
        ' step failed, from building the FileInfo through ReadXml. This value is captured before
        ' the Close calls so that errors while closing do not change the result.
        Dim letturaRiuscita As Boolean = (Err.Number = 0)

        myXML_reader.Close()
        myReader.Close()
        ' CaricaDaXML was set to False at the start, so an early exit leaves the result False.
        CaricaDaXML = letturaRiuscita
    End Function


    ''' <summary>
    ''' For each entry, the helper sets the global temp folder, fills in the category from the
    ''' database collection when GUID_XML is present, and replaces the entry with a new object of
    ''' the matching concrete generator class. That object is loaded from XML using the entry's
    ''' GUID_XML and GUID_appartenenza. The collection is modified in place. An entry whose category
    ''' matches no Case keeps its original object, with only folderTemp updated.
    ''' </summary>
    Public Shared Sub Carica_GeneratoriXML_DaFilesXML(GUID_CT As String, ByRef generatori_XML As clCollezioneGeneratoreBase_XML, ByRef generatori_DB As clCollezioneGeneratore_DB)
        On Error Resume Next

        For i As Integer = 0 To generatori_XML.Count - 1
            generatori_XML.Item(i).folderTemp = ClGlobal.folderTemp


            ' If FindByGUID_XML finds no match, the resulting error is swallowed and categoria
            ' keeps the value it already had. That value then decides which generator class is
            ' built.
            If (Not String.IsNullOrEmpty(generatori_XML.Item(i).GUID_XML)) Then
                'DATI GENERATORI
                generatori_XML.Item(i).categoria = generatori_DB.FindByGUID_XML(generatori_XML.Item(i).GUID_XML).Categoria
            End If

            Select Case generatori_XML.Item(i).categoria

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    ' The gas or fossil-fuel generator is the only class here built with an extra
                    ' fixed argument, 2000. The other constructors take only the folder, the owner
                    ' GUID and the service.
                    Dim rad As New clGeneratore_Gas_CombustibileFossile(ClGlobal.folderTemp, generatori_XML.Item(i).GUID_appartenenza, generatori_XML.Item(i).Servizio, 2000)
                    rad.CaricaDaXML(generatori_XML.Item(i).GUID_XML, generatori_XML.Item(i).GUID_appartenenza)

                    ' Only for gas generators serving hot water (W): when the thermal plant
                    ' GUID_CT exists, serves hot water only, and the building's hot water is not
                    ' centralised, the plant's bool31 flag is copied to the generator. Generators
                    ' of other categories never receive this flag.
                    If generatori_XML.Item(i).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                        If Not ClGlobal.edificio.CentraliTermiche.Find(GUID_CT) Is Nothing Then
                            If ClGlobal.edificio.CentraliTermiche.Find(GUID_CT).Serve_SoloW = True And Not ClGlobal.edificio.CENTRALIZZATO_ACS Then
                                rad.prospetto31_GeneratoreDiRelazione = ClGlobal.edificio.CentraliTermiche.Find(GUID_CT).bool31
                            End If
                        End If
                    End If


                    ' Setting rad to Nothing clears only the local variable. The collection still
                    ' holds the object just stored in it.
                    generatori_XML.Item(i) = rad : rad = Nothing

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                    Dim coge As New clCogeneratori(ClGlobal.folderTemp, generatori_XML.Item(i).GUID_appartenenza, generatori_XML.Item(i).Servizio)
                    coge.CaricaDaXML(generatori_XML.Item(i).GUID_XML, generatori_XML.Item(i).GUID_appartenenza)
                    generatori_XML.Item(i) = coge

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    Dim biom As New clGeneratore_Biomassa(ClGlobal.folderTemp, generatori_XML.Item(i).GUID_appartenenza, generatori_XML.Item(i).Servizio)
                    biom.CaricaDaXML(generatori_XML.Item(i).GUID_XML, generatori_XML.Item(i).GUID_appartenenza)
                    generatori_XML.Item(i) = biom

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                    Dim JOULE As New clGeneratore_EnergiaElettrica(ClGlobal.folderTemp, generatori_XML.Item(i).GUID_appartenenza, generatori_XML.Item(i).Servizio)
                    JOULE.CaricaDaXML(generatori_XML.Item(i).GUID_XML, generatori_XML.Item(i).GUID_appartenenza)
                    generatori_XML.Item(i) = JOULE

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_LEGGE90_SENZAIMPIANTO
                    Dim generic As New clGeneratore_Legge90_SenzaImpianto(ClGlobal.folderTemp, generatori_XML.Item(i).GUID_appartenenza, generatori_XML.Item(i).Servizio)
                    generic.CaricaDaXML(generatori_XML.Item(i).GUID_XML, generatori_XML.Item(i).GUID_appartenenza)
                    generatori_XML.Item(i) = generic

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    ' Both heat pump categories use clPompaDiCalore. The category passed to the
                    ' constructor is what tells the vapour-compression pump apart from the
                    ' direct-fired absorption pump in the next Case.
                    Dim PDC_Vapore As New clPompaDiCalore(ClGlobal.folderTemp, generatori_XML.Item(i).GUID_appartenenza, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, generatori_XML.Item(i).Servizio)
                    PDC_Vapore.CaricaDaXML(generatori_XML.Item(i).GUID_XML, generatori_XML.Item(i).GUID_appartenenza)
                    generatori_XML.Item(i) = PDC_Vapore

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                    Dim PDC_Assorbimento As New clPompaDiCalore(ClGlobal.folderTemp, generatori_XML.Item(i).GUID_appartenenza, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, generatori_XML.Item(i).Servizio)
                    PDC_Assorbimento.CaricaDaXML(generatori_XML.Item(i).GUID_XML, generatori_XML.Item(i).GUID_appartenenza)
                    generatori_XML.Item(i) = PDC_Assorbimento

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                    Dim tlr As New clTeleriscaldamento(ClGlobal.folderTemp, generatori_XML.Item(i).GUID_appartenenza, generatori_XML.Item(i).Servizio)
                    tlr.CaricaDaXML(generatori_XML.Item(i).GUID_XML, generatori_XML.Item(i).GUID_appartenenza)
                    generatori_XML.Item(i) = tlr

            End Select
        Next
    End Sub

#End Region 'xml

    ''' <summary>
    ''' This constructor leaves every field at its default. Deserialize falls back to it when a copy
    ''' fails, so an object built this way has no path data for RecuperaNomeXML.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Stores the identifying fields that RecuperaNomeXML needs to build the file path, then
    ''' creates empty thermal plant collections for heating (H), hot water (W) and cooling (C).
    ''' tailored2 is optional and defaults to False.
    ''' </summary>
    Public Sub New(ByVal _Nome_Certificazione_ As String, ByVal _FolderTemp_ As String, ByVal _GUID_Certificazione_ As String,
                   ByVal _StoCalcolandoConComuneTORINO_Legge_192_ As Boolean, ByVal _StoCalcolandoConComuneTRENTO_Legge_192_ As Boolean,
                   ByVal _StoCalcolando_SCENARIO_MIGLIORATO_ As Boolean, ByVal _StoCalcolando_SCENARIO_TAILORED_ As Boolean,
                   ByVal _GUID_SCENARIO_ As String, ByVal _CosaCalcolo_ As ClGlobal.E_COSA_CALCOLO, Optional ByVal _tailored2 As Boolean = False)
        On Error Resume Next
        Nome_Certificazione = _Nome_Certificazione_
        _FolderTemp = _FolderTemp_
        GUID_Certificazione = _GUID_Certificazione_
        tailored2 = _tailored2
        _StoCalcolandoConComuneTORINO_Legge_192 = _StoCalcolandoConComuneTORINO_Legge_192_
        _StoCalcolandoConComuneTRENTO_Legge_192 = _StoCalcolandoConComuneTRENTO_Legge_192_
        _StoCalcolando_SCENARIO_MIGLIORATO = _StoCalcolando_SCENARIO_MIGLIORATO_
        _StoCalcolando_SCENARIO_TAILORED = _StoCalcolando_SCENARIO_TAILORED_
        _GUID_SCENARIO = _GUID_SCENARIO_
        _CosaCalcolo = _CosaCalcolo_
        CentraliTermiche_H = New cl_CollezioneCentraleTermica()
        CentraliTermiche_W = New cl_CollezioneCentraleTermica()
        CentraliTermiche_C = New cl_CollezioneCentraleTermica()
    End Sub

    ''' <summary>
    ''' Resets the computed results so that a new calculation starts from clean totals. Identifying
    ''' fields, scenario flags and the thermal plant collections are left unchanged.
    ''' </summary>
    Public Sub Azzero()
        On Error Resume Next
        Ep_invol_H = 0
        Ep_invol_H_PRO_EFF = 0
        Ep_invol_H_limite_CER = 0
        Ep_invol_H_limite_PRO = 0
        Ep_invol_W = 0
        Ep_invol_W_limite_PRO = 0
        Ep_invol_C = 0
        Ep_invol_C_PRO_EFF = 0
        Ep_invol_C_PerClassificazione = 0
        Ep_invol_C_limite_CER = 0
        Ep_invol_C_limite_PRO = 0
        Ep_invol_C_limite_PRO_SoloRaff = 0
        Ep_invol_V = 0
        Ep_invol_L = 0
        Ep_invol_T = 0
        HprimoT_PRO = 0
        HprimoT_limite_PRO = 0
        Yie = 0
        AreaYie = 0
        ' Unlike the numeric totals, this flag is reset to True rather than to zero or False.
        boolYie_TutteNORD = True
        AreaTelaio = 0
        AreaVetro = 0
        AreaOmbreggiatura = 0
        ASolEst_ASupUtile = 0
        ASolEst_ASupUtile_limite_PRO = 0
        DeltaChiusure = 0
        Q_sol_ph = 0
        Q_sol_th = 0
        Q_sol_eo = 0
        PotIll = 0
        PotVent = 0
        Qp_H_nren = 0
        Qp_H_ren = 0
        Qp_H_ren_ComuneC2 = 0
        Qp_W_nren = 0
        Qp_W_ren = 0
        Qp_W_ren_ComuneC2 = 0
        Qp_C_nren = 0
        Qp_C_ren = 0
        Qp_L_nren = 0
        Qp_L_ren = 0
        Qp_T_nren = 0
        Qp_T_ren = 0
        Qp_V_nren = 0
        Qp_V_ren = 0
        Qp_H_nren_TRENTO = 0
        Qp_W_nren_TRENTO = 0
        Qp_V_nren_TRENTO = 0
        SLordaDisperdente = 0
        SNetta_H = 0
        SNetta_C = 0
        VLordo_H = 0
        VLordo_C = 0
        VNetto = 0
        sommaAreaDisperdente_perCM = 0
        CM_kJ = 0
        Qhnd = 0
        Qcnd = 0
        QcndZoneRaf = 0
        Qhw = 0
        Qvnd = 0
        Qlnd = 0
        Qtnd = 0
        Qhnd_PRO_RIF = 0
        Qcnd_PRO_RIF = 0
        Qh_tr = 0
        Qh_tr_Serramenti = 0
        Qh_tr_Opache = 0
        Qh_ve = 0
        Qsol_i_H = 0
        Qsol_e_H = 0
        Qi_H = 0
        Qc_tr = 0
        Qc_ve = 0
        Qsol_i_C = 0
        Qsol_e_C = 0
        Qi_C = 0
        Ep_H_nren = 0
        Ep_H_ren = 0
        Ep_H_Limite_nren_CER = 0
        Ep_H_Limite_nren_PRO = 0
        Ep_H_Limite_ren_PRO = 0
        Ep_W_nren = 0
        Ep_W_ren = 0
        Ep_W_Limite_nren_CER = 0
        Ep_W_Limite_nren_PRO = 0
        Ep_W_Limite_ren_PRO = 0
        Ep_C_nren = 0
        Ep_C_ren = 0
        Ep_C_Limite_nren_CER = 0
        Ep_C_Limite_nren_PRO = 0
        Ep_C_Limite_ren_PRO = 0
        Ep_L_nren = 0
        Ep_L_ren = 0
        Ep_L_Limite_nren_CER = 0
        Ep_L_Limite_nren_PRO = 0
        Ep_L_Limite_ren_PRO = 0
        Ep_T_nren = 0
        Ep_T_ren = 0
        Ep_T_limite_nren_CER = 0
        Ep_T_Limite_nren_PRO = 0
        Ep_T_Limite_ren_PRO = 0
        Ep_V_nren = 0
        Ep_V_ren = 0
        Ep_V_Limite_nren_CER = 0
        Ep_V_Limite_nren_PRO = 0
        Ep_V_Limite_ren_PRO = 0
        Eta_g_H_tot = 0
        Eta_g_H_nren = 0
        Eta_g_H_ren = 0
        Eta_g_H_limite_nren_CER = 0
        Eta_g_H_limite_nren_PRO = 0
        Eta_g_W_tot = 0
        Eta_g_W_nren = 0
        Eta_g_W_ren = 0
        Eta_g_W_limite_nren_CER = 0
        Eta_g_W_limite_nren_PRO = 0
        Eta_g_HW_nren_Legge192 = 0
        Eta_g_HW_ren_Legge192 = 0
        Eta_g_C_tot = 0
        Eta_g_C_nren = 0
        Eta_g_C_ren = 0
        Eta_g_C_Limite_nren_CER = 0
        Eta_g_C_Limite_nren_PRO = 0
        Eta_g_V_tot = 0
        Eta_g_L_tot = 0
        Eta_g_T_tot = 0
        CO2_Generatori_H_2014 = 0
        CO2_Generatori_W_2014 = 0
        CO2_Generatori_C_2014 = 0
        CO2_EnergiaElettrica_H_2014 = 0
        CO2_EnergiaElettrica_W_2014 = 0
        CO2_EnergiaElettrica_C_2014 = 0
        CO2_EnergiaElettrica_L_2014 = 0
        CO2_EnergiaElettrica_V_2014 = 0
        CO2_EnergiaElettrica_T_2014 = 0
        CO2_H = 0
        CO2_W = 0
        CO2_C = 0
        CO2_L = 0
        CO2_V = 0
        CO2_T = 0
        ' fattoreC, fattoreH and fattoreW are reset to 1 rather than 0, unlike the surrounding
        ' values.
        fattoreC = 1
        fattoreH = 1
        fattoreW = 1
        EttariBosco = 0
        ggTotaliRiscaldamento = 0
        ggTotaliRaffrescamento = 0
        Eta_tot_e = 0
        Eta_tot_rg = 0
        Eta_g_d_H = 0
        Eta_g_s_H = 0
        Eta_g_gn_H = 0
        Eta_g_d_W = 0
        Eta_g_s_W = 0
        Eta_g_gn_W = 0
        energiaElettricaProdotta_H = 0
        energiaElettricaProdotta_W = 0
        energiaTermicaProdotta_H = 0
        energiaTermicaProdotta_W = 0
        Qhw_Solare = 0
        Qaux_H = 0
        Qaux_W = 0
        FabbElettRete_H = 0
        FabbElettRete_W = 0
        Percentuale_SolareTermico_H = 0
        Percentuale_SolareTermico_W = 0
        Qp_i_nren_GAS_NATURALE_H = 0
        Qp_i_ren_GAS_NATURALE_H = 0
        Qp_i_nren_GASOLIO_H = 0
        Qp_i_ren_GASOLIO_H = 0
        Qp_i_nren_GPL_H = 0
        Qp_i_ren_GPL_H = 0
        Qp_i_nren_OLIO_COMBUSTIBILE_H = 0
        Qp_i_ren_OLIO_COMBUSTIBILE_H = 0
        Qp_i_nren_BIOMASSA_SOLIDA_H = 0
        Qp_i_ren_BIOMASSA_SOLIDA_H = 0
        Qp_i_nren_TELERISCALDAMENTO_H = 0
        Qp_i_ren_TELERISCALDAMENTO_H = 0
        Qp_i_nren_ENERGIA_ELETTRICA_H = 0
        Qp_i_ren_ENERGIA_ELETTRICA_H = 0
        Qp_i_nren_CARBONE_H = 0
        Qp_i_ren_CARBONE_H = 0
        Qp_i_nren_TELERAFFRESCAMENTO_H = 0
        Qp_i_ren_TELERAFFRESCAMENTO_H = 0
        Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H = 0
        Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H = 0
        Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H = 0
        Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H = 0
        Qp_i_nren_GAS_NATURALE_W = 0
        Qp_i_ren_GAS_NATURALE_W = 0
        Qp_i_nren_GASOLIO_W = 0
        Qp_i_ren_GASOLIO_W = 0
        Qp_i_nren_GPL_W = 0
        Qp_i_ren_GPL_W = 0
        Qp_i_nren_OLIO_COMBUSTIBILE_W = 0
        Qp_i_ren_OLIO_COMBUSTIBILE_W = 0
        Qp_i_nren_BIOMASSA_SOLIDA_W = 0
        Qp_i_ren_BIOMASSA_SOLIDA_W = 0
        Qp_i_nren_TELERISCALDAMENTO_W = 0
        Qp_i_ren_TELERISCALDAMENTO_W = 0
        Qp_i_nren_ENERGIA_ELETTRICA_W = 0
        Qp_i_ren_ENERGIA_ELETTRICA_W = 0
        Qp_i_nren_CARBONE_W = 0
        Qp_i_ren_CARBONE_W = 0
        Qp_i_nren_TELERAFFRESCAMENTO_W = 0
        Qp_i_ren_TELERAFFRESCAMENTO_W = 0
        Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W = 0
        Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W = 0
        Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W = 0
        Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W = 0
        Qdel_i_GAS_NATURALE_H = 0
        Qdel_i_GASOLIO_H = 0
        Qdel_i_GPL_H = 0
        Qdel_i_OLIO_COMBUSTIBILE_H = 0
        Qdel_i_BIOMASSA_SOLIDA_H = 0
        Qdel_i_TELERISCALDAMENTO_H = 0
        Qdel_i_ENERGIA_ELETTRICA_H = 0
        Qdel_i_CARBONE_H = 0
        Qdel_i_TELERAFFRESCAMENTO_H = 0
        Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H = 0
        Qdel_i_RIFIUTI_SOLIDI_URBANI_H = 0
        Qdel_i_GAS_NATURALE_W = 0
        Qdel_i_GASOLIO_W = 0
        Qdel_i_GPL_W = 0
        Qdel_i_OLIO_COMBUSTIBILE_W = 0
        Qdel_i_BIOMASSA_SOLIDA_W = 0
        Qdel_i_TELERISCALDAMENTO_W = 0
        Qdel_i_ENERGIA_ELETTRICA_W = 0
        Qdel_i_CARBONE_W = 0
        Qdel_i_TELERAFFRESCAMENTO_W = 0
        Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W = 0
        Qdel_i_RIFIUTI_SOLIDI_URBANI_W = 0
        Qdel_i_GAS_NATURALE_C = 0
        Qdel_i_GASOLIO_C = 0
        Qdel_i_GPL_C = 0
        Qdel_i_OLIO_COMBUSTIBILE_C = 0
        Qdel_i_BIOMASSA_SOLIDA_C = 0
        Qdel_i_TELERISCALDAMENTO_C = 0
        Qdel_i_ENERGIA_ELETTRICA_C = 0
        Qdel_i_CARBONE_C = 0
        Qdel_i_TELERAFFRESCAMENTO_C = 0
        Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C = 0
        Qdel_i_RIFIUTI_SOLIDI_URBANI_C = 0
        Qdel_i_ENERGIA_ELETTRICA_V = 0
        Qdel_i_ENERGIA_ELETTRICA_L = 0
        Qdel_i_ENERGIA_ELETTRICA_T = 0
        Qdel_i_POMPA_DI_CALORE = 0
        Qdel_i_FREE_COOLING = 0
        Qdel_i_SOL = 0
        Qdel_i_SOL_H = 0
        Qdel_i_SOL_W = 0
        Qdel_i_PHV = 0
        Qdel_i_PHV_H = 0
        Qdel_i_PHV_W = 0
        Qdel_i_PHV_C = 0
        Qdel_i_PHV_T = 0
        Qdel_i_PHV_V = 0
        Qdel_i_PHV_L = 0
        Qdel_i_EXP_PHV_H = 0
        Qdel_i_EXP_PHV_W = 0
        Qdel_i_EXP_PHV_C = 0
        Qdel_i_EXP_PHV_T = 0
        Qdel_i_EXP_PHV_V = 0
        Qdel_i_EXP_PHV_L = 0
        Qdel_i_EXP_CG_H = 0
        Qdel_i_EXP_CG_W = 0
        Qdel_i_EXP_ENERGIA_ELETTRICA = 0
        Qp_i_PHV_OnSite_EL_nren_H = 0
        Qp_i_PHV_OnSite_EL_ren_H = 0
        Qp_i_PHV_OnSite_EL_nren_W = 0
        Qp_i_PHV_OnSite_EL_ren_W = 0
        Qp_i_PHV_OnSite_SOL_nren_H = 0
        Qp_i_PHV_OnSite_SOL_ren_H = 0
        Qp_i_PHV_OnSite_SOL_nren_W = 0
        Qp_i_PHV_OnSite_SOL_ren_W = 0
    End Sub

    ''' <summary>
    ''' Makes a deep copy by binary-serializing this object into memory and deserializing it back.
    ''' If Serialize fails it returns Nothing; Deserialize then fails on Seek and returns a new
    ''' empty object, and the Close on Nothing is swallowed here. In that case the caller receives a
    ''' blank instance instead of a copy.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim myStream As System.IO.MemoryStream = Serialize()
        Clone = Deserialize(myStream)
        myStream.Close()
    End Function

    ''' <summary>
    ''' Everything reachable from this object must be binary-serializable. On failure the user sees
    ''' a message box and the method returns Nothing. On success the stream is returned positioned
    ''' at its end.
    ''' </summary>
    Public Function Serialize() As System.IO.MemoryStream
        Dim myStream As New System.IO.MemoryStream()
        Try
            Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            formatter.Serialize(myStream, Me)
            formatter = Nothing
            Return myStream
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "clCertificazione_OUTPUT.Serialize()")
            Return Nothing
        End Try
    End Function

    Public Shared Function Deserialize(ByVal pMStream As System.IO.MemoryStream) As clCertificazione_OUTPUT
        Try
            Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            ' The position is rewound because Serialize leaves it at the end of the written data.
            ' Without this, Deserialize would read from the end and fail.
            pMStream.Seek(0, System.IO.SeekOrigin.Begin)
            Dim copia As clCertificazione_OUTPUT = CType(formatter.Deserialize(pMStream), clCertificazione_OUTPUT)
            formatter = Nothing
            Return copia
        Catch ex As Exception
            Return New clCertificazione_OUTPUT()
        End Try
    End Function

End Class
