' Fills the report section on renewable-source and energy-performance checks. A Word template
' chosen by the project's decree is loaded at the text control's cursor, and each merge field it
' brings in is replaced by a value, a limit or a verdict. Two result sets for the given
' certification are loaded from XML in the temp folder. The heat pump search and the photovoltaic
' figures are worked out once before the field loop. Some values are set while handling one field
' and read by a later one, so the order of fields in the template matters.
Imports System.Math
Imports System.IO

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Imports TXTextControl

Imports Termolog.Elementi.md_Grafici
Imports TERMOLOG.Archivi.clGeometriaEdificio
Imports TERMOLOG.Archivi.md_VerificheDiLegge
Imports TERMOLOG.Archivi.clGeneratore_DB

Namespace Elementi
Partial Public Class Relazione

    ''' <summary>
    ''' Inserts the checks template at the current selection and fills only the fields it added. The
    ''' cursor is left where the fine_Verifiche field was, so later inserts continue from that
    ''' point.
    ''' </summary>
    Private Sub SostituisciCampi_Verifiche_dlgs28_2014_Legge90(ByVal GUID_Certificazione As String)

        ' With Resume Next, any runtime error moves on to the next statement. A missing template,
        ' an absent table or a failed lookup leaves that part unfilled or unchanged, and the rest
        ' still runs.
        On Error Resume Next
        Dim nomefile_Template As String
        ' Emilia Romagna and Valle d'Aosta get their own templates. The nessuno case and every
        ' other decree share the generic template.
        Select Case ClGlobal.prog.Decreto
            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                nomefile_Template = System.IO.Path.Combine(Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_ER_Verifiche_dlgs28_INPUT)
            Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                nomefile_Template = System.IO.Path.Combine(Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_VA_Verifiche_dlgs28_INPUT)
            Case clProgetto.eDECRETO.nessuno
                nomefile_Template = System.IO.Path.Combine(Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_Verifiche_dlgs28_INPUT)
            Case Else
                nomefile_Template = System.IO.Path.Combine(Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_Verifiche_dlgs28_INPUT)
        End Select

        'inserisci le verifiche dovute al dlgs28 e totalfabbisogno
        Dim PosizStart As Integer = txText.Selection.Start

        ' With the MSWord field format, Word merge fields load as ApplicationFields whose first
        ' parameter is the field name. The Select in the field loop switches on that name.
        Dim opzioniCaricamento As New TXTextControl.LoadSettings
        opzioniCaricamento.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord
        ' The file extension picks the stream type. A name ending in .docx in any letter case
        ' loads as WordprocessingML, and any other name loads as the binary Word format.
        If nomefile_Template.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomefile_Template, TXTextControl.StreamType.WordprocessingML, opzioniCaricamento)
        Else
            txText.Selection.Load(nomefile_Template, TXTextControl.StreamType.MSWord, opzioniCaricamento)
        End If

        ' Cosa_Calcolo is passed to OutputXML_IMPIANTO_ParametriDefault. Whatever value it holds
        ' afterwards selects the calculation set that CalcoliOUTPUT loads.
        Dim Cosa_Calcolo As ClGlobal.E_COSA_CALCOLO
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(Cosa_Calcolo)
        ' Nearly every field below reads this object: energy demands, renewable shares, limits,
        ' net surface and the plant lists.
        Dim CalcoliOUTPUT As New Archivi.clCertificazione_OUTPUT("", Me.folderTemp, GUID_Certificazione, False, False, False, False, "", Cosa_Calcolo, False)
        CalcoliOUTPUT.CaricaDaXML()

        ' This second set is always loaded as the Legge90_STATO_DI_FATTO calculation. Its only use
        ' is as the last argument to LIMITE_Legge90_EpLimiteCorrettoFonteRinnovabile for the
        ' corrected Ep limit.
        Dim CalcoliOUTPUT_SoloimpiantoACS As New Archivi.clCertificazione_OUTPUT("", Me.folderTemp, GUID_Certificazione, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
        CalcoliOUTPUT_SoloimpiantoACS.CaricaDaXML()

        '' Ricerca Pompa di calore
        Dim POMPA_DI_CALORE_PRESENTE As Boolean = False

        ' These start at 0 and keep 0 unless the photovoltaic call below sets them. They feed the
        ' PHV, PFOTO and corrected-Ep fields.
        Dim PHVpotenzaEffettiva, PHVsuperficieLorda, PHVfabbisognoAnnuo As Double

        Dim VER_Solare_fotovoltaico As String
        ' Becomes True when any compression heat pump or hybrid boiler in the VER_PDC_REN table
        ' shows positive seasonal energy. It then decides which of PDCER1 and PDCER2 gets the X.
        Dim VERIFICATO_Legge90_PHVpotenzaMinima As Boolean = False


        ' The heating plants are searched first, and the hot-water plants only if no match is
        ' found there. A direct-fired absorption heat pump in either list hides the QrGL minimum
        ' and its verdict. The flag is also passed to the corrected-Ep test.
        For Each CenTer As Archivi.cl_CentraleTermica In CalcoliOUTPUT.CentraliTermiche_H
            If CenTer.generatori_DB.UsoCategoria(Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO) Then POMPA_DI_CALORE_PRESENTE = True
        Next
        If POMPA_DI_CALORE_PRESENTE = False Then
            For Each CenTer As Archivi.cl_CentraleTermica In CalcoliOUTPUT.CentraliTermiche_W
                If CenTer.generatori_DB.UsoCategoria(Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO) Then POMPA_DI_CALORE_PRESENTE = True
            Next
        End If

        ' The last Boolean argument tells whether this certification is the building's own.
        ' VerificatoLegge90 is local to this block.
        With Me.Edificio.SolariFotovoltaici
            Dim VerificatoLegge90 = False
            .PHVpotenzaEffettiva_PHVsLorda_PHVfabbisognoAnnuo(PHVpotenzaEffettiva, PHVfabbisognoAnnuo, PHVsuperficieLorda, VerificatoLegge90, GUID_Certificazione, GUID_Certificazione = Me.Edificio.GUID, Me.folderTemp)
        End With

        VER_Solare_fotovoltaico = String.Empty

        Dim i As Integer
        Dim Qos_POMPE_FER_annuo As Double
        ' Fields are read in document order. Values that one field stores for another, such as
        ' VER_Solare_fotovoltaico, are only seen by fields that come after it.
        For Each appField As ApplicationField In txText.ApplicationFields
            ' Fields before PosizStart belong to the text that was already in the document. Only
            ' those loaded from the template are filled.
            If appField.Start >= PosizStart Then
                ' The name is upper-cased, and so is each Case string, so matching ignores case.
                ' Plain literals match only because they are already written in capitals.
                Select Case appField.Parameters(0).ToUpper
                    Case "EdificioImpianto".ToUpper
                        Dim Dicitura As String
                        Dicitura = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(Edificio, GUID_Certificazione)
                        appField.Text = Dicitura
                    Case "QrW".ToUpper
                        appField.Text = Format(CalcoliOUTPUT.QrW, "#,##0.0")
                        ' This runs after the value is written and replaces it with "-" when the
                        ' building has no hot-water plant or Ep_invol_W is 0. The QrW minimum and
                        ' verdict below repeat this same override.
                        If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 OrElse CalcoliOUTPUT.Ep_invol_W = 0 Then appField.Text = "-"
                    Case "QrW_Minima".ToUpper
                        ' The minimum appears only when either check is required, the DLgs28 one
                        ' or the DLgs199 one; otherwise the field shows "-".
                        If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199 Then appField.Text = Format(LIMITE_QrW_Minima, "#,##0.0") Else appField.Text = "-"
                        If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 OrElse CalcoliOUTPUT.Ep_invol_W = 0 Then appField.Text = "-"
                    Case "QrW_Verifica".ToUpper
                        If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199 Then
                            ' The verdict passes when the value reaches the minimum, as in 55.0
                            ' against a limit of 50.0. A value of 49.9 gives Non verificato.
                            If CalcoliOUTPUT.QrW >= LIMITE_QrW_Minima Then appField.Text = "Verificato" Else appField.Text = "Non verificato"
                        Else
                            appField.Text = "-"
                        End If
                        If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 OrElse CalcoliOUTPUT.Ep_invol_W = 0 Then appField.Text = "-"
                    Case "QrGL".ToUpper
                        appField.Text = Format(CalcoliOUTPUT.Qrgl, "#,##0.0")
                    Case "QrGL_Minima".ToUpper
                        ' Both terms are evaluated because this uses And, not AndAlso. A
                        ' direct-fired absorption heat pump makes the field "-" even when the
                        ' checks are required.
                        If (md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 _
                            OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199) _
                            And POMPA_DI_CALORE_PRESENTE = False Then
                            appField.Text = Format(LIMITE_QrGL_Minima, "#,##0.0")
                        Else
                            appField.Text = "-"
                        End If
                    Case "QrGL_Verifica".ToUpper
                        If (md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199) And POMPA_DI_CALORE_PRESENTE = False Then
                            If CalcoliOUTPUT.Qrgl >= LIMITE_QrGL_Minima Then appField.Text = "Verificato" Else appField.Text = "Non verificato"
                        Else
                            appField.Text = "-"
                        End If
                    Case "PHVpotenzaEffettiva".ToUpper
                        appField.Text = Format(PHVpotenzaEffettiva, "#,##0.00")
                    Case "PHVpotenzaMinima".ToUpper
                        ' The minimum photovoltaic power is derived from the annual demand
                        ' returned by the photovoltaic call and from the certification.
                        ' PHVpotenza_Verifica recomputes it the same way.
                        If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199 Then appField.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_PotenzaMinima_PHV(PHVfabbisognoAnnuo, GUID_Certificazione), "#,##0.0") Else appField.Text = "-"
                    Case "PHVpotenza_Verifica".ToUpper
                        If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199 Then
                            If PHVpotenzaEffettiva >= md_VerificheDiLegge.LIMITE_Legge90_PotenzaMinima_PHV(PHVfabbisognoAnnuo, GUID_Certificazione) Then appField.Text = "Verificato" Else appField.Text = "Non verificato"
                        Else
                            appField.Text = "-"
                        End If
                    Case "EpGL_nren".ToUpper
                        appField.Text = Format(CalcoliOUTPUT.Ep_gl_nren, "#,##0.0")
                    Case "Ep_GL_Limite_nren_Corretto".ToUpper
                        ' The corrected limit is shown only when a check is required and the
                        ' helper agrees it applies. The helper is given the heat pump flag, Qrgl,
                        ' the photovoltaic power and the annual demand.
                        If (md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199) AndAlso md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpiLimiteCorrettoFonteRinnovabile(POMPA_DI_CALORE_PRESENTE, CalcoliOUTPUT.Qrgl, PHVpotenzaEffettiva, PHVfabbisognoAnnuo, CalcoliOUTPUT.GUID_Certificazione) Then
                            appField.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_EpLimiteCorrettoFonteRinnovabile(CalcoliOUTPUT.Qrgl, PHVpotenzaEffettiva, PHVfabbisognoAnnuo, CalcoliOUTPUT.Ep_gl_Limite_nren_PRO, CalcoliOUTPUT_SoloimpiantoACS), "#,##0.0")
                        Else
                            appField.Text = "-"
                        End If
                    Case "EpGL_nren_Verifica".ToUpper
                        If (md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199) AndAlso md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpiLimiteCorrettoFonteRinnovabile(POMPA_DI_CALORE_PRESENTE, CalcoliOUTPUT.Qrgl, PHVpotenzaEffettiva, PHVfabbisognoAnnuo, CalcoliOUTPUT.GUID_Certificazione) Then
                            ' This check runs the other way from the renewable ones: it passes
                            ' when consumption is at or below the limit. For example, 80.0 against
                            ' 85.0 gives Verificato.
                            If CalcoliOUTPUT.Ep_gl_nren <= md_VerificheDiLegge.LIMITE_Legge90_EpLimiteCorrettoFonteRinnovabile(CalcoliOUTPUT.Qrgl, PHVpotenzaEffettiva, PHVfabbisognoAnnuo, CalcoliOUTPUT.Ep_gl_Limite_nren_PRO, CalcoliOUTPUT_SoloimpiantoACS) Then appField.Text = "Verificato" Else appField.Text = "Non verificato"
                        Else
                            appField.Text = "-"
                        End If
                    Case "AMB_NC_SI"
                        ' X for a new building, a blank space otherwise. It is one of three boxes
                        ' that together mark the scope of intervention.
                        If progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.nuova_costruzione Then
                            appField.Text = "X"
                        Else
                            appField.Text = " "
                        End If
                    Case "AMB_RISTR_SI"
                        appField.Text = " "
                        ' X only for total renovation or energy requalification with a heated net
                        ' surface of at least 1000. For example, 1200 gives X and 800 leaves the
                        ' box blank.
                        If progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale Or progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.riqualificazione_energetica Then
                            'SE LA SNetta è >= a 1000 mq
                            'allora impostate entrambe le X
                            If CalcoliOUTPUT.SNetta_H >= 1000 Then
                                appField.Text = "X"
                            End If
                        End If
                    Case "AMB_NC_RISTR_NO"
                        ' This box is the complement of the two above. It starts as X and is
                        ' blanked when either of the others would get its X, so requalification
                        ' with a surface of 800 keeps the X here.
                        appField.Text = "X"
                        If progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.nuova_costruzione Then
                            appField.Text = " "
                        Else
                            If progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale Or progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.riqualificazione_energetica Then
                                'SE LA SNetta è >= a 1000 mq
                                'allora impostate entrambe le X
                                If CalcoliOUTPUT.SNetta_H >= 1000 Then
                                    appField.Text = " "
                                End If
                            End If
                        End If
                    ' The free-text description fields are emptied so the template placeholder
                    ' text does not appear.
                    Case "DESCIMP_FER_W"
                        appField.Text = ""
                    Case "QPW_REN"
                        ' Each total is divided by 3.6 and shown with two decimals. For example,
                        ' 36 is printed as 10.00.
                        appField.Text = (CalcoliOUTPUT.Qp_W_ren / 3.6).ToString("N2")
                    Case "QPW"
                        appField.Text = (CalcoliOUTPUT.Qp_W_tot / 3.6).ToString("N2")
                    Case "DESCIMP_FER"
                        appField.Text = ""

                    Case "QPGL_REN"
                        appField.Text = (CalcoliOUTPUT.Qp_gl_ren / 3.6).ToString("N2")
                    Case "QPGL"
                        appField.Text = (CalcoliOUTPUT.Qp_gl_tot / 3.6).ToString("N2")
                    Case "VER_FER_SI"
                        appField.Text = " "
                        ' SI appears as soon as any renewable primary energy is present, and a
                        ' blank space when it is 0.
                        If CalcoliOUTPUT.Qp_gl_ren > 0 Then
                            appField.Text = "SI"
                        End If

                    Case "PAN_SOL_INT_SI"
                        appField.Text = " "
                    Case "DESCIMP_FER_COMP"
                        appField.Text = ""
                    Case "VER_BIOMASSA_RENDUTILE_SI"
                        ' Both biomass answers come from Emilia Romagna helper methods. The second
                        ' one also uses the certification and the loaded results.
                        appField.Text = EMILIAROMAGNA_VerificaBiomassa_Limiti()
                    Case "VER_BIOMASSA_TRASM_SI"
                        appField.Text = EMILIAROMAGNA_VerificaBiomassa_U(GUID_Certificazione, CalcoliOUTPUT)
                    Case "DESC_FER_ELET_ALTERN"
                        appField.Text = ""

                    Case "PFOTO".ToUpper
                        ' Outside Emilia Romagna and Aosta the field is not written and keeps its
                        ' template text. The same holds for VERPFOTO and EPGLTOT.
                        If progettoCorrente.IsEmiliaRomagna OrElse progettoCorrente.IsAosta Then appField.Text = Format(PHVpotenzaEffettiva, "#,##0.00")
                    Case "PFOTO_MIN".ToUpper
                        ' This field computes the answer that VERPFOTO prints. Without
                        ' photovoltaics the answer stays NA. If VERPFOTO comes before this field
                        ' in the template, it prints an empty string.
                        VER_Solare_fotovoltaico = "NA"
                        If progettoCorrente.IsEmiliaRomagna OrElse progettoCorrente.IsAosta Then
                            If CalcoliOUTPUT.boolUsoSolareFotovoltaico Then
                                appField.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_PotenzaMinima_PHV(PHVfabbisognoAnnuo, GUID_Certificazione), "#,##0.00")
                                ' For example, an actual power of 3.00 against a minimum of 2.50
                                ' gives SI.
                                If PHVpotenzaEffettiva >= md_VerificheDiLegge.LIMITE_Legge90_PotenzaMinima_PHV(PHVfabbisognoAnnuo, GUID_Certificazione) Then VER_Solare_fotovoltaico = "SI" Else VER_Solare_fotovoltaico = "NO"
                            Else
                                appField.Text = "-"
                            End If
                        End If
                    Case "VERPFOTO".ToUpper
                        If progettoCorrente.IsEmiliaRomagna OrElse progettoCorrente.IsAosta Then appField.Text = VER_Solare_fotovoltaico
                    Case "EPGLTOT".ToUpper
                        If progettoCorrente.IsEmiliaRomagna OrElse progettoCorrente.IsAosta Then appField.Text = CalcoliOUTPUT.Ep_gl_tot.ToString("N2")
                    Case "EPGLTOT_LIM".ToUpper
                        ' Unlike EPGLTOT, the limit and its verdict are filled for every decree.
                        ' SI means the total does not exceed the limit.
                        appField.Text = CalcoliOUTPUT.Ep_gl_Limite_tot_PRO.ToString("N2")
                    Case "VEREPGLTOT".ToUpper
                        If CalcoliOUTPUT.Ep_gl_Limite_tot_PRO >= CalcoliOUTPUT.Ep_gl_tot Then appField.Text = "SI" Else appField.Text = "NO"
                    ' Builds a table with one row per compression heat pump or hybrid boiler. The
                    ' rows come from the heating plants first and then the hot-water plants.
                    Case "VER_PDC_REN"
                        appField.Text = ""
                        Dim DescrizioneImpiantoEnergiaRinnovabile_righe As New List(Of String)
                        Dim riga As Integer
                        Dim testoLime() As String
                        ' Pass 1 reads the heating plants and pass 2 the hot-water plants. i
                        ' counts the rows collected across both passes.
                        For Passaggi As Integer = 1 To 2
                            Select Case Passaggi
                                Case 1
                                    For Each CenTer As Archivi.cl_CentraleTermica In CalcoliOUTPUT.CentraliTermiche_H
                                        For Generatore As Integer = 0 To CenTer.generatori_XML.Count - 1
                                            Dim generatori_DB As clGeneratore_DB = CenTer.generatori_DB.FindByGUID_XML(CenTer.generatori_XML(Generatore).GUID_XML)
                                            Dim Calcoli As Archivi.clGeneratore_Calcolo_2013 = CenTer.generatori_CALCOLO.FindBy_ID_DB(generatori_DB.ID)
                                            If CenTer.generatori_XML(Generatore).categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or CenTer.generatori_XML(Generatore).categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA Then
                                                i += 1
                                                Qos_POMPE_FER_annuo = 0
                                                ' Seasonal output is added only for the services the
                                                ' generator provides. For example, 72 for heating
                                                ' plus 36 for hot water, divided by 3.6, gives
                                                ' 30.00.
                                                If CenTer.generatori_XML(Generatore).Serve_H Then Qos_POMPE_FER_annuo += CenTer.generatori_CALCOLO(Generatore).outH.Qos_POMPE_Stagionale
                                                If CenTer.generatori_XML(Generatore).Serve_W Then Qos_POMPE_FER_annuo += CenTer.generatori_CALCOLO(Generatore).outW.Qos_POMPE_Stagionale
                                                Qos_POMPE_FER_annuo /= 3.6

                                                Dim genX As clGeneratoreBase_XML = CenTer.generatori_XML(Generatore)
                                                ' Each row packs seven columns separated by pipes:
                                                ' name, fuel, four empty columns and the annual
                                                ' value. The split at the table step assumes the
                                                ' name and the fuel contain no pipe.
                                                DescrizioneImpiantoEnergiaRinnovabile_righe.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}", genX.NomeGeneratore, genX.Combustibile, "", "", "", "", Qos_POMPE_FER_annuo.ToString("N2")))
                                                genX = Nothing
                                                ' Any single generator with positive renewable
                                                ' energy sets the flag. Later generators with 0 do
                                                ' not clear it.
                                                If Qos_POMPE_FER_annuo > 0 Then VERIFICATO_Legge90_PHVpotenzaMinima = True
                                            End If
                                        Next
                                    Next
                                ' Same per-generator logic as pass 1, applied to the hot-water
                                ' plants.
                                Case 2
                                    For Each CenTer As Archivi.cl_CentraleTermica In CalcoliOUTPUT.CentraliTermiche_W
                                        For Generatore As Integer = 0 To CenTer.generatori_XML.Count - 1
                                            Dim generatori_DB As clGeneratore_DB = CenTer.generatori_DB.FindByGUID_XML(CenTer.generatori_XML(Generatore).GUID_XML)
                                            Dim Calcoli As Archivi.clGeneratore_Calcolo_2013 = CenTer.generatori_CALCOLO.FindBy_ID_DB(generatori_DB.ID)
                                            If CenTer.generatori_XML(Generatore).categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or CenTer.generatori_XML(Generatore).categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA Then
                                                i += 1
                                                Qos_POMPE_FER_annuo = 0
                                                If CenTer.generatori_XML(Generatore).Serve_H Then Qos_POMPE_FER_annuo += CenTer.generatori_CALCOLO(Generatore).outH.Qos_POMPE_Stagionale
                                                If CenTer.generatori_XML(Generatore).Serve_W Then Qos_POMPE_FER_annuo += CenTer.generatori_CALCOLO(Generatore).outW.Qos_POMPE_Stagionale
                                                Qos_POMPE_FER_annuo /= 3.6
                                                Dim genX As clGeneratoreBase_XML = CenTer.generatori_XML(Generatore)
                                                DescrizioneImpiantoEnergiaRinnovabile_righe.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}", genX.NomeGeneratore, genX.Combustibile, "", "", "", "", Qos_POMPE_FER_annuo.ToString("N2")))
                                                genX = Nothing
                                                If Qos_POMPE_FER_annuo > 0 Then VERIFICATO_Legge90_PHVpotenzaMinima = True
                                            End If
                                        Next
                                    Next
                                ' The third pass would walk the heating plants again and add every
                                ' heat pump a second time with only its hot-water share (outW),
                                ' without checking Serve_W. The loop stops at pass 2, so it does
                                ' not run.
                                Case 3
                                    For Each CenTer As Archivi.cl_CentraleTermica In CalcoliOUTPUT.CentraliTermiche_H
                                        For Generatore As Integer = 0 To CenTer.generatori_XML.Count - 1
                                            Dim generatori_DB As clGeneratore_DB = CenTer.generatori_DB.FindByGUID_XML(CenTer.generatori_XML(Generatore).GUID_XML)
                                            Dim Calcoli As Archivi.clGeneratore_Calcolo_2013 = CenTer.generatori_CALCOLO.FindBy_ID_DB(generatori_DB.ID)
                                            If CenTer.generatori_XML(Generatore).categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or CenTer.generatori_XML(Generatore).categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA Then
                                                i += 1
                                                Qos_POMPE_FER_annuo = 0
                                                Qos_POMPE_FER_annuo += CenTer.generatori_CALCOLO(Generatore).outW.Qos_POMPE_Stagionale
                                                Qos_POMPE_FER_annuo /= 3.6
                                                Dim genX As clGeneratoreBase_XML = CenTer.generatori_XML(Generatore)
                                                DescrizioneImpiantoEnergiaRinnovabile_righe.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}", genX.NomeGeneratore, genX.Combustibile, "", "", "", "", Qos_POMPE_FER_annuo.ToString("N2")))
                                                genX = Nothing
                                                If Qos_POMPE_FER_annuo > 0 Then VERIFICATO_Legge90_PHVpotenzaMinima = True
                                            End If
                                        Next
                                    Next
                            End Select
                            ' This assignment runs after every pass and keeps any True the loop
                            ' set, so the flag is True if any heat pump reached has renewable energy.
                            ' When a pass finds no heat pump, Qos_POMPE_FER_annuo still holds its
                            ' previous value. With no heat pumps at all it stays 0 and the flag is
                            ' False.
                            VERIFICATO_Legge90_PHVpotenzaMinima = VERIFICATO_Legge90_PHVpotenzaMinima OrElse Qos_POMPE_FER_annuo > 0
                        Next
                        ' Moving the input position to the field puts the cursor inside the
                        ' template table. GetItem without arguments then returns the table at that
                        ' position.
                        txText.InputPosition = New TXTextControl.InputPosition(appField.Start)
                        Dim tabella As TXTextControl.Table = txText.Tables.GetItem()

                        ' The template provides one data row. For example, i = 3 adds 2 rows after
                        ' it. With 0 or 1 generators nothing is added.
                        If i > 1 Then tabella.Rows.Add(TableAddPosition.After, i - 1)

                        ' Row 1 is left as in the template, and the list fills rows from 2 down in
                        ' collection order.
                        riga = 2
                        For n As Integer = 0 To DescrizioneImpiantoEnergiaRinnovabile_righe.Count - 1
                            testoLime = DescrizioneImpiantoEnergiaRinnovabile_righe(n).Split("|"c)
                            ' Each alignment line applies to the selection left by the cell write
                            ' just before it, so it formats that cell.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, testoLime(0))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, testoLime(1))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 3, testoLime(2))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, testoLime(3))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 5, testoLime(4))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 6, testoLime(5))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 7, testoLime(6))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            riga += 1
                        Next

                    Case "PDCER1"
                        ' The two boxes are mutually exclusive and read the flag set by
                        ' VER_PDC_REN. If that field comes later in the template, or is missing,
                        ' the flag is False and PDCER2 gets the X.
                        appField.Text = IIf(VERIFICATO_Legge90_PHVpotenzaMinima, "X", "  ")
                    Case "PDCER2"
                        appField.Text = IIf(VERIFICATO_Legge90_PHVpotenzaMinima, "  ", "X")
                    ' The end marker is emptied and a zero-length selection is placed at its
                    ' start. Whatever the caller inserts next lands where the checks section ends.
                    Case "fine_Verifiche".ToUpper
                        appField.Text = ""
                        txText.Selection.Start = appField.Start
                        txText.Selection.Length = 0
                End Select
            End If
        Next

        ' Drops this method's reference to the main result set. The second set is left to go out
        ' of scope.
        CalcoliOUTPUT = Nothing

    End Sub

End Class
End Namespace
