' Fills a copy of the renewable-source verification template for one certification and saves it as
' a new document in the temporary folder. The certification's calculation output is loaded twice,
' once for the current calculation kind and once for the existing-state calculation, which is
' needed for the corrected energy limit. Solar thermal use, photovoltaic power and area are worked
' out once before any field is touched. Each application field in the template is then matched by
' its first parameter and given a number, a verdict ("Verificato", "Non verificato", "SI", "NO",
' "X") or "-" when no check applies. Some fields read flags that earlier fields in the same pass
' set, so their order in the template matters.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti

Namespace Elementi

    Partial Public Class Relazione

        Private Sub SostituisciCampi_Verifiche_dlgs28_2014_Legge90_UI(ByVal GUID_Certificazione As String, Optional ByVal primofile As Boolean = False)
            ' With this setting, any statement that throws is skipped and the next one runs. A
            ' field whose value fails to compute keeps its template text, and the file is still
            ' saved.
            On Error Resume Next

            Dim Percorso_TXT As String
            ' Emilia-Romagna and Valle d'Aosta each have their own template. The NAEVLARIX decree
            ' and every other decree share the generic template.
            Select Case prog.Decreto
                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    Percorso_TXT = IO.Path.Combine(Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_ER_Verifiche_dlgs28_INPUT)
                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    Percorso_TXT = IO.Path.Combine(Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_VA_Verifiche_dlgs28_INPUT)
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    Percorso_TXT = IO.Path.Combine(Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_Verifiche_dlgs28_INPUT)
                Case Else
                    Percorso_TXT = IO.Path.Combine(Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_Verifiche_dlgs28_INPUT)
            End Select


            Dim txOBJ As New TXTextControl.TextControl

            ' Creating the control's handle lets this control load, edit and save a document
            ' without ever being shown on a form.
            txOBJ.CreateControl()

            Call GestoreTxtControl.CaricaFile(txOBJ, Percorso_TXT, False)

            ' Moves the caret to the document start before the fields are processed.
            txOBJ.Selection.Start = 0

            '-----------------------------------------------------------------------------------------------------------------
            ' carico output Certificazione
            '-----------------------------------------------------------------------------------------------------------------
            Dim Cosa As ClGlobal.E_COSA_CALCOLO

            ' Cosa is passed here before the first output object is built with it. That object
            ' therefore loads the output of whichever calculation kind Cosa names.
            ClGlobal.OutputXML_IMPIANTO_ParametriDefault(Cosa)

            Dim Certificazione_OUTPUT As clCertificazione_OUTPUT

            Certificazione_OUTPUT = New clCertificazione_OUTPUT("", Me.folderTemp, GUID_Certificazione, False, False, False, False, "", Cosa, False)
            Call Certificazione_OUTPUT.CaricaDaXML()

            Dim Certificazione_OUTPUT_PRO As clCertificazione_OUTPUT
            ' The second output object always loads the existing-state (stato di fatto)
            ' calculation. It is passed to the corrected-limit formula for EpGL.
            Certificazione_OUTPUT_PRO = New clCertificazione_OUTPUT("", Me.folderTemp, GUID_Certificazione, False, False, False, False, "", E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            Call Certificazione_OUTPUT_PRO.CaricaDaXML()
            '------------------------------------------------------------------------
            ' controllo per individuare generatore
            ' a combustibile o solare termico
            '------------------------------------------------------------------------
            Dim boolDaVerificareSolareTermico As Boolean = False

            ' Heating plants are scanned first. Cooling-water plants are checked only when no
            ' heating plant uses solar thermal, since one match is enough. When the flag is true,
            ' the QrGL minimum and verification fields print "-".
            For Each CT As Archivi.cl_CentraleTermica In Certificazione_OUTPUT.CentraliTermiche_H

                If CT.generatori_DB.UsoCategoria(Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Solare_Termico) Then

                    boolDaVerificareSolareTermico = True

                End If

            Next
            If Not boolDaVerificareSolareTermico Then

                For Each CT As Archivi.cl_CentraleTermica In Certificazione_OUTPUT.CentraliTermiche_W

                    If CT.generatori_DB.UsoCategoria(Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Solare_Termico) Then

                        boolDaVerificareSolareTermico = True

                    End If

                Next

            End If

            '-----------------------------------------------------------------------------------------------------------------
            Dim PHVpotenzaEffettiva As Double
            Dim PHVpotenzaMinima As Double
            Dim PHVsLorda As Double
            Dim boolPdcRinnovabile As Boolean
            ' The flag argument is true only when the certification GUID is the building's own
            ' GUID. Effective PV power and gross area come back from this call and feed every PHV
            ' and corrected-limit field below.
            Call Edificio.SolariFotovoltaici.PHVpotenzaEffettiva_PHVsLorda_PHVfabbisognoAnnuo(PHVpotenzaEffettiva, PHVsLorda, PHVpotenzaMinima, False, GUID_Certificazione, GUID_Certificazione = Edificio.GUID, Me.folderTemp)

            ' PFOTO_MIN sets this value and VERPFOTO prints it. It stays empty if VERPFOTO comes
            ' before PFOTO_MIN in the template.
            Dim PHVverificatoSN As String = String.Empty

            ' Fields are visited in document order. Each field's first parameter is uppercased, so
            ' template tags match regardless of case. The field's text is then replaced in place.
            For Each f As TXTextControl.ApplicationField In txOBJ.ApplicationFields


                'sostituisce tag principali
                Select Case f.Parameters(0).ToUpper

                    Case "EdificioImpianto".ToUpper

                        Dim NOME_Impianto As String = nome_Impianto_RISCALDAMENTO_2013(Me.Edificio, GUID_Certificazione)

                        f.Text = NOME_Impianto

                    Case "QrW".ToUpper

                        ' Formats with group separators and one decimal, so 12345.67 becomes
                        ' "12,345.7" (separators follow the current culture).
                        f.Text = Format(Certificazione_OUTPUT.QrW, "#,##0.0")


                    Case "QrW_Minima".ToUpper

                        ' The minimum is shown only when Legge 90 requires the DLgs28 or the
                        ' DLgs199 check. Otherwise the field prints "-".
                        If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199 Then
                            f.Text = Format(md_VerificheDiLegge.LIMITE_QrW_Minima, "#,##0.0")
                        Else
                            f.Text = "-"
                        End If

                    Case "QrW_Verifica".ToUpper
                        If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199 Then
                            ' The value passes when it is at least the minimum, equality included.
                            ' For example, QrW 50.0 against limit 50.0 gives "Verificato".
                            If Certificazione_OUTPUT.QrW >= md_VerificheDiLegge.LIMITE_QrW_Minima Then
                                f.Text = "Verificato"
                            Else
                                f.Text = "Non verificato"
                            End If
                        Else
                            f.Text = "-"
                        End If

                    Case "QrGL".ToUpper
                        f.Text = Format(Certificazione_OUTPUT.Qrgl, "#,##0.0")


                    Case "QrGL_Minima".ToUpper


                        ' Besides the legal check, the QrGL minimum applies only when no plant
                        ' uses solar thermal.
                        If (md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199) And (Not boolDaVerificareSolareTermico) Then

                            f.Text = Format(md_VerificheDiLegge.LIMITE_QrGL_Minima, "#,##0.0")

                        Else

                            f.Text = "-"

                        End If

                    Case "QrGL_Verifica".ToUpper

                        If (md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199) And (Not boolDaVerificareSolareTermico) Then

                            If Certificazione_OUTPUT.Qrgl >= md_VerificheDiLegge.LIMITE_QrGL_Minima Then
                                f.Text = "Verificato"
                            Else
                                f.Text = "Non verificato"
                            End If

                        Else

                            f.Text = "-"

                        End If


                    Case "PHVpotenzaEffettiva".ToUpper

                        f.Text = Format(PHVpotenzaEffettiva, "#,##0.00")

                    Case "PHVpotenzaMinima".ToUpper
                        If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199 Then
                            ' The PV minimum is recomputed from the gross area and the
                            ' certification each time it is needed, here and in
                            ' PHVpotenza_Verifica and PFOTO_MIN.
                            f.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_PotenzaMinima_PHV(PHVsLorda, GUID_Certificazione), "#,##0.0")

                        Else
                            f.Text = "-"
                        End If
                    Case "PHVpotenza_Verifica".ToUpper
                        If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199 Then
                            If PHVpotenzaEffettiva >= md_VerificheDiLegge.LIMITE_Legge90_PotenzaMinima_PHV(PHVsLorda, GUID_Certificazione) Then
                                f.Text = "Verificato"
                            Else
                                f.Text = "Non verificato"
                            End If
                        Else
                            f.Text = "-"
                        End If



                    Case "EpGL_nren".ToUpper()
                        f.Text = Format(Certificazione_OUTPUT.Ep_gl_nren, "#,##0.0")


                    Case "Ep_GL_Limite_nren_Corretto".ToUpper

                        ' The corrected limit is printed only if a DLgs28/DLgs199 check is
                        ' required and the renewable-correction test also accepts the inputs.
                        ' Those inputs are the solar thermal flag, QrGL, PV power, PV area and the
                        ' certification GUID.
                        If (md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199) AndAlso md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpiLimiteCorrettoFonteRinnovabile(boolDaVerificareSolareTermico, Certificazione_OUTPUT.Qrgl, PHVpotenzaEffettiva, PHVsLorda, Certificazione_OUTPUT.GUID_Certificazione) Then
                            'SE l'edificio NON RICHIEDE VERIFICA DLgs28/2011
                            'allora il DLgs199/2021 restituisce TRUE ma poi il diagramma calcola il limite MINIMO per Residenziale come se fosse stato verificato DLgs28/2011

                            f.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_EpLimiteCorrettoFonteRinnovabile(Certificazione_OUTPUT.Qrgl, PHVpotenzaEffettiva, PHVsLorda, Certificazione_OUTPUT.Ep_gl_Limite_nren_PRO, Certificazione_OUTPUT_PRO), "#,##0.0")


                        Else

                            f.Text = "-"

                        End If


                    Case "EpGL_nren_Verifica".ToUpper()
                        If (md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199) AndAlso md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpiLimiteCorrettoFonteRinnovabile(boolDaVerificareSolareTermico, Certificazione_OUTPUT.Qrgl, PHVpotenzaEffettiva, PHVsLorda, Certificazione_OUTPUT.GUID_Certificazione) Then
                            'SE l'edificio NON RICHIEDE VERIFICA DLgs28/2011
                            'allora il DLgs199/2021 restituisce TRUE ma poi il diagramma calcola il limite MINIMO per Residenziale come se fosse stato verificato DLgs28/2011
                            If Certificazione_OUTPUT.Ep_gl_nren <= md_VerificheDiLegge.LIMITE_Legge90_EpLimiteCorrettoFonteRinnovabile(Certificazione_OUTPUT.Qrgl, PHVpotenzaEffettiva, PHVsLorda, Certificazione_OUTPUT.Ep_gl_Limite_nren_PRO, Certificazione_OUTPUT_PRO) Then
                                f.Text = "Verificato"
                            Else
                                f.Text = "Non verificato"
                            End If
                        Else
                            f.Text = "-"
                        End If



                    Case "AMB_NC_SI"
                        ' AMB_NC_SI, AMB_RISTR_SI and AMB_NC_RISTR_NO form a set where exactly one
                        ' gets "X". That is new construction, or a qualifying renovation, or
                        ' neither.
                        If progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione Then
                            f.Text = "X"
                        Else
                            f.Text = " "
                        End If


                    Case "AMB_RISTR_SI"
                        f.Text = " "

                        ' A total renovation, or a partial one with enlargement, is ticked only
                        ' when the heated net area is at least 1000. For example, 999.9 leaves the
                        ' box blank.
                        If progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale Or progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Ristruttuazoine_parziale_con_ampliamento Then
                            If Certificazione_OUTPUT.SNetta_H >= 1000 Then
                                f.Text = "X"
                            End If
                        End If

                    Case "AMB_NC_RISTR_NO"

                        ' Starts as ticked and is cleared in the two cases that tick one of the
                        ' other boxes. A renovation under 1000 therefore still shows "X" here.
                        f.Text = "X"

                        If progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione Then
                            f.Text = " "
                        Else
                            If progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale Or progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Ristruttuazoine_parziale_con_ampliamento Then

                                If Certificazione_OUTPUT.SNetta_H >= 1000 Then
                                    f.Text = " "
                                End If
                            End If

                        End If

                    Case "DESCIMP_FER_W"
                        ' These description fields are always blanked, so any placeholder text in
                        ' the template is removed.
                        f.Text = ""

                    Case "QPW_REN"

                        ' Each primary energy amount is divided by 3.6 and printed with two
                        ' decimals. For example, 360 becomes "100.00".
                        f.Text = (Certificazione_OUTPUT.Qp_W_ren / 3.6).ToString("N2")


                    Case "QPW"

                        f.Text = (Certificazione_OUTPUT.Qp_W_tot / 3.6).ToString("N2")

                    Case "DESCIMP_FER"

                        f.Text = ""


                    Case "QPGL_REN"

                        f.Text = (Certificazione_OUTPUT.Qp_gl_ren / 3.6).ToString("N2")
                    Case "QPGL"

                        f.Text = (Certificazione_OUTPUT.Qp_gl_tot / 3.6).ToString("N2")

                    Case "VER_FER_SI"
                        f.Text = " "
                        ' Prints "SI" only for a positive renewable global share. Zero or a
                        ' negative value leaves a blank.
                        If Certificazione_OUTPUT.Qp_gl_ren > 0 Then
                            f.Text = "SI"
                        End If

                    Case "PAN_SOL_INT_SI"

                        f.Text = " "


                    Case "DESCIMP_FER_COMP"

                        f.Text = ""
                    Case "VER_BIOMASSA_RENDUTILE_SI"
                        ' Both biomass boxes take whatever text the Emilia-Romagna helpers return.
                        ' The transmittance check also receives the certification and its output.
                        f.Text = EMILIAROMAGNA_VerificaBiomassa_Limiti()
                    Case "VER_BIOMASSA_TRASM_SI"
                        f.Text = EMILIAROMAGNA_VerificaBiomassa_U(GUID_Certificazione, Certificazione_OUTPUT)

                    Case "DESC_FER_ELET_ALTERN"

                        f.Text = ""

                    Case "PFOTO".ToUpper
                        ' Outside Emilia-Romagna and Aosta, the PFOTO, VERPFOTO and EPGLTOT fields
                        ' are not written and keep their template text.
                        If progettoCorrente.IsEmiliaRomagna OrElse progettoCorrente.IsAosta Then
                            f.Text = Format(PHVpotenzaEffettiva, "#,##0.00")
                        End If

                    Case "PFOTO_MIN".ToUpper

                        ' Starts as "NA", so VERPFOTO prints "NA" when the region does not apply
                        ' or no photovoltaic system is used.
                        PHVverificatoSN = "NA"
                        If progettoCorrente.IsEmiliaRomagna OrElse progettoCorrente.IsAosta Then

                            If Certificazione_OUTPUT.boolUsoSolareFotovoltaico Then

                                f.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_PotenzaMinima_PHV(PHVsLorda, GUID_Certificazione), "#,##0.00")

                                If PHVpotenzaEffettiva >= md_VerificheDiLegge.LIMITE_Legge90_PotenzaMinima_PHV(PHVsLorda, GUID_Certificazione) Then
                                    PHVverificatoSN = "SI"
                                Else
                                    PHVverificatoSN = "NO"
                                End If

                            Else
                                f.Text = "-"
                            End If

                        End If

                    Case "VERPFOTO".ToUpper

                        If progettoCorrente.IsEmiliaRomagna OrElse progettoCorrente.IsAosta Then
                            f.Text = PHVverificatoSN
                        End If

                    Case "EPGLTOT".ToUpper
                        If progettoCorrente.IsEmiliaRomagna OrElse progettoCorrente.IsAosta Then
                            f.Text = Certificazione_OUTPUT.Ep_gl_tot.ToString("N2")
                        End If

                    Case "EPGLTOT_LIM".ToUpper
                        ' The total limit and its SI/NO verdict are written in every region. SI
                        ' when the limit is at least the actual total.
                        f.Text = Certificazione_OUTPUT.Ep_gl_Limite_tot_PRO.ToString("N2")

                    Case "VEREPGLTOT".ToUpper
                        If Certificazione_OUTPUT.Ep_gl_Limite_tot_PRO >= Certificazione_OUTPUT.Ep_gl_tot Then
                            f.Text = "SI"
                        Else
                            f.Text = "NO"
                        End If

                    Case "VER_PDC_REN"

                        f.Text = ""
                        ' Each heat pump found becomes one pipe-separated row: name, fuel, four
                        ' empty columns and the seasonal value. The row count and n_generatori_pdc
                        ' grow together, so they stay equal.
                        Dim a_riga As New List(Of String)
                        Dim n_generatori_pdc As Integer
                        ' Pass 1 reads heating plants and pass 2 reads DHW plants. The loop stops
                        ' at pass 2, so Case 3 (the heating plants again with only their DHW
                        ' output) does not run and no heat pump is listed twice.
                        For ValoreWfunz As Integer = 1 To 2

                            Dim QOV_solare_Stagionale As Double

                            Select Case ValoreWfunz

                                Case 1 'H
                                    For Each CT As cl_CentraleTermica In Certificazione_OUTPUT.CentraliTermiche_H
                                        For iGEN As Integer = 0 To CT.generatori_XML.Count - 1

                                            ' The seasonal values are read from generatori_CALCOLO
                                            ' by the same index iGEN. This requires the
                                            ' calculation list to follow the order of the XML
                                            ' generator list.
                                            Dim GEN_db As clGeneratore_DB = CT.generatori_DB.FindByGUID_XML(CT.generatori_XML(iGEN).GUID_XML)
                                            Dim GEN_calcolo As clGeneratore_Calcolo_2013 = CT.generatori_CALCOLO.FindBy_ID_DB(GEN_db.ID)

                                            If CT.generatori_XML(iGEN).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or CT.generatori_XML(iGEN).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then

                                                n_generatori_pdc += 1

                                                QOV_solare_Stagionale = 0

                                                ' Heating and water outputs are added only for the
                                                ' services the generator provides, then divided by
                                                ' 3.6. For example, 72 plus 36 gives 108, which
                                                ' prints as "30.00".
                                                If CT.generatori_XML(iGEN).Serve_H Then QOV_solare_Stagionale += CT.generatori_CALCOLO(iGEN).outH.Qos_POMPE_Stagionale
                                                If CT.generatori_XML(iGEN).Serve_W Then QOV_solare_Stagionale += CT.generatori_CALCOLO(iGEN).outW.Qos_POMPE_Stagionale

                                                QOV_solare_Stagionale /= 3.6

                                                With CT.generatori_XML(iGEN)

                                                    a_riga.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}", .NomeGeneratore, .Combustibile, String.Empty, String.Empty, String.Empty, String.Empty, QOV_solare_Stagionale.ToString("N2")))

                                                End With

                                                ' Any heat pump with a positive seasonal value marks
                                                ' the heat-pump share as renewable for PDCER1 and
                                                ' PDCER2.
                                                If QOV_solare_Stagionale > 0 Then
                                                    boolPdcRinnovabile = True
                                                End If

                                            End If

                                        Next
                                    Next

                                Case 2 'W
                                    For Each CT As cl_CentraleTermica In Certificazione_OUTPUT.CentraliTermiche_W
                                        For iGEN As Integer = 0 To CT.generatori_XML.Count - 1

                                            Dim GEN_db As clGeneratore_DB = CT.generatori_DB.FindByGUID_XML(CT.generatori_XML(iGEN).GUID_XML)
                                            Dim GEN_calcolo As clGeneratore_Calcolo_2013 = CT.generatori_CALCOLO.FindBy_ID_DB(GEN_db.ID)

                                            If CT.generatori_XML(iGEN).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or CT.generatori_XML(iGEN).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then

                                                n_generatori_pdc += 1

                                                QOV_solare_Stagionale = 0

                                                If CT.generatori_XML(iGEN).Serve_H Then QOV_solare_Stagionale += CT.generatori_CALCOLO(iGEN).outH.Qos_POMPE_Stagionale
                                                If CT.generatori_XML(iGEN).Serve_W Then QOV_solare_Stagionale += CT.generatori_CALCOLO(iGEN).outW.Qos_POMPE_Stagionale

                                                QOV_solare_Stagionale /= 3.6

                                                With CT.generatori_XML(iGEN)

                                                    a_riga.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}", .NomeGeneratore, .Combustibile, String.Empty, String.Empty, String.Empty, String.Empty, QOV_solare_Stagionale.ToString("N2")))

                                                End With

                                                If QOV_solare_Stagionale > 0 Then
                                                    boolPdcRinnovabile = True
                                                End If

                                            End If

                                        Next
                                    Next

                                Case 3 'S
                                    For Each CT As cl_CentraleTermica In Certificazione_OUTPUT.CentraliTermiche_H
                                        For iGEN As Integer = 0 To CT.generatori_XML.Count - 1

                                            Dim GEN_db As clGeneratore_DB = CT.generatori_DB.FindByGUID_XML(CT.generatori_XML(iGEN).GUID_XML)
                                            Dim GEN_calcolo As clGeneratore_Calcolo_2013 = CT.generatori_CALCOLO.FindBy_ID_DB(GEN_db.ID)

                                            If CT.generatori_XML(iGEN).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or CT.generatori_XML(iGEN).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then

                                                n_generatori_pdc += 1
                                                QOV_solare_Stagionale = 0

                                                QOV_solare_Stagionale += CT.generatori_CALCOLO(iGEN).outW.Qos_POMPE_Stagionale
                                                QOV_solare_Stagionale /= 3.6
                                                With CT.generatori_XML(iGEN)

                                                    a_riga.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}", .NomeGeneratore, .Combustibile, String.Empty, String.Empty, String.Empty, String.Empty, QOV_solare_Stagionale.ToString("N2")))

                                                End With

                                                If QOV_solare_Stagionale > 0 Then
                                                    boolPdcRinnovabile = True
                                                End If


                                            End If

                                        Next
                                    Next
                            End Select


                            ' Because of OrElse, once the flag is true it stays true across both
                            ' passes. The last computed seasonal value can only set it, never
                            ' clear it.
                            boolPdcRinnovabile = boolPdcRinnovabile OrElse (QOV_solare_Stagionale > 0)

                        Next

                        ' The caret is moved to the field so that the table lookup on the next
                        ' lines returns the table containing this field.
                        txOBJ.InputPosition = New TXTextControl.InputPosition(f.Start)


                        Dim tbl As TXTextControl.Table

                        tbl = txOBJ.Tables.GetItem

                        ' The template holds one data row at row 2 under a header. With 3 heat
                        ' pumps, 2 rows are added after it and rows 2 to 4 are filled. With none,
                        ' the template row stays empty.
                        If n_generatori_pdc > 1 Then
                            tbl.Rows.Add(TXTextControl.TableAddPosition.After, n_generatori_pdc - 1)
                        End If

                        Dim riga As Integer = 2

                        For i As Integer = 0 To a_riga.Count - 1

                            ' Splitting on "|" restores the seven columns in the order they were
                            ' joined. A name or fuel containing "|" would shift the later columns.
                            Dim SPLIT As String() = a_riga(i).Split("|"c)

                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(txOBJ, tbl, riga, 1, SPLIT(0)) '-------------Nome Generatore'
                            ' The alignment is set on the current selection between cell writes.
                            ' Name and fuel are left-aligned, the middle columns right-aligned,
                            ' and the value column centred.
                            txOBJ.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(txOBJ, tbl, riga, 2, SPLIT(1))   '----------Combustibile'

                            txOBJ.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(txOBJ, tbl, riga, 3, SPLIT(2))

                            txOBJ.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(txOBJ, tbl, riga, 4, SPLIT(3))

                            txOBJ.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(txOBJ, tbl, riga, 5, SPLIT(4))

                            txOBJ.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(txOBJ, tbl, riga, 6, SPLIT(5))
                            txOBJ.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(txOBJ, tbl, riga, 7, SPLIT(6))

                            txOBJ.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            riga += 1

                        Next


                    Case "PDCER1"

                        ' PDCER1 and PDCER2 are opposite boxes. They read the flag left by
                        ' VER_PDC_REN, so if they come before it in the template, PDCER2 gets "X".
                        f.Text = IIf(boolPdcRinnovabile, "X", "  ")


                    Case "PDCER2"

                        f.Text = IIf(boolPdcRinnovabile, "  ", "X")


                    Case "fine_Verifiche".ToUpper
                        ' The marker field is emptied, and the selection is collapsed to its
                        ' position before the loop moves on.
                        f.Text = ""
                        txOBJ.Selection.Start = f.Start
                        txOBJ.Selection.Length = 0


                End Select


            Next

            Certificazione_OUTPUT = Nothing

            ' The saved path is kept in a class field for later use. The name joins
            ' "Relazione_DLGS28_", the certification GUID and the document extension, so each
            ' certification gets its own file in the temporary folder.
            _NomeFileFinaleDLGS28 = IO.Path.Combine(Me.folderTemp, "Relazione_DLGS28_" & GUID_Certificazione & GestoreTxtControl.puntoESTENSIONE_DOC)

            Call GestoreTxtControl.SalvaFile(txOBJ, _NomeFileFinaleDLGS28)

            ' The text control is disposed once the document has been saved.
            txOBJ.Dispose()
            txOBJ = Nothing

        End Sub

    End Class

End Namespace
