' Gathers the data that the certificate printing and export code needs, either for one property
' unit or for the whole building. The constructor loads plant details and certification results
' from the temporary folder and stores the unit of measure string. It detects the generator types
' in use and, unless the project is a SuperBonus one, picks a reference GUID and loads the chosen
' Legge 90 renovation scenarios, plus the Emilia-Romagna SACE data where that region applies. When
' no text control is given, it also loads the heated zones. The helper methods read shared global
' state and the fields set here, so the constructor must run first.
Imports System.Windows.Forms
Imports Syncfusion.Data
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.ReaderWriter
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Imports TERMOLOG.Archivi.DocX
Imports TERMOLOG.Archivi.Risultati.Stampa
Imports TERMOLOG.Archivi.Edificio

Imports TERMOLOG.Archivi.Risultati.Stampa.Certificazione
Imports Termolog.CENED20

Namespace Elementi
    Partial Public Class Attestato
        ''' <summary>
        ''' When this is Nothing, the constructor also loads the heated zones into ZoneRiscaldate.
        ''' </summary>
        Private txText As TXTextControl.TextControl
        ''' <summary>
        ''' The progress bar and the status label come from the optional status form and stay
        ''' Nothing without it, so every use is guarded.
        ''' </summary>
        Private progress As ProgressBar = Nothing
        Private stato As Label = Nothing
        Private frmStatus As frmStatus
        Private DettagliImpianto As clSalvataggio_DettagliImpianto_2013
        Private risultati_2013 As clCertificazionePerStampa
        Private folderTemp As String = ""
        Private GUID As String = ""
        ''' <summary>
        ''' True when GUID is empty or equals the building GUID. It is passed to SACECertificato2016
        ''' in caricaDatiER.
        ''' </summary>
        Private interoEdificio As Boolean
        Private ScenarioMigliorato As Boolean
        Private qualeStampa As Termolog.frmTermolog.E_QUALE_STAMPA

        ''' <summary>
        ''' Unit of measure for the primary energy index, set by SettaUM_2013 from the certificate
        ''' classification.
        ''' </summary>
        Private _UM_ As String = ""

        Private GliScenariScelti_Legge90 As Scenari

        ''' <summary>
        ''' The REN1 to REN6 and collective scenario fields are filled only outside SuperBonus
        ''' projects and are reset by CancellaInterventi.
        ''' </summary>
        Private LoScenario_REN1_Legge90 As Scenario = Nothing
        Private LoScenario_REN2_Legge90 As Scenario = Nothing
        Private LoScenario_REN3_Legge90 As Scenario = Nothing
        Private LoScenario_REN4_Legge90 As Scenario = Nothing
        Private LoScenario_REN5_Legge90 As Scenario = Nothing
        Private LoScenario_REN6_Legge90 As Scenario = Nothing
        Private LoScenarioCollettivo_Legge90 As Scenario = Nothing

        ''' <summary>
        ''' True when the first heating or hot water central plant uses a fossil fuel generator or a
        ''' vapour compression heat pump.
        ''' </summary>
        Private UsoPompe_HW As Boolean = False
        Private ZoneRiscaldate As clCollezione_ZoneRiscaldate
        Private istanzaDatiInput_ER_SACE_2015 As clXMLSACEDatiInput_ER_2015
        Private istanzaSACE_2016 As SACECertificato2016 = Nothing

        Private frmTermolog As frmTermolog = Nothing

        Public Sub New(_GUID As String, _txText As TXTextControl.TextControl, _folderTemp As String, _qualeStampa As Termolog.frmTermolog.E_QUALE_STAMPA, _scenarioMigliorato As Boolean, guidscenario As String, Optional ByRef frmStatus As frmStatus = Nothing)
            ' Any failing step is skipped and construction goes on, so a field whose step failed
            ' keeps its default value (Nothing, False or "").
            On Error Resume Next

            Me.GUID = _GUID
            Me.folderTemp = _folderTemp

            txText = _txText
            Me.qualeStampa = _qualeStampa

            ' Example: GUID "" gives True, and so does a GUID equal to ClGlobal.edificio.GUID. Any
            ' other unit GUID gives False.
            interoEdificio = (GUID = "") OrElse (GUID = ClGlobal.edificio.GUID)

            Me.ScenarioMigliorato = _scenarioMigliorato
            Me.frmStatus = frmStatus
            If Not IsNothing(frmStatus) Then
                progress = frmStatus.GetProgressBar
                stato = frmStatus.GetLabelStato
            End If

            If progress IsNot Nothing Then
                ' The maximum is 5, and this constructor advances the bar by one step only, at the
                ' end.
                progress.Maximum = 5
            End If

            If stato IsNot Nothing Then
                stato.Text = My.Resources.Resources.Recupero_risultati_della_certi
                stato.Refresh()
            End If

            Dim cosaCalcoloDefault As ClGlobal.E_COSA_CALCOLO
            ' The value left in cosaCalcoloDefault after this call drives both the plant detail
            ' loader and the certification results loader below.
            ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosaCalcoloDefault)
            DettagliImpianto = New clSalvataggio_DettagliImpianto_2013(cosaCalcoloDefault, _scenarioMigliorato, False, guidscenario, _
                                                                       ClGlobal.edificio,
                                                                       ClGlobal.prog,
                                                                       Me.folderTemp, False)

            ' The plant details are usable only after this load from XML in the temporary folder.
            DettagliImpianto.CaricaDaXML()

            risultati_2013 = New clCertificazionePerStampa("", folderTemp, GUID, False, False, _scenarioMigliorato, False, guidscenario,  cosaCalcoloDefault)
            SettaUM_2013(risultati_2013)

            UsoPompe_HW = False
            ' Only the first central plant is examined. Fossil categories are tested first, and
            ' the heat pump test runs only when no fossil generator is found.
            If risultati_2013.CentraliTermiche_H.Count > 0 AndAlso Not IsNothing(risultati_2013.CentraliTermiche_H(0).generatori_XML) Then
                UsoPompe_HW = risultati_2013.CentraliTermiche_H(0).generatori_XML.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE) OrElse _
                risultati_2013.CentraliTermiche_W(0).generatori_XML.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE)

                If Not UsoPompe_HW Then
                    UsoPompe_HW = risultati_2013.CentraliTermiche_H(0).generatori_XML.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) OrElse _
                        risultati_2013.CentraliTermiche_W(0).generatori_XML.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE)
                End If
            End If

            ' For SuperBonus projects the whole scenario and Emilia-Romagna block is skipped, so
            ' the scenario fields stay Nothing.
            If Not Termolog.Archivi.ClGlobal.prog.SuperBonus Then

                Dim guidRiferimento As String
                ' Centralised heating with exactly one unit uses that unit's GUID. Otherwise the
                ' constructor GUID is used.
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                    guidRiferimento = ClGlobal.edificio.UnitàImmobiliari(0).GUID
                Else
                    guidRiferimento = GUID
                End If

                ' In Lombardia a single-unit building uses that unit regardless of centralisation.
                If Termolog.Archivi.ClGlobal.prog.IsLombardia Then
                    If Termolog.Archivi.ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                        guidRiferimento = ClGlobal.edificio.UnitàImmobiliari(0).GUID
                    Else
                        guidRiferimento = GUID
                    End If
                End If

                ' In Lombardia this block decides the final value and overrides the choices above.
                ' Centralised heating gives the building GUID, otherwise the unit found by the
                ' last CENED GUID. EsportaSoloUI forces that unit's GUID. Example: centralised
                ' heating with EsportaSoloUI False gives the building GUID.
                If Termolog.Archivi.ClGlobal.prog.IsLombardia Then
                    Dim ui = ClGlobal.edificio.UnitàImmobiliari.Find(ClCENED_Plus_2_0.GetLastGUID())

                    If Termolog.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then

                        guidRiferimento = ClGlobal.edificio.GUID

                    Else
                        guidRiferimento = ui.GUID
                    End If
                    If ClCENED_Plus_2_0.EsportaSoloUI Then
                        guidRiferimento = ui.GUID
                    End If

                End If

                'Legge 90      ***********************************************************
                GliScenariScelti_Legge90 = clDati_Confronta.CercaScenariScelti_Legge90(guidRiferimento, folderTemp)

                ' Each renovation type is looked up separately, and a type may yield Nothing, as
                ' the check below shows.
                LoScenario_REN1_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN1)
                LoScenario_REN2_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN2)
                LoScenario_REN3_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN3)
                LoScenario_REN4_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN4)
                LoScenario_REN5_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN5)
                LoScenario_REN6_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN6)
                LoScenarioCollettivo_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.COLLETTIVO)

                ' When no collective scenario exists and exactly one scenario was chosen, that
                ' scenario also serves as the collective one. The checks run from REN1 to REN6, so
                ' the last non-null one wins. Example: only REN3 found means collective = REN3.
                If LoScenarioCollettivo_Legge90 Is Nothing AndAlso GliScenariScelti_Legge90.Count = 1 Then
                    If LoScenario_REN1_Legge90 IsNot Nothing Then
                        LoScenarioCollettivo_Legge90 = LoScenario_REN1_Legge90
                    End If
                    If LoScenario_REN2_Legge90 IsNot Nothing Then
                        LoScenarioCollettivo_Legge90 = LoScenario_REN2_Legge90
                    End If
                    If LoScenario_REN3_Legge90 IsNot Nothing Then
                        LoScenarioCollettivo_Legge90 = LoScenario_REN3_Legge90
                    End If
                    If LoScenario_REN4_Legge90 IsNot Nothing Then
                        LoScenarioCollettivo_Legge90 = LoScenario_REN4_Legge90
                    End If
                    If LoScenario_REN5_Legge90 IsNot Nothing Then
                        LoScenarioCollettivo_Legge90 = LoScenario_REN5_Legge90
                    End If
                    If LoScenario_REN6_Legge90 IsNot Nothing Then
                        LoScenarioCollettivo_Legge90 = LoScenario_REN6_Legge90
                    End If
                End If

                ' The Emilia-Romagna data are loaded with the same reference GUID as the
                ' scenarios.
                If Termolog.Archivi.ClGlobal.prog.IsEmiliaRomagna Then
                    caricaDatiER(guidRiferimento)
                End If
            End If
            ' Centralised heating loads every zone of the building with no filter. Otherwise only
            ' the zones of this unit's GUID are loaded.
            If txText Is Nothing Then
                ZoneRiscaldate = New clCollezione_ZoneRiscaldate(Termolog.Archivi.ClGlobal.prog, folderTemp, False)
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                    ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", False, False, False)
                Else
                    ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.UI, ClGlobal.edificio, GUID, False, False, False)
                End If
            End If

            If progress IsNot Nothing Then
                progress.Value += 1
                progress.Refresh()
            End If

            ' Lets the status form repaint before control returns to the caller.
            Application.DoEvents()

        End Sub

        ''' <summary>
        ''' Loads the 2015 input XML from this instance's folder and the 2016 SACE certificate,
        ''' which uses ClGlobal.folderTemp, both keyed by guidDati.
        ''' </summary>
        Sub caricaDatiER(guidDati As String)
            istanzaDatiInput_ER_SACE_2015 = New clXMLSACEDatiInput_ER_2015(folderTemp, guidDati)
            istanzaDatiInput_ER_SACE_2015.CaricaDaXML()
            istanzaSACE_2016 = New SACECertificato2016(ClGlobal.edificio, guidDati, ClGlobal.folderTemp, ClGlobal.prog, interoEdificio)
            istanzaSACE_2016.CaricaDaXML()
        End Sub

        ''' <summary>
        ''' Clears only the per-type scenario references; GliScenariScelti_Legge90 itself is kept.
        ''' </summary>
        Public Sub CancellaInterventi()

            LoScenarioCollettivo_Legge90 = Nothing
            LoScenario_REN1_Legge90 = Nothing
            LoScenario_REN2_Legge90 = Nothing
            LoScenario_REN3_Legge90 = Nothing
            LoScenario_REN4_Legge90 = Nothing
            LoScenario_REN5_Legge90 = Nothing
            LoScenario_REN6_Legge90 = Nothing

        End Sub

        ''' <summary>
        ''' Returns False when the project is flagged as having no cooling plant. For the whole
        ''' building (empty or building GUID), it is True if any zone with a non-empty unit GUID has
        ''' cooling; otherwise only zones of guidUI count. Exceptions are logged and give False.
        ''' </summary>
        Private Function HaClimatizzazioneEstiva(guidUI As String) As Boolean
            Try
                If ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    HaClimatizzazioneEstiva = False
                    Exit Function
                End If

                If (guidUI = "") OrElse (guidUI = ClGlobal.edificio.GUID) Then
                    HaClimatizzazioneEstiva = ClGlobal.prog.IstanzaProprieta.gb_Zone.Where(Function(x) (x.GUIDUI_ZR <> "" AndAlso Not x.RAFFassente)).Count > 0
                    Exit Function
                End If

                HaClimatizzazioneEstiva = ClGlobal.prog.IstanzaProprieta.gb_Zone.Where(Function(x) (x.GUIDUI_ZR = guidUI AndAlso Not x.RAFFassente)).Count > 0
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Parses the subalterno text with SubAlterni and writes the from/to ranges, copied pair by
        ''' pair by index, plus any further subalterni into the bonus APE v1.2 cadastral record. An
        ''' empty or null string leaves the record untouched.
        ''' </summary>
        Private Sub SetSubalterni(ByRef catasto As BonusFiscaliAPEV12.typeDatiCatastali, subalterno As String)
            On Error Resume Next
            Dim elencoSub As SubAlterni

            If String.IsNullOrEmpty(subalterno) Then Exit Sub
            elencoSub = New SubAlterni(subalterno)
            catasto.subalterni = New BonusFiscaliAPEV12.typeDatiCatastaliSubalterni
            ReDim catasto.subalterni.subDA(elencoSub.DaSub.Count - 1)
            ReDim catasto.subalterni.subA(elencoSub.ASub.Count - 1)
            For i = 0 To elencoSub.DaSub.Count - 1
                catasto.subalterni.subDA(i) = elencoSub.DaSub(i)
                catasto.subalterni.subA(i) = elencoSub.ASub(i)
            Next

            ' altriSubalterni is allocated only when extra subalterni exist; otherwise it keeps
            ' its previous value.
            If elencoSub.AltriSub.Count > 0 Then
                ReDim catasto.altriSubalterni(elencoSub.AltriSub.Count - 1)
                For i = 0 To elencoSub.AltriSub.Count - 1
                    catasto.altriSubalterni(i) = elencoSub.AltriSub(i)
                Next
            End If

        End Sub
        ''' <summary>
        ''' Same copy as above, for the APEV12 cadastral record type.
        ''' </summary>
        Private Sub SetSubalterni(ByRef catasto As Termolog.APEV12.typeDatiCatastali, subalterno As String)
            On Error Resume Next
            Dim elencoSub As SubAlterni

            If String.IsNullOrEmpty(subalterno) Then Exit Sub
            elencoSub = New SubAlterni(subalterno)
            catasto.subalterni = New Termolog.APEV12.typeDatiCatastaliSubalterni
            ReDim catasto.subalterni.subDA(elencoSub.DaSub.Count - 1)
            ReDim catasto.subalterni.subA(elencoSub.ASub.Count - 1)
            For i = 0 To elencoSub.DaSub.Count - 1
                catasto.subalterni.subDA(i) = elencoSub.DaSub(i)
                catasto.subalterni.subA(i) = elencoSub.ASub(i)
            Next
            If elencoSub.AltriSub.Count > 0 Then
                ReDim catasto.altriSubalterni(elencoSub.AltriSub.Count - 1)
                For i = 0 To elencoSub.AltriSub.Count - 1
                    catasto.altriSubalterni(i) = elencoSub.AltriSub(i)
                Next
            End If

        End Sub

        ''' <summary>
        ''' Same copy as above, for the APEV10 cadastral record type.
        ''' </summary>
        Private Sub SetSubalterni(ByRef catasto As Termolog.APEV10.typeDatiCatastali, subalterno As String)
            On Error Resume Next
            Dim elencoSub As SubAlterni

            If String.IsNullOrEmpty(subalterno) Then Exit Sub
            elencoSub = New SubAlterni(subalterno)
            catasto.subalterni = New Termolog.APEV10.typeDatiCatastaliSubalterni
            ReDim catasto.subalterni.subDA(elencoSub.DaSub.Count - 1)
            ReDim catasto.subalterni.subA(elencoSub.ASub.Count - 1)
            For i = 0 To elencoSub.DaSub.Count - 1
                catasto.subalterni.subDA(i) = elencoSub.DaSub(i)
                catasto.subalterni.subA(i) = elencoSub.ASub(i)
            Next
            If elencoSub.AltriSub.Count > 0 Then
                ReDim catasto.altriSubalterni(elencoSub.AltriSub.Count - 1)
                For i = 0 To elencoSub.AltriSub.Count - 1
                    catasto.altriSubalterni(i) = elencoSub.AltriSub(i)
                Next
            End If

        End Sub

        ''' <summary>
        ''' The unit is always looked up for the PDC_INV calculation type, paired with the given
        ''' certificate's classification.
        ''' </summary>
        Private Sub SettaUM_2013(Certificazione As clCertificazione_OUTPUT)
            _UM_ = ClGlobal.prog.UM_Ep(ClGlobal.E_COSA_CALCOLO.PDC_INV, Certificazione.Classificazione)
        End Sub
    End Class
End Namespace
