' Produces the certificate image and data for the energy classification, runs the monthly
' district-heating generator calculation, and totals zone Qprimo values into each heating and
' cooling plant system. Epix5_Generazione_Teleriscaldamento loops the twelve months and hands each
' needed service to Epix5_Generazione_Teleriscaldamento_SingoloServizio. That method converts the
' generator demand from MJ to kWh, runs the clTeleriscaldamento calculation, and converts its
' losses and input back to MJ. The two Qprimo methods add into si.outFABB.Qprimo with +=, so each
' call adds onto whatever those arrays already hold. Every method uses On Error Resume Next, so a
' failing statement is skipped and execution continues, and the class-level swrScrivi writer is
' reopened by each Qprimo method when AbilitaTXT is set.
Imports TERMOLOG.Strumenti.DatiGenerali
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "EpiX sintetico_2017"
    ''' <summary>
    ''' Builds the certification object from outCertificazione, attaches the cached images, runs its
    ''' Certificazione step, saves the XML and, when text output is enabled, dumps the values and
    ''' class limits it used.
    ''' </summary>
    Private Sub Epix5_Certificazione_Immagini_Legge90(ByRef outCertificazione As clCertificazione_OUTPUT, Optional nomeUI_Termoautonoma As String = "")
        ' A statement that raises an error is skipped and the next one runs, so outCertificazione
        ' can be left only partly filled without any error reaching the caller.
        On Error Resume Next

        ' In an hourly calculation the method returns before creating the certification object, so
        ' Certificazione_Legge90 keeps its previous value.
        If CalcoloOrario Then Exit Sub

        'l'immagine la salvo sempre anche senza i txt
        outCertificazione.Certificazione_Legge90 = New TERMOLOG.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix(outCertificazione)

        ' The object created just above is of this type, so inside the With every member refers to
        ' that new instance.
        With CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix)

            ' Both images are held in class fields and loaded together. Only
            ' pImgPrestazioneGlobale is tested, so later calls reuse the same two images without
            ' reading the files again.
            If pImgPrestazioneGlobale Is Nothing Then
                'carico le immagini necessarie una sola volta, per il resto della costruzione uso sempre la stessa
                Dim percorso_nomefile As String = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER()
                pImgPrestazioneGlobale = Strumenti.Immagini.CaricaImmagine(percorso_nomefile)

                percorso_nomefile = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia()
                pImgConsumi = Strumenti.Immagini.CaricaImmagine(percorso_nomefile)
            End If
            .imgPrestazioneGlobale = pImgPrestazioneGlobale
            .imgConsumi = pImgConsumi
            ' Runs only after both images are attached. SalvaXML then writes the output, including
            ' the result of this step.
            .Certificazione(True, Regionale)

            outCertificazione.SalvaXML()

            If AbilitaTXT Then

                Dim nome_txt As String

                ' With a termoautonomous unit name such as "A1", the base name becomes
                ' "Certificazione_Immagini_Legge90_A1", so each unit gets its own file. An empty
                ' name keeps the plain base name.
                nome_txt = CreaNomeTxt_2013("Certificazione_Immagini_Legge90" & IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma), False)

                ' Passing False overwrites any earlier file with the same name instead of
                ' appending to it.
                Dim sw As New System.IO.StreamWriter(nome_txt & ".txt", False)

                sw.WriteLine("-Valori utilizzati per create l'immagine di CERTIFICAZIONE-")
                sw.WriteLine("Ep_invol_H: " & outCertificazione.Ep_invol_H)
                sw.WriteLine("Ep_invol_H_limite_CER: " & outCertificazione.Ep_invol_H_limite_CER)
                sw.WriteLine("Ep_invol_C: " & outCertificazione.Ep_invol_C)
                sw.WriteLine("Ep_invol_C_limite_CER: " & outCertificazione.Ep_invol_C_limite_CER)
                sw.WriteLine("Ep_gl_nren: " & outCertificazione.Ep_gl_nren)
                sw.WriteLine("Ep_gl_Limite_nren_CER: " & outCertificazione.Ep_gl_Limite_nren_CER)
                sw.WriteLine("Eta_g_H_nren: " & outCertificazione.Eta_g_H_nren)
                sw.WriteLine("Eta_g_H_limite_nren_CER: " & outCertificazione.Eta_g_H_limite_nren_CER)
                sw.WriteLine("Eta_g_W_nren: " & outCertificazione.Eta_g_W_nren)
                sw.WriteLine("Eta_g_W_limite_nren_CER: " & outCertificazione.Eta_g_W_limite_nren_CER)
                ' The cooling efficiency and its limit are written only when the building has a
                ' cooling system.
                If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
                    sw.WriteLine("Eta_g_C_nren: " & outCertificazione.Eta_g_C_nren)
                    sw.WriteLine("Eta_g_C_Limite_nren_CER: " & outCertificazione.Eta_g_C_Limite_nren_CER)
                End If
                sw.WriteLine("")
                ' The class limits are read through the clCertificazione_Immagini_Legge90 type,
                ' using the same object that Certificazione filled.
                sw.WriteLine("LimiteA4: " & CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90).LimiteA4)
                sw.WriteLine("LimiteA3: " & CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90).LimiteA3)
                sw.WriteLine("LimiteA2: " & CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90).LimiteA2)
                sw.WriteLine("LimiteA1: " & CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90).LimiteA1)
                sw.WriteLine("LimiteB: " & CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90).LimiteB)
                sw.WriteLine("LimiteC: " & CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90).LimiteC)
                sw.WriteLine("LimiteD: " & CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90).LimiteD)
                sw.WriteLine("LimiteE: " & CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90).LimiteE)
                sw.WriteLine("LimiteF: " & CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90).LimiteF)
                sw.WriteLine("")
                ' The class and the PRO class are written as their enum descriptions, not as
                ' numeric enum values.
                sw.WriteLine("Classe: " & clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90).Classe))
                sw.WriteLine("Classe PRO: " & clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(CType(outCertificazione.Certificazione_Legge90, clCertificazione_Immagini_Legge90).Classe_PRO))
                sw.Close()

            End If

        End With

    End Sub

    ''' <summary>
    ''' Chooses the generator output for one service (H, W or C) and, in months with positive
    ''' demand, fills its losses, input energy and efficiency from the district-heating calculation.
    ''' The txt header for the service is written only when the plant serves more than that one
    ''' service.
    ''' </summary>
    Private Sub Epix5_Generazione_Teleriscaldamento_SingoloServizio(ByVal CT As cl_CentraleTermica, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal gen_XML As clGeneratoreBase_XML, ByVal nMese As Integer, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByRef swrScrivi As IO.StreamWriter)
        On Error Resume Next

        Dim genCalcOut_perServizio As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                genCalcOut_perServizio = gen_CALCOLO.outH

                If Not CT.Serve_SoloH Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== H ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                genCalcOut_perServizio = gen_CALCOLO.outW
                If Not CT.Serve_SoloW Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== W ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                genCalcOut_perServizio = gen_CALCOLO.outC
                If Not CT.Serve_SoloC Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== C ==")
                End If
        End Select

        ' When a month has zero or negative demand, nothing is computed and that month's Ql_gn,
        ' Qgn_in and Etag_gn keep their previous values.
        If genCalcOut_perServizio.Qgn_out(nMese) > 0 Then

            ' The month index is set on the generator before its monthly arrays are filled and
            ' before Calcola runs.
            CType(gen_XML, clTeleriscaldamento).mese = nMese
            CType(gen_XML, clTeleriscaldamento).ThetaMese(nMese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese)
            ' The service duration is divided by 1000 before it is passed to the district-heating
            ' object.
            CType(gen_XML, clTeleriscaldamento).Durata(nMese) = genCalcOut_perServizio.Durata(nMese) / 1000

            ' Converts MJ to kWh, as the txt labels show: 360 MJ of demand becomes 100 kWh.
            CType(gen_XML, clTeleriscaldamento).Qss_out(nMese) = genCalcOut_perServizio.Qgn_out(nMese) / 3.6

            If AbilitaTXT Then swrScrivi.WriteLine("Qss_out [kWh]:" & CType(gen_XML, clTeleriscaldamento).Qss_out(nMese))

            ' Calcola works from the month, temperature, duration and Qss_out values set just
            ' above.
            CType(gen_XML, clTeleriscaldamento).Calcola()

            ' Converts the kWh results back to MJ: 10 kWh of losses becomes 36 MJ.
            genCalcOut_perServizio.Ql_gn(nMese) = CType(gen_XML, clTeleriscaldamento).Q_I_ss_env(nMese) * 3.6
            If AbilitaTXT Then swrScrivi.WriteLine("Ql gn [MJ]:" & genCalcOut_perServizio.Ql_gn(nMese))

            genCalcOut_perServizio.Qgn_in(nMese) = CType(gen_XML, clTeleriscaldamento).Q_ss_in(nMese) * 3.6
            If AbilitaTXT Then swrScrivi.WriteLine("Qgn in [MJ]:" & genCalcOut_perServizio.Qgn_in(nMese))

            ' The generation efficiency is fixed at 1 for district heating, whatever result
            ' Calcola produces.
            genCalcOut_perServizio.Etag_gn(nMese) = 1
            If AbilitaTXT Then swrScrivi.WriteLine("Etag gn: 1 (fisso)")
        End If

    End Sub

    ''' <summary>
    ''' Runs the district-heating generator for each month from 0 to 11 and dispatches by the
    ''' plant's service type. Only the H, W and HW cases call the per-service method; any other
    ''' Servizio value computes nothing.
    ''' </summary>
    Private Sub Epix5_Generazione_Teleriscaldamento(ByVal CT As cl_CentraleTermica, ByRef swrScrivi As IO.StreamWriter, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal gen_XML As clGeneratoreBase_XML)
        On Error Resume Next

        ' Gives the generator the same writer, so the lines it writes during Calcola go into the
        ' caller's text file.
        CType(gen_XML, clTeleriscaldamento).swrScrivi = swrScrivi

        For n As Integer = 0 To 11
            Dim nonCalcolare As Boolean = False
            ' A heating-only plant skips unheated months and a cooling-only plant skips uncooled
            ' months. Any other plant computes all twelve months.
            If CT.Serve_SoloH Then nonCalcolare = Not progettoCorrente.MeseRiscaldato(n)
            If CT.Serve_SoloC Then nonCalcolare = Not progettoCorrente.MeseRaffrescato(n)

            If Not nonCalcolare Then
                Select Case CT.Servizio
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        Epix5_Generazione_Teleriscaldamento_SingoloServizio(CT, gen_CALCOLO, gen_XML, n, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        Epix5_Generazione_Teleriscaldamento_SingoloServizio(CT, gen_CALCOLO, gen_XML, n, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        ' In the HW case without instantaneous-W priority, a generator that itself
                        ' serves HW is computed with a single H call. Otherwise H and W are each
                        ' computed only if the generator serves them, so a generator serving only
                        ' W gets just the W call.
                        If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False AndAlso gen_XML.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                            Epix5_Generazione_Teleriscaldamento_SingoloServizio(CT, gen_CALCOLO, gen_XML, n, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                        Else
                            If gen_XML.Serve_H Then
                                Epix5_Generazione_Teleriscaldamento_SingoloServizio(CT, gen_CALCOLO, gen_XML, n, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                            End If
                            If gen_XML.Serve_W Then
                                Epix5_Generazione_Teleriscaldamento_SingoloServizio(CT, gen_CALCOLO, gen_XML, n, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                            End If
                        End If
                End Select
            End If
        Next

    End Sub

    ''' <summary>
    ''' For each cooling plant system and each cooled month, adds the Qprimo of every cooled zone
    ''' linked to that system by GUID into si.outFABB.Qprimo(n). For example, two linked zones with
    ''' 100 and 50 add 150 to that month.
    ''' </summary>
    Private Sub Epix5_C_Qprimo_SistemiImpiantistici()
        On Error Resume Next

        If AbilitaTXT Then
            Dim nomeIstanza As String = CreaNomeTxt_2013("C_Qprimo_SistemiImpiantistici", False)
            ' Replaces the shared class-level writer and overwrites any earlier file with the same
            ' name.
            swrScrivi = New System.IO.StreamWriter(nomeIstanza & ".txt", False)
        End If

        For Each si As cl_SistemaImpiantistico_C In SistemiImpiantistici_C
            If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico C: " & si.Nome)
            For n As Integer = 0 To 11
                ' Uncooled months are skipped and their Qprimo values stay as they were.
                If progettoCorrente.MeseRaffrescato(n) Then
                    If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(n + 1))
                    For Each zona As clZonaRiscaldata_11300 In ZoneRaffrescate
                        ' A zone with no entry for this system's GUID returns Nothing and adds
                        ' nothing.
                        If zona.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(si.GUID) IsNot Nothing Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Zona raffrescata: " & zona.Descrizione & " - Qprimo per questo SI C: " & zona.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(si.GUID).Qprimo(n))
                            si.outFABB.Qprimo(n) += zona.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(si.GUID).Qprimo(n)
                        End If

                    Next
                    If AbilitaTXT Then swrScrivi.WriteLine("Qprimo SI C: " & si.outFABB.Qprimo(n))
                End If
            Next
            If AbilitaTXT Then swrScrivi.WriteLine("")
        Next
        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' Closes the shared writer only if this method opened it, which happens only when text
        ' output is enabled.
        If AbilitaTXT Then swrScrivi.Close()

        ' The progress value goes up by one but never past the maximum. The repaint steps below
        ' depend on which kind of progress control is in use.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If TypeOf (progressBar) IsNot ToolStripProgressBar Then progressBar.refresh()
            ' The parent is refreshed only for progress controls that are neither a
            ' ToolStripProgressBar nor a ProgressBarX.
            If TypeOf (progressBar) IsNot ToolStripProgressBar And TypeOf (progressBar) IsNot DevComponents.DotNetBar.Controls.ProgressBarX Then progressBar.Parent.Refresh()
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_Qprimo_sistemi_impiant
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Heating counterpart of the cooling method above. It uses heated months, ZoneRiscaldate and
    ''' each zone's H collection, and shows its own status text.
    ''' </summary>
    Private Sub Epix5_H_Qprimo_SistemiImpiantistici()
        On Error Resume Next

        If AbilitaTXT Then
            Dim nomeIstanza As String = CreaNomeTxt_2013("H_Qprimo_SistemiImpiantistici", False)
            swrScrivi = New System.IO.StreamWriter(nomeIstanza & ".txt", False)
        End If

        For Each si As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico H: " & si.Nome)
            For n As Integer = 0 To 11
                If progettoCorrente.MeseRiscaldato(n) Then
                    If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(n + 1))
                    For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate
                        ' A zone not served by this heating system has no matching GUID entry and
                        ' is skipped.
                        If zona.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(si.GUID) IsNot Nothing Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Zona riscaldata: " & zona.Descrizione & " - Qprimo per questo SI H: " & zona.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(si.GUID).Qprimo(n))
                            ' Accumulates with +=, so running this method again for the same
                            ' systems would add the zone values a second time.
                            si.outFABB.Qprimo(n) += zona.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(si.GUID).Qprimo(n)
                        End If
                    Next
                    If AbilitaTXT Then swrScrivi.WriteLine("Qprimo SI H: " & si.outFABB.Qprimo(n))
                End If
            Next
            If AbilitaTXT Then swrScrivi.WriteLine("")
        Next
        If AbilitaTXT Then swrScrivi.WriteLine("")

        If AbilitaTXT Then swrScrivi.Close()

        ' Updates the progress bar and status label the same way as the cooling method, but with
        ' its own resource text.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If TypeOf (progressBar) IsNot ToolStripProgressBar Then progressBar.refresh()
            If TypeOf (progressBar) IsNot ToolStripProgressBar And TypeOf (progressBar) IsNot DevComponents.DotNetBar.Controls.ProgressBarX Then progressBar.Parent.Refresh()
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_Qprimo_sistemi_impiant0
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If

    End Sub
#End Region

End Class
