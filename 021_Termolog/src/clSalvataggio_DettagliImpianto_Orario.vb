''' <summary>
''' Specializes the 2013 plant-details store for the hourly (ORARIO) calculation, so that it keeps
''' one XML file per zone GUID and per timestep instead of a single file per scenario. The file name
''' comes from the base-class name for ORARIO mode, with a zone/timestep suffix spliced in before
''' the extension. SalvaXML and CaricaDaXML both build that name through the private helper, so they
''' agree on the path and leave it in p_nomeFileXML. MettiDaParteRisultati first runs the base
''' storing step. It then copies the current month's results per system, plant room, generator and
''' calculation unit into the hourly engine's output slot for one timestep. All methods except the
''' constructor and the private name helper use On Error Resume Next, so a failing step is skipped
''' rather than raised.
''' </summary>
Public Class clSalvataggio_DettagliImpianto_Orario
    Inherits clSalvataggio_DettagliImpianto_2013

    ''' <summary>
    ''' Fixes the calculation kind to ORARIO and passes every other argument unchanged to the base
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal _StoCalcolandoScenarioMigliorato As Boolean, ByVal _StoCalcolandoDiagnosi As Boolean, ByVal _GUID_SCENARIO_ As String, ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _progettoCorrente As Archivi.clProgetto, ByVal _FolderTemp As String, ByVal tailored2 As Boolean)
        MyBase.New(Archivi.ClGlobal.E_COSA_CALCOLO.ORARIO, _StoCalcolandoScenarioMigliorato, _StoCalcolandoDiagnosi, _GUID_SCENARIO_, _Edificio, _progettoCorrente, _FolderTemp,
                   tailored2)
    End Sub

#Region "Funzioni di supporto"
    ''' <summary>
    ''' Builds the hourly file name from the base ORARIO name. The base is called with its last flag
    ''' False. With GUID_ZR "abc" and timestep 7, postFix becomes "abc_0007", and a base name ending
    ''' in ".xml" turns into the same name with "abc_0007.xml" as its ending.
    ''' </summary>
    Public Shared Function RecuperaNomeXML(ByVal FolderTemp As String, ByVal StoCalcolandoConComuneTORINO As Boolean,
                                           ByVal StoCalcolandoConComuneTRENTO As Boolean,
                                           ByVal StoCalcolandoScenarioMigliorato As Boolean, ByVal StoCalcolandoDiagnosi As Boolean, ByVal _GUID_SCENARIO_ As String, ByVal GUID_ZR As String,
                                            ByVal timestep As Integer) As String
        On Error Resume Next

        Dim risposta As String = clSalvataggio_DettagliImpianto_2013.RecuperaNomeXML(Archivi.ClGlobal.E_COSA_CALCOLO.ORARIO, FolderTemp, StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO, StoCalcolandoScenarioMigliorato, StoCalcolandoDiagnosi, _GUID_SCENARIO_, False)

        Dim postFix As String = String.Empty

        ' A null or empty zone GUID adds nothing, not even the underscore separator.
        If Not String.IsNullOrEmpty(GUID_ZR) Then
            postFix = postFix & GUID_ZR & "_"
        End If

        ' A negative timestep adds no timestep part. Zero and above are padded to at least four
        ' digits: 7 gives "0007", while 12345 stays "12345". With no zone GUID the result is, for
        ' example, "...0007.xml", with no underscore.
        If Not timestep < 0 Then
            postFix = postFix & timestep.ToString("0000")
        End If
        ' When both parts are omitted the base name is returned unchanged, so the file matches the
        ' plain ORARIO name.
        If Not String.IsNullOrEmpty(postFix) Then
            ' Drops the last four characters (the extension) and appends the suffix plus ".xml".
            ' This relies on the base name ending in a four-character extension.
            risposta = risposta.Substring(0, risposta.Length - 4) & postFix & ".xml"
        End If

        Return risposta
    End Function
    ''' <summary>
    ''' Instance wrapper: fills the shared builder's flags from this object's state and uses the
    ''' ORARIO temp subfolder derived from FolderTemp.
    ''' </summary>
    Private Function RecuperaNomeXML(ByVal GUID_ZR As String, ByVal timestep As Integer) As String
        Dim risposta As String = RecuperaNomeXML(Strumenti.Programma.Folder_Temp_ORARIO(FolderTemp), StoCalcolandoConComuneTORINO_Legge192, StoCalcolandoConComuneTRENTO_Legge192, StoCalcolandoScenarioMigliorato, StoCalcolandoDiagnosi, GUID_SCENARIO, GUID_ZR, timestep)
        Return risposta
    End Function
#End Region
#Region "XML"
    ''' <summary>
    ''' Writes this object through WriteXml into the per-zone, per-timestep file. A StreamWriter
    ''' opened on a path replaces any existing file. The XML writer is closed before the stream
    ''' beneath it.
    ''' </summary>
    Public Overloads Sub SalvaXML(ByVal GUID_ZR As String, ByVal timestep As Integer)
        On Error Resume Next

        ' Stored in p_nomeFileXML, so after the call that field holds the last file written.
        p_nomeFileXML = RecuperaNomeXML(GUID_ZR, timestep)
        Dim SW As New IO.StreamWriter(p_nomeFileXML)
        Dim XWT As New System.Xml.XmlTextWriter(SW)

        Me.WriteXml(XWT)

        XWT.Close()
        SW.Close()
    End Sub
    ''' <summary>
    ''' Returns False when the per-zone, per-timestep file does not exist. Otherwise it loads the
    ''' file into this object and reaches True.
    ''' </summary>
    Public Function CaricaDaXML(ByVal GUID_ZR As String, ByVal timestep As Integer) As Boolean
        On Error Resume Next

        Dim risposta As Boolean = False
        p_nomeFileXML = RecuperaNomeXML(GUID_ZR, timestep)

        If Not IO.File.Exists(p_nomeFileXML) Then Return False

        Dim FSR As New IO.StreamReader(p_nomeFileXML)
        Dim XRT As New System.Xml.XmlTextReader(FSR)
        ' With no resolver, the reader does not fetch external resources such as DTDs referenced
        ' by the file.
        XRT.XmlResolver = Nothing

        ' Calls the base ReadXml directly, so the file's content is loaded into this instance.
        MyBase.ReadXml(XRT)

        XRT.Close()
        FSR.Close()

        risposta = True

        Return risposta
    End Function
#End Region

#Region "SALVATAGGIO RISULTATI"
    ''' <summary>
    ''' Overloads the base single-argument version. The base storing runs first, whatever the
    ''' engine's state. The hourly copy is then skipped when the engine or its output array is
    ''' missing, or when TimeStep is past the array's last index.
    ''' </summary>
    Overloads Sub MettiDaParteRisultati(ByVal istanza11300 As cl11300, ByRef motoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016, ByVal TimeStep As Integer)
        On Error Resume Next
        MyBase.MettiDaParteRisultati(istanza11300)

        If motoreOrario Is Nothing Then Exit Sub
        If motoreOrario.output_t Is Nothing OrElse motoreOrario.output_t.Length <= TimeStep Then Exit Sub


        ' Turned into a zero-based index by subtracting one, so month 3 reads element 2 of every
        ' monthly array used below.
        Dim month As Integer = motoreOrario.output_t(TimeStep).month - 1

        With motoreOrario.output_t(TimeStep).Output_Impianto

            ' The list is cleared before refilling, so calling again for the same timestep
            ' replaces entries instead of duplicating them. Systems are added heating first, then
            ' hot water, then cooling, and overload resolution picks the mapping by element type.
            .SI.Clear()
            Dim _SI As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_SistemaImpiantistico
            For Each _SI_H In SistemiImpiantistici_H
                _SI = Me.MettiDaParteRisultati_SI(_SI_H, month)
                .SI.Add(_SI)
            Next
            For Each _SI_W In SistemiImpiantistici_W
                _SI = Me.MettiDaParteRisultati_SI(_SI_W, month)
                .SI.Add(_SI)
            Next
            'aggiungo SI di climatizzazione
            For Each _SI_C In SistemiImpiantistici_C
                _SI = Me.MettiDaParteRisultati_SI(_SI_C, month)
                .SI.Add(_SI)
            Next

            ' One entry per plant room, rebuilt from scratch each time, the same way as the
            ' systems.
            .CT.Clear()
            Dim _CT As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_CentraleTermica
            For Each cti In Me.CentraliTermiche
                _CT = Me.MettiDaParteRisultati_CT(cti, month)
                .CT.Add(_CT)
            Next

            ' The calculation-unit output is cleared and then filled in place by the sub below.
            .UDC.Clear()
            Me.MettiDaParteRisultati_UDC(.UDC, month)

        End With

    End Sub
    ''' <summary>
    ''' Heating mapping: the three distribution values come from the output branch that matches the
    ''' system type. Direct systems get no auxiliary distribution energy, so Qaux_d is 0. A type
    ''' outside the three cases leaves those fields at the new object's defaults. Qhr is monthly,
    ''' while Fi_des is a single value that is not indexed by month.
    ''' </summary>
    Private Function MettiDaParteRisultati_SI(ByVal SI_H As Archivi.cl_SistemaImpiantistico_H, ByVal nMese As Integer) As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_SistemaImpiantistico
        On Error Resume Next

        Dim risposta As New Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_SistemaImpiantistico
        With risposta
            .GUID = SI_H.GUID
            .Servizio = Archivi.clDati.E_SINGOLO_SERVIZIO.H
            Select Case SI_H.Tipologia
                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                    .Qd_in = SI_H.outDISAria.Qd_in(nMese)
                    .Qgn_out = SI_H.outDISAria.Qgn_out(nMese)
                    .Qaux_d = SI_H.outDISAria.Qaux_d(nMese)

                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                    .Qd_in = SI_H.outDISDir.Qd_in(nMese)
                    .Qgn_out = SI_H.outDISDir.Qgn_out(nMese)
                    .Qaux_d = 0

                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                    .Qd_in = SI_H.outDISIdro.Qd_in(nMese)
                    .Qgn_out = SI_H.outDISIdro.Qgn_out(nMese)
                    .Qaux_d = SI_H.outDISIdro.Qaux_d(nMese)

            End Select

            .Qhr = SI_H.outFABB.Qhr(nMese)
            .Fi_des = SI_H.outFI.Fi_des



        End With
        Return risposta
    End Function
    ''' <summary>
    ''' Same mapping as heating, tagged as service C and read from the cooling system's outputs.
    ''' </summary>
    Private Function MettiDaParteRisultati_SI(ByVal SI_C As Archivi.cl_SistemaImpiantistico_C, ByVal nMese As Integer) As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_SistemaImpiantistico
        On Error Resume Next

        Dim risposta As New Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_SistemaImpiantistico
        With risposta
            .GUID = SI_C.GUID
            .Servizio = Archivi.clDati.E_SINGOLO_SERVIZIO.C
            Select Case SI_C.Tipologia
                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                    .Qd_in = SI_C.outDISAria.Qd_in(nMese)
                    .Qgn_out = SI_C.outDISAria.Qgn_out(nMese)
                    .Qaux_d = SI_C.outDISAria.Qaux_d(nMese)

                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                    .Qd_in = SI_C.outDISDir.Qd_in(nMese)
                    .Qgn_out = SI_C.outDISDir.Qgn_out(nMese)
                    .Qaux_d = 0

                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                    .Qd_in = SI_C.outDISIdro.Qd_in(nMese)
                    .Qgn_out = SI_C.outDISIdro.Qgn_out(nMese)
                    .Qaux_d = SI_C.outDISIdro.Qaux_d(nMese)

            End Select

            .Qhr = SI_C.outFABB.Qhr(nMese)
            .Fi_des = SI_C.outFI.Fi_des
        End With
        Return risposta
    End Function
    ''' <summary>
    ''' Hot water mapping: all three values come from the single distribution output, and the
    ''' auxiliary energy is taken from recirculation. Qhr and Fi_des are set to zero because this
    ''' system type supplies neither.
    ''' </summary>
    Private Function MettiDaParteRisultati_SI(ByVal SI_W As Archivi.cl_SistemaImpiantistico_W, ByVal nMese As Integer) As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_SistemaImpiantistico
        On Error Resume Next

        Dim risposta As New Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_SistemaImpiantistico
        With risposta
            .GUID = SI_W.GUID
            .Servizio = Archivi.clDati.E_SINGOLO_SERVIZIO.W
            .Qd_in = SI_W.outDIS.Qd_W_in(nMese)
            .Qgn_out = SI_W.outDIS.Qgn_W_out(nMese)
            .Qaux_d = SI_W.outDIS.Qaux_W_d_ricircolo(nMese)
            .Qhr = 0
            .Fi_des = 0
        End With

        Return risposta
    End Function
    ''' <summary>
    ''' Copies GUID and service. Generators are added only when the calculation list exists and is
    ''' not empty; otherwise Generatori is left as the constructor made it.
    ''' </summary>
    Private Function MettiDaParteRisultati_CT(ByVal CT As Archivi.cl_CentraleTermica, ByVal nMese As Integer) As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_CentraleTermica
        On Error Resume Next

        Dim risposta As New Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_CentraleTermica
        risposta.GUID = CT.GUID
        risposta.Servizio = CT.Servizio

        If Not CT.generatori_CALCOLO Is Nothing AndAlso CT.generatori_CALCOLO.Count > 0 Then
            Dim _GEN As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Generatore
            For Each GEN In CT.generatori_CALCOLO
                _GEN = Me.MettiDaParteRisultati_GEN(GEN, nMese)
                risposta.Generatori.Add(_GEN)
            Next
        End If

        Return risposta
    End Function
    ''' <summary>
    ''' Keys the generator by ID_DB, then copies the same six monthly quantities for each of H, W
    ''' and C from the matching output. These include the electric input of a heat pump or electric
    ''' generator.
    ''' </summary>
    Private Function MettiDaParteRisultati_GEN(ByVal GEN As Archivi.clGeneratore_Calcolo_2013, ByVal nMese As Integer) As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Generatore
        On Error Resume Next

        Dim risposta As New Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Generatore
        risposta.ID = GEN.ID_DB

        With risposta
            .H_Qgn_in = GEN.outH.Qgn_in(nMese)
            .H_Qgn_out = GEN.outH.Qgn_out(nMese)
            .H_Qaux = GEN.outH.Qaux(nMese)
            .H_Qel = GEN.outH.Qel(nMese)
            .H_Qos_POMPE = GEN.outH.Qos_POMPE(nMese)
            .H_Qgn_in_elettrico = GEN.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese)

            .W_Qgn_in = GEN.outW.Qgn_in(nMese)
            .W_Qgn_out = GEN.outW.Qgn_out(nMese)
            .W_Qaux = GEN.outW.Qaux(nMese)
            .W_Qel = GEN.outW.Qel(nMese)
            .W_Qos_POMPE = GEN.outW.Qos_POMPE(nMese)
            .W_Qgn_in_elettrico = GEN.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese)

            .C_Qgn_in = GEN.outC.Qgn_in(nMese)
            .C_Qgn_out = GEN.outC.Qgn_out(nMese)
            .C_Qaux = GEN.outC.Qaux(nMese)
            .C_Qel = GEN.outC.Qel(nMese)
            .C_Qos_POMPE = GEN.outC.Qos_POMPE(nMese)
            .C_Qgn_in_elettrico = GEN.outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese)

        End With

        Return risposta
    End Function
    ''' <summary>
    ''' The six per-service records are first replaced by new ones built from the centralized
    ''' calculation units. Only then does the loop add per-building-unit electricity onto them.
    ''' Doing it in the reverse order would let the assignments wipe out the sums.
    ''' </summary>
    Private Sub MettiDaParteRisultati_UDC(ByRef UDC As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_UnitaDiCalcolo, ByVal nMese As Integer)
        On Error Resume Next
        UDC.Servizio_H = Me.MettiDaParteRisultati_UDC(Me.UnitaCalcoloH_CENTRALIZZATA, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
        UDC.Servizio_W = Me.MettiDaParteRisultati_UDC(Me.UnitaCalcoloW_CENTRALIZZATA, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.W)
        UDC.Servizio_C = Me.MettiDaParteRisultati_UDC(Me.UnitaCalcoloC_CENTRALIZZATA, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.C)
        UDC.Servizio_L = Me.MettiDaParteRisultati_UDC(Me.UnitaCalcoloL_CENTRALIZZATA, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.L)
        UDC.Servizio_V = Me.MettiDaParteRisultati_UDC(Me.UnitaCalcoloV_CENTRALIZZATA, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.V)
        UDC.Servizio_T = Me.MettiDaParteRisultati_UDC(Me.UnitaCalcoloT_CENTRALIZZATA, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.T)

        ' Each building unit adds three electrical quantities for each of the six services. For
        ' example, two units with heating Qel_ScopertoDaCG of 10 and 5 raise
        ' Servizio_H.Qel_ScopertoDaCG by 15 over the value the per-service record was created
        ' with.
        For Each UI In Me.UnitàImmobiliari
            With UDC.Servizio_H
                .Qel_ScopertoDaCG += UI.outCG_H_2013.Qel_ScopertoDaCG(nMese)
            End With
            With UDC.Servizio_W
                .Qel_ScopertoDaCG += UI.outCG_W_2013.Qel_ScopertoDaCG(nMese)
            End With
            With UDC.Servizio_C
                .Qel_ScopertoDaCG += UI.outCG_C_2013.Qel_ScopertoDaCG(nMese)
            End With
            With UDC.Servizio_L
                .Qel_ScopertoDaCG += UI.outCG_L_2013.Qel_ScopertoDaCG(nMese)
            End With
            With UDC.Servizio_V
                .Qel_ScopertoDaCG += UI.outCG_V_2013.Qel_ScopertoDaCG(nMese)
            End With
            With UDC.Servizio_T
                .Qel_ScopertoDaCG += UI.outCG_T_2013.Qel_ScopertoDaCG(nMese)
            End With
            ' Second accumulated quantity: gross electricity excluding generation, summed per
            ' service across the units.
            With UDC.Servizio_H
                .Qel_AlLordo_Phv_EsclusaGenerazione += UI.outPhv_H_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese)
            End With
            With UDC.Servizio_W
                .Qel_AlLordo_Phv_EsclusaGenerazione += UI.outPhv_W_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese)
            End With
            With UDC.Servizio_C
                .Qel_AlLordo_Phv_EsclusaGenerazione += UI.outPhv_C_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese)
            End With
            With UDC.Servizio_L
                .Qel_AlLordo_Phv_EsclusaGenerazione += UI.outPhv_L_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese)
            End With
            With UDC.Servizio_V
                .Qel_AlLordo_Phv_EsclusaGenerazione += UI.outPhv_V_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese)
            End With
            With UDC.Servizio_T
                .Qel_AlLordo_Phv_EsclusaGenerazione += UI.outPhv_T_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese)
            End With
            ' Third accumulated quantity: gross electricity, summed per service across the units.
            With UDC.Servizio_H
                .Qel_AlLordo_Phv += UI.outPhv_H_2013.Qel_AlLordo_Phv(nMese)
            End With
            With UDC.Servizio_W
                .Qel_AlLordo_Phv += UI.outPhv_W_2013.Qel_AlLordo_Phv(nMese)
            End With
            With UDC.Servizio_C
                .Qel_AlLordo_Phv += UI.outPhv_C_2013.Qel_AlLordo_Phv(nMese)
            End With
            With UDC.Servizio_L
                .Qel_AlLordo_Phv += UI.outPhv_L_2013.Qel_AlLordo_Phv(nMese)
            End With
            With UDC.Servizio_V
                .Qel_AlLordo_Phv += UI.outPhv_V_2013.Qel_AlLordo_Phv(nMese)
            End With
            With UDC.Servizio_T
                .Qel_AlLordo_Phv += UI.outPhv_T_2013.Qel_AlLordo_Phv(nMese)
            End With
        Next

    End Sub
    ''' <summary>
    ''' Creates a record tagged with the given service and copies the month's delivered energy for
    ''' ten fuel carriers from the centralized unit. Electrical quantities are not set here; the
    ''' caller adds them per building unit.
    ''' </summary>
    Private Function MettiDaParteRisultati_UDC(ByVal UDC As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio, ByVal nMese As Integer, ByVal servizio As Archivi.clDati.E_SINGOLO_SERVIZIO) As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio
        On Error Resume Next

        Dim risposta As New Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio(servizio)
        risposta.Qdel_i_GAS_NATURALE = UDC.Qdel_i_GAS_NATURALE(nMese)
        risposta.Qdel_i_GASOLIO = UDC.Qdel_i_GASOLIO(nMese)
        risposta.Qdel_i_GPL = UDC.Qdel_i_GPL(nMese)
        risposta.Qdel_i_OLIO_COMBUSTIBILE = UDC.Qdel_i_OLIO_COMBUSTIBILE(nMese)
        risposta.Qdel_i_BIOMASSA_SOLIDA = UDC.Qdel_i_BIOMASSA_SOLIDA(nMese)
        risposta.Qdel_i_TELERISCALDAMENTO = UDC.Qdel_i_TELERISCALDAMENTO(nMese)
        risposta.Qdel_i_TELERAFFRESCAMENTO = UDC.Qdel_i_TELERAFFRESCAMENTO(nMese)
        risposta.Qdel_i_CARBONE = UDC.Qdel_i_CARBONE(nMese)
        risposta.Qdel_i_RIFIUTI_SOLIDI_URBANI = UDC.Qdel_i_RIFIUTI_SOLIDI_URBANI(nMese)
        risposta.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA = UDC.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(nMese)

        Return risposta
    End Function
#End Region
End Class
