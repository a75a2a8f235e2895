' Computes monthly heat-balance figures for water-service distribution and storage, and drives the
' heating calculation sequence. Epix5_Calcola_TuboAcqua_Ta_Krh_U fills one pipe's OUT arrays (Ta,
' Krh, U, final length) and returns a text report for it. The W routines work through the shared
' zone and system collections month by month. They add zone loss totals, derive distribution and
' storage input demand, and pass report text to swrScriviTXT. Epix5_H fixes the order of the
' heating steps, which depends on CosaCalcolo. Results pass between steps only through the
' OUT/out* arrays, so each step needs the earlier ones to have filled them.
Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Fills tubo.OUT.Ta, OUT.Krh, OUT.U and OUT.LunghezzaFinale in place and returns a readable
    ''' trace of the values used. singoloServizio picks between heating and cooling zone
    ''' temperatures and sets the sign convention for copper pipes. When NonCalcolareU_UtenzaW is
    ''' True the U step and its report are skipped, so OUT.U keeps whatever it held before the call.
    ''' </summary>
    Private Function Epix5_Calcola_TuboAcqua_Ta_Krh_U(ByRef tubo As Archivi.clTubazione, singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, Optional ByVal NonCalcolareU_UtenzaW As Boolean = False) As String
        ' With On Error Resume Next, a failing statement such as a missing dictionary key is
        ' skipped and the run continues. The affected OUT value then keeps its earlier content
        ' instead of stopping the calculation.
        On Error Resume Next
        Dim risultato As New Text.StringBuilder
        With tubo
            risultato.AppendLine(Archivi.clTubazione.E_Tipo_DaEnum_aString(.Tipo))

            ' The placement is first mapped to the source of the surrounding temperature Ta, and
            ' each month is filled from that source. A mapping that matches none of these cases
            ' leaves Ta unchanged.
            Select Case Archivi.clTubazione.E_Disposizione_2013_ComeCalcoloTa(.Disposizione_2013)
                Case Archivi.clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati
                    ' A linked heated zone (IDZR > 0) takes priority over a neighbouring building.
                    ' Cooling service C reads the zone's cooling setpoint, and every other service
                    ' reads the heating setpoint, with the same value used for all 12 months.
                    If .IDZR > 0 Then
                        Select Case singoloServizio
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                For mese As Int16 = 0 To 12 - 1
                                    .OUT.Ta(mese) = ZoneRiscaldate_Dict(.IDZR).TempIntRaffrescamento
                                Next
                            Case Else
                                For mese As Int16 = 0 To 12 - 1
                                    .OUT.Ta(mese) = ZoneRiscaldate_Dict(.IDZR).TempIntRiscaldamento
                                Next
                        End Select
                    Else
                        ' When neither IDZR nor ID_ZonaConfinante_2013 is positive, no branch
                        ' assigns Ta.
                        If .ID_ZonaConfinante_2013 > 0 Then
                            ' temperature dei vani vicini
                            For mese As Int16 = 0 To 12 - 1
                                .OUT.Ta(mese) = EdificiConfinanti_Dict(.ID_ZonaConfinante_2013).outINV_ED_CONF.Temperatura_MediaMensile_Interna(mese)
                            Next
                        End If
                    End If
                Case Archivi.clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre
                    For mese As Int16 = 0 To 12 - 1
                        .OUT.Ta(mese) = ZoneNON_e_SerreSolari_Dict(.ID_ZonaConfinante_2013).outINV_ZNR_Serra.Temperatura_MediaMensile_Interna(mese)
                    Next
                Case Archivi.clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Esterno
                    For mese As Int16 = 0 To 12 - 1
                        .OUT.Ta(mese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese)
                    Next
                ' Example: a monthly outdoor mean of 3.2 gives Ta = 8.2.
                Case Archivi.clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Esterno_piu_5
                    For mese As Int16 = 0 To 12 - 1
                        .OUT.Ta(mese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese) + 5
                    Next
            End Select
            For mese As Int16 = 0 To 12 - 1
                ' Month names come from the current UI culture, so the report language follows the
                ' user's settings. Index 0 maps to month 1.
                risultato.Append(System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.GetMonthName(mese + 1))
                risultato.Append(" - Ta [°C]: ")
                risultato.AppendLine(Format(.OUT.Ta(mese), "#,##0.00"))
            Next
            ' The user exclusion wins over every placement and forces Krh to 0.
            If .boolEscludiRecupero_2013 Then
                risultato.AppendLine("-Recupero volutamente escluso dall'utente-")
                .OUT.Krh = 0
            Else
                ' Krh is chosen from the raw Disposizione_2013 value, not from the Ta mapping
                ' above. A placement not listed here leaves Krh unchanged.
                Select Case .Disposizione_2013
                    Case Archivi.clTubazione.E_Disposizione_2013.Interno
                        .OUT.Krh = 1
                    Case Archivi.clTubazione.E_Disposizione_2013.Parete_Fredda, Archivi.clTubazione.E_Disposizione_2013.Intercapedine, Archivi.clTubazione.E_Disposizione_2013.Sotterraneo
                        .OUT.Krh = 0.95
                    Case Archivi.clTubazione.E_Disposizione_2013.Esterno_Non_Isolato, Archivi.clTubazione.E_Disposizione_2013.Sospeso
                        .OUT.Krh = 0.05
                    Case Archivi.clTubazione.E_Disposizione_2013.Esterno_Isolato, Archivi.clTubazione.E_Disposizione_2013.ControTerra, Archivi.clTubazione.E_Disposizione_2013.Tipo1, Archivi.clTubazione.E_Disposizione_2013.Tipo2, Archivi.clTubazione.E_Disposizione_2013.Tipo3
                        .OUT.Krh = 0
                    ' Only these two placements derive Krh from the inner and outer transmittances
                    ' Ui and Ue of the wall the pipe is laid in.
                    Case Archivi.clTubazione.E_Disposizione_2013.Esterno_Non_Isolato_limitazione_Krh, Archivi.clTubazione.E_Disposizione_2013.Esterno_Isolato_limitazione_Krh
                        Dim Ui As Double, Ue As Double
                        ' When the user imposes Ui and Ue, the wall layers are not read at all.
                        If .boolUiUeImposte_2013 Then
                            'uso i valori imposti dall'utente
                            risultato.AppendLine("Ui - Ue imposte dall'utente")
                            Ui = .Ui_Imposta_2013
                            Ue = .Ue_Imposta_2013
                        Else
                            'uso i valori calcolati da opache
                            Dim profonditaPosa_mm As Double = .Z * 1000

                            Dim OP As New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                            OP.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), .ID_Opaca_2013)

                            ' Both checks only add a serious calculation error to
                            ' gestioneProblematiche. The split below still runs with the
                            ' out-of-range depth.
                            If profonditaPosa_mm >= OP.Spessore Then
                                Dim errore As New Termolog.Strumenti.clErrore
                                errore.Categoria = Strumenti.clErrore.E_CATEGORIA.Calcolo_Parametri
                                errore.Descrizione = String.Format(My.Resources.Resources.La_profondità_di_posa_del_tubo, .Descrizione, OP.Nome)
                                errore.Grave = True
                                errore.ErroreDiCalcolo = True
                                gestioneProblematiche.Add(errore)
                                errore = Nothing
                            End If
                            If profonditaPosa_mm <= 0 Then
                                Dim errore As New Termolog.Strumenti.clErrore
                                errore.Categoria = Strumenti.clErrore.E_CATEGORIA.Calcolo_Parametri
                                errore.Descrizione = String.Format(My.Resources.Resources.La_profondità_di_posa_del_tubo2, .Descrizione)
                                errore.Grave = True
                                errore.ErroreDiCalcolo = True
                                gestioneProblematiche.Add(errore)
                                errore = Nothing
                            End If

                            Dim id_mat_quota As Integer = 0
                            Dim somma_fino_a_sopra_profonditaPosa_mm As Double = 0
                            Dim sommaMateriali_percPosaTubo As Double = 0
                            Dim sommaMateriali_ePericolo As Double = 0
                            ' Finds the layer that contains the pipe and how its thickness divides
                            ' at the laying depth. Example: layers of 20, 100 and 50 mm with a
                            ' depth of 80 mm give cumulative sums of 20 and then 120. So
                            ' id_mat_quota = 1, the part above is 80 − (120 − 100) = 60 and the
                            ' part below is 100 − 60 = 40. If the depth reaches the total
                            ' thickness, no layer matches: id_mat_quota stays 0 and both parts
                            ' stay 0.
                            For Each mat As Archivi.Elementi.Materiale In OP.Materiali
                                somma_fino_a_sopra_profonditaPosa_mm += mat.Spessore
                                If somma_fino_a_sopra_profonditaPosa_mm > profonditaPosa_mm Then
                                    id_mat_quota = OP.Materiali.IndexOf(mat)

                                    sommaMateriali_percPosaTubo = profonditaPosa_mm - (somma_fino_a_sopra_profonditaPosa_mm - mat.Spessore)
                                    sommaMateriali_ePericolo = mat.Spessore - sommaMateriali_percPosaTubo

                                    Exit For
                                End If
                            Next

                            ' calcolo Ui Ue
                            Dim resistenza As Single = 0
                            ' The inner resistance sums layers 0 up to and including the split
                            ' layer.
                            If OP.Materiali.Count > 0 Then
                                For iMat As Integer = 0 To id_mat_quota
                                    Dim matTemp As Archivi.Elementi.Materiale = OP.Materiali(iMat)
                                    Dim rTemp As Single = 0
                                    ' Only layers with Tipo 0 contribute 1/Lambda. Any other type
                                    ' adds zero resistance.
                                    If matTemp.Tipo <> 0 Then
                                    Else
                                        rTemp = 1 / matTemp.Lambda
                                    End If
                                    ' The split layer counts only in proportion to its part on
                                    ' this side. Example: Lambda 0.5 gives 2, and with 60 of 100
                                    ' mm that becomes 1.2.
                                    If iMat = id_mat_quota Then rTemp = rTemp / OP.Materiali(iMat).Spessore * sommaMateriali_percPosaTubo
                                    resistenza += rTemp
                                Next
                            End If
                            Ui = 1 / resistenza

                            resistenza = 0
                            If OP.Materiali.Count > 0 Then
                                ' The outer sum starts again at the split layer and uses the
                                ' complementary part, so that layer is shared between Ui and Ue.
                                For iMat As Integer = id_mat_quota To OP.Materiali.Count - 1
                                    Dim matTemp As Archivi.Elementi.Materiale = OP.Materiali(iMat)
                                    Dim rTemp As Single = 0
                                    If matTemp.Tipo <> 0 Then
                                    Else
                                        rTemp = 1 / matTemp.Lambda
                                    End If
                                    If iMat = id_mat_quota Then rTemp = rTemp / OP.Materiali(iMat).Spessore * sommaMateriali_ePericolo
                                    resistenza += rTemp
                                Next
                            End If
                            Ue = 1 / resistenza
                        End If

                        risultato.Append("Ui: ")
                        risultato.AppendLine(Ui)
                        risultato.Append("Ue: ")
                        risultato.AppendLine(Ue)
                        risultato.AppendLine(String.Empty)

                        ' Example: Ui = 2 and Ue = 0.5 give Krh = 2 / 2.5 = 0.8, so Krh falls
                        ' between 0 and 1 when both are positive.
                        .OUT.Krh = Ui / (Ue + Ui)
                End Select
            End If
            risultato.Append("Krh: ")
            risultato.AppendLine(.OUT.Krh)
            risultato.AppendLine(String.Empty)
            risultato.Append("Diametro esterno [mm]: ")
            risultato.AppendLine(Format(.Diametro_est, "#,##0"))
            risultato.AppendLine(String.Empty)


            ' OUT.U is filled with the same value for all 12 months, except copper pipes, whose U
            ' depends on each month's temperature difference.
            If Not NonCalcolareU_UtenzaW Then
                Select Case .calcoloUAutomatico
                    Case True
                        ' calcolo std
                        Dim sommatoria As Double
                        ' A pipe type not handled here leaves OUT.U unchanged. Diametro_est is
                        ' divided by 1000 in the physical formulas but used directly in the
                        ' precalculated ones.
                        Select Case .Tipo
                            Case Archivi.clTubazione.E_TIPO_TUBAZ.Rame
                                For mese As Int16 = 0 To 12 - 1
                                    Dim DT As Double
                                    DT = .OUT.T_InAria(mese) - .OUT.Ta(mese)
                                    ' A negative difference is clamped to 0, so U becomes 0 for
                                    ' that month instead of the power taking a negative base.
                                    If DT < 0 Then
                                        DT = 0
                                    End If

                                    Select Case singoloServizio
                                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                            .OUT.U(mese) = 10.17876019763093R * (.Diametro_est / 1000) * (DT) ^ (0.3R)
                                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                            .OUT.U(mese) = 10.17876019763093R * (.Diametro_est / 1000) * (DT) ^ (0.3R)
                                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                            ' For cooling, the difference is taken the other way
                                            ' round, Ta minus T_InAria.
                                            .OUT.U(mese) = 10.17876019763093R * (.Diametro_est / 1000) * ((.OUT.Ta(mese) - .OUT.T_InAria(mese)) ^ (0.3R))
                                    End Select
                                Next

                            ' U depends only on the outer diameter and ignores the temperatures.
                            Case Archivi.clTubazione.E_TIPO_TUBAZ.Inox
                                For mese As Int16 = 0 To 12 - 1
                                    .OUT.U(mese) = 51.83627878423159R * (.Diametro_est / 1000)
                                Next

                            Case Archivi.clTubazione.E_TIPO_TUBAZ.StratoIsolanteIsolato, Archivi.clTubazione.E_TIPO_TUBAZ.StratoIsolanteNudo
                                sommatoria = 0
                                Dim n As Integer = .NStratiIsolanti
                                Dim alfaEsterno As Double = .Alfa
                                Dim De As Double

                                ' Each layer i runs from the previous diameter (or the pipe's
                                ' outer diameter for i = 1) to Diametro(i) and adds
                                ' ln(Di/De)/(2·Lambda(i)). Example: a 20 mm pipe with one layer up
                                ' to 40 mm, Lambda 0.04 and Alfa 10 gives 0.6931/0.08 = 8.664,
                                ' plus 1/(10·0.04) = 2.5. That totals 11.164, so U = π/11.164 ≈
                                ' 0.281.
                                For i As Int16 = 1 To n
                                    If i = 1 Then
                                        De = .Diametro_est / 1000
                                    Else
                                        De = .Diametro(i - 1) / 1000
                                    End If
                                    sommatoria += ((1 / (2 * .Lambda(i))) * Math.Log(.Diametro(i) / 1000 / De))
                                    ' The outer surface term is added once, after the last layer,
                                    ' using the outermost diameter.
                                    If i = n Then sommatoria += (1 / (alfaEsterno * (.Diametro(n) / 1000)))
                                Next

                                For mese As Int16 = 0 To 12 - 1
                                    .OUT.U(mese) = (Math.PI / (sommatoria))
                                Next

                            Case Archivi.clTubazione.E_TIPO_TUBAZ.InterratoIsolato, Archivi.clTubazione.E_TIPO_TUBAZ.InterratoNudo
                                sommatoria = 0

                                Dim n As Integer = .NStratiIsolanti
                                Dim lambdaTerreno As Double = .Lambda_G
                                Dim Z As Double = .Z

                                Dim De As Double
                                For i As Int16 = 1 To n
                                    If i = 1 Then
                                        De = .Diametro_est / 1000
                                    Else
                                        De = .Diametro(i - 1) / 1000
                                    End If
                                    sommatoria += ((1 / (2 * .Lambda(i))) * Math.Log(.Diametro(i) / 1000 / De))
                                    ' For buried pipes, the last layer is followed by a ground
                                    ' term ln(4·Z/Dn)/(2·Lambda_G) instead of a surface term.
                                    If i = n Then sommatoria += ((1 / (2 * lambdaTerreno)) * Math.Log(4 * Z / (.Diametro(n) / 1000)))
                                Next

                                For mese As Int16 = 0 To 12 - 1
                                    .OUT.U(mese) = (Math.PI / (sommatoria))
                                Next

                            Case Archivi.clTubazione.E_TIPO_TUBAZ.InterratoIsolatoPondereMagnetiche, Archivi.clTubazione.E_TIPO_TUBAZ.InterratoNudoPonderaMagnetiche
                                sommatoria = 0

                                Dim n As Integer = .NStratiIsolanti
                                Dim lambdaTerreno As Double = .Lambda_G
                                Dim Z As Double = .Z
                                Dim interasse As Double = .E

                                For i As Int16 = 1 To n
                                    Dim De As Double
                                    If i = 1 Then
                                        De = .Diametro_est / 1000
                                    Else
                                        De = .Diametro(i - 1) / 1000
                                    End If
                                    sommatoria += 1 / (2 * .Lambda(i)) * Math.Log(.Diametro(i) / 1000 / De)
                                    ' Pipe pairs add a second ground term, ln(√(1 +
                                    ' 4Z²/E²))/(2·Lambda_G), which depends on the axis spacing E.
                                    If i = n Then sommatoria += 1 / (2 * lambdaTerreno) * Math.Log(4 * Z / (.Diametro(n) / 1000)) + 1 / (2 * lambdaTerreno) * Math.Log(Math.Sqrt(1 + 4 * Z ^ 2 / interasse ^ 2))
                                Next

                                For mese As Int16 = 0 To 12 - 1
                                    .OUT.U(mese) = (Math.PI / (sommatoria))
                                Next

                            Case Archivi.clTubazione.E_TIPO_TUBAZ.PrecalcolateIsolate
                                ' Linear formulas in the diameter in mm. Example: index 0 with 20
                                ' mm gives 0.225 + 0.1064 = 0.3314. Any other index leaves OUT.U
                                ' unchanged.
                                Select Case .cmbPrecalcolateIndex
                                    Case 0
                                        For mese As Int16 = 0 To 12 - 1
                                            .OUT.U(mese) = 0.225 + 0.00532 * .Diametro_est
                                        Next
                                    Case 1
                                        For mese As Int16 = 0 To 12 - 1
                                            .OUT.U(mese) = 0.19 + 0.0034 * .Diametro_est
                                        Next
                                    Case 2
                                        For mese As Int16 = 0 To 12 - 1
                                            .OUT.U(mese) = 0.143 + 0.0018 * .Diametro_est
                                        Next
                                End Select
                        End Select

                    ' When automatic calculation is off, the user's single Uutente value is copied
                    ' into all 12 months.
                    Case False
                        ' uso valore utente
                        For mese As Int16 = 0 To 12 - 1
                            .OUT.U(mese) = .Uutente
                        Next
                End Select

                For mese As Int16 = 0 To 12 - 1
                    risultato.Append(System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.GetMonthName(mese + 1))
                    risultato.Append(" - U [W/(mK)]: ")
                    risultato.AppendLine(Format(.OUT.U(mese), "0.0000"))
                Next

                ' Only the layered types list their layers, using indices 1 to NStratiIsolanti,
                ' the same range as the U sums.
                Select Case .Tipo
                    Case Archivi.clTubazione.E_TIPO_TUBAZ.StratoIsolanteIsolato, Archivi.clTubazione.E_TIPO_TUBAZ.StratoIsolanteNudo, Archivi.clTubazione.E_TIPO_TUBAZ.InterratoIsolato, Archivi.clTubazione.E_TIPO_TUBAZ.InterratoNudo, Archivi.clTubazione.E_TIPO_TUBAZ.InterratoIsolatoPondereMagnetiche, Archivi.clTubazione.E_TIPO_TUBAZ.InterratoNudoPonderaMagnetiche
                        risultato.Append("N° strati: ")
                        risultato.AppendLine(Format(.NStratiIsolanti, "#,##0"))
                        For i As Int16 = 1 To .NStratiIsolanti
                            risultato.Append("Strato: ")
                            risultato.Append(i)
                            risultato.Append(" - Diametro [mm]: ")
                            risultato.Append(Format(.Diametro(i), "#,##0"))
                            risultato.Append(" - Lambda [W/mK]: ")
                            risultato.Append(Format(.Lambda(i), "#,##0.00"))
                        Next
                End Select
            End If

            risultato.AppendLine(String.Empty)
            ' Stored in OUT so later loss calculations can read the final length; the report shows
            ' it next to the entered Lunghezza.
            .OUT.LunghezzaFinale = .Calcola_LunghezzaFinaleTubo
            risultato.Append("L: ")
            risultato.AppendLine(.Lunghezza)
            risultato.Append("L finale: ")
            risultato.AppendLine(.OUT.LunghezzaFinale)
            risultato.AppendLine(String.Empty)

        End With
        Return risultato.ToString
    End Function
    ''' <summary>
    ''' Adds each zone's utenza and ricircolo losses onto Ql_W_d and Qlrh_W_d. Because it uses +=,
    ''' the totals must start from their intended base, and each extra call adds the same amounts
    ''' again.
    ''' </summary>
    Private Sub Epix5_W_Distribuzione_ZR_Sommatorie()
        On Error Resume Next

        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            With zr
                For mese As Int16 = 0 To 12 - 1
                    .outDIS_W_2013.Ql_W_d(mese) += .outDIS_W_2013.Ql_W_d_utenza(mese) + .outDIS_W_2013.Ql_W_d_ricircolo(mese)
                    .outDIS_W_2013.Qlrh_W_d(mese) += .outDIS_W_2013.Qlrh_W_d_utenza(mese) + .outDIS_W_2013.Qlrh_W_d_ricircolo(mese)

                Next
            End With
        Next
    End Sub
    ''' <summary>
    ''' For reference-building cases, sets distribution loss for each water system from its emission
    ''' input Q_w_er_in using a fixed efficiency, without any pipe data.
    ''' </summary>
    Private Sub Epix5_W_Distribuzione_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_PROGETTO()
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_valori_relativi_alle_p12)

        Dim risultato As New System.Text.StringBuilder

        ' Fixed efficiency applied the same way to every system.
        Dim eta_w_d As Double = 0.7

        For Each SI_W As Archivi.cl_SistemaImpiantistico_W In SistemiImpiantistici_W
            With SI_W
                risultato.Append("Sistema impiantistico: ")
                risultato.AppendLine(SI_W.Nome)
                risultato.Append("EtaW_d: ")
                risultato.AppendLine(eta_w_d)
                risultato.AppendLine(String.Empty)

                For mese As Int16 = 0 To 12 - 1
                    ' Loss equals input times (1 − eta)/eta. Example: 700 gives 700 × 0.3/0.7 =
                    ' 300.
                    .outDIS.Ql_W_d(mese) = .outERO.Q_w_er_in(mese) * ((1 - eta_w_d) / eta_w_d)

                    risultato.Append("Mese: ")
                    risultato.AppendLine(System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.GetMonthName(mese + 1))
                    risultato.Append("Ql_W_d: ")
                    risultato.AppendLine(.outDIS.Ql_W_d(mese))
                    risultato.AppendLine(String.Empty)
                Next
            End With
        Next
        swrScriviTXT("W_Distribuzione", risultato.ToString)

        risultato.Clear()
        risultato = Nothing
    End Sub
    ''' <summary>
    ''' For each water system, sets distribution input demand Qd_W_in and storage input Qs_W_in per
    ''' month, and writes one report per stage. It needs Q_w_er_in, Ql_W_d and Ql_W_s already
    ''' filled.
    ''' </summary>
    Private Sub Epix5_W_Fabbisogno_Ingresso_Sistema()
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_valori_relativi_al_fab7)

        Dim risultato As New System.Text.StringBuilder
        Dim risultato_accumulo As New System.Text.StringBuilder

        Dim CentraleTermica As Archivi.cl_CentraleTermica = Nothing
        Dim sorgente_CoefficientiDiProporzionamento As Double = 1

        For Each SI_W As Archivi.cl_SistemaImpiantistico_W In SistemiImpiantistici_W
            With SI_W
                risultato.Append("Sistema impiantistico: ")
                risultato.AppendLine(SI_W.Nome)

                risultato_accumulo.Append("Sistema impiantistico: ")
                risultato_accumulo.AppendLine(SI_W.Nome)

                ' The plant linked to this system decides the scaling factor. With no linked
                ' plant, the factor is 1.
                CentraleTermica = CentraliTermiche.Find_By_GUID_SI_W(SI_W.GUID)
                If CentraleTermica Is Nothing Then
                    ' The factor is reset for each system so a previous plant's value cannot carry
                    ' over.
                    sorgente_CoefficientiDiProporzionamento = 1
                Else
                    ' Example: a proportioning factor of 0.5 gives a multiplier of 2.
                    sorgente_CoefficientiDiProporzionamento = 1 / FattoriDiProporzionamento(CentraleTermica.GUID)
                End If

                For mese As Int16 = 0 To 12 - 1
                    .outDIS.Qd_W_in(mese) = .outERO.Q_w_er_in(mese) + .outDIS.Ql_W_d(mese)
                    ' Actual-state calculations keep the unscaled demand, and every other case is
                    ' multiplied by the factor.
                    If CosaCalcolo <> Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                        .outDIS.Qd_W_in(mese) *= sorgente_CoefficientiDiProporzionamento
                    End If
                    risultato.Append("Mese: ")
                    risultato.AppendLine(System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.GetMonthName(mese + 1))
                    risultato.Append("Qd_W_in: ")
                    risultato.AppendLine(.outDIS.Qd_W_in(mese))
                    risultato.AppendLine(String.Empty)

                    ' Storage input is the scaled distribution demand plus storage losses.
                    .outDIS.Qs_W_in(mese) = .outDIS.Qd_W_in(mese) + .outACC.Ql_W_s(mese)

                    risultato_accumulo.Append("Mese: ")
                    risultato_accumulo.AppendLine(System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.GetMonthName(mese + 1))
                    risultato_accumulo.Append("Qd_W_in: ")
                    risultato_accumulo.AppendLine(.outDIS.Qd_W_in(mese))
                    risultato_accumulo.Append("Ql_W_s: ")
                    risultato_accumulo.AppendLine(.outACC.Ql_W_s(mese))
                    risultato_accumulo.Append("Qs_W_in: ")
                    risultato_accumulo.AppendLine(.outDIS.Qs_W_in(mese))
                    risultato_accumulo.AppendLine(String.Empty)
                Next
            End With
        Next
        ' Each StringBuilder is cleared only after its text has been passed to swrScriviTXT.
        swrScriviTXT("W_Distribuzione_Fabbisogno_Ingresso_Sistema", risultato.ToString)

        risultato.Clear()
        risultato = Nothing

        swrScriviTXT("W_Accumulo_Fabbisogno_Ingresso_Sistema", risultato_accumulo.ToString)

        risultato_accumulo.Clear()
        risultato_accumulo = Nothing
    End Sub
    ''' <summary>
    ''' Recomputes Qs_W_in from whatever Qd_W_in and Ql_W_s hold at call time, so storage losses set
    ''' after the previous routine are picked up.
    ''' </summary>
    Private Sub Epix5_W_Accumulo_Fabbisogno_Ingresso_Sistema()
        On Error Resume Next
        AggiornaStato(My.Resources.Resources.Calcolo_valori_relativi_al_fab5)

        Dim risultato_accumulo As New System.Text.StringBuilder

        For Each SI_W As Archivi.cl_SistemaImpiantistico_W In SistemiImpiantistici_W
            With SI_W
                risultato_accumulo.Append("Sistema impiantistico: ")
                risultato_accumulo.AppendLine(SI_W.Nome)

                For mese As Int16 = 0 To 12 - 1
                    .outDIS.Qs_W_in(mese) = .outDIS.Qd_W_in(mese) + .outACC.Ql_W_s(mese)

                    risultato_accumulo.Append("Mese: ")
                    risultato_accumulo.AppendLine(System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.GetMonthName(mese + 1))
                    risultato_accumulo.Append("Qd_W_in: ")
                    risultato_accumulo.AppendLine(.outDIS.Qd_W_in(mese))
                    risultato_accumulo.Append("Ql_W_s: ")
                    risultato_accumulo.AppendLine(.outACC.Ql_W_s(mese))
                    risultato_accumulo.Append("Qs_W_in: ")
                    risultato_accumulo.AppendLine(.outDIS.Qs_W_in(mese))
                    risultato_accumulo.AppendLine(String.Empty)
                Next
            End With
        Next
        ' Uses the same report name as the storage report of Epix5_W_Fabbisogno_Ingresso_Sistema.
        swrScriviTXT("W_Accumulo_Fabbisogno_Ingresso_Sistema", risultato_accumulo.ToString)

        risultato_accumulo.Clear()
        risultato_accumulo = Nothing
    End Sub
    ''' <summary>
    ''' Runs the heating steps in a fixed order, because each step reads OUT arrays filled by the
    ''' one before.
    ''' </summary>
    Private Sub Epix5_H()
        On Error Resume Next

        ' Recoveries from the water service are brought in first, only for actual-state
        ' calculations, so the net ideal demand that follows can use them.
        If CosaCalcolo = Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
            Epix5_H_Recuperi_da_W()
        End If
        ' The net ideal demand, the extra load from air systems and the totals must exist before
        ' the demand is split by system.
        Epix5_H_FabbisognoIdealeNetto()

        Epix8_H_CaricoAggiuntivo_da_SI_Aeraulici()

        Epix5_H_Potenze_Totali_SI_FabbisognoIdealeNetto_Totale()

        Epix8_H_Suddivisione_FabbisognoIdealeNetto_PerSistemaImpiantistico()

        ' Actual state runs the full emission, distribution and storage chain. The
        ' reference-building cases use one simplified distribution step. Any other CosaCalcolo
        ' value runs neither.
        Select Case CosaCalcolo
            Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO

                Epix8_H_Suddivisione_FabbisognoIdealeNetto_PerRamificazione()
                Epix5_H_Emissione_Regolazione_CaricoTermico_Ramificazioni()

                Epix8_H_Emissione_Elettrici()

                Epix5_H_FabbisognoEffettivo_Ramificazioni()
                Epix5_H_TerminaliEmissione_Temperature()

                ' The air branches come before the hydronic ones, and the temperatures come before
                ' the demands and electrical consumption that use them.
                Epix5_H_PortataEffettiva_SI_Aeraulici()
                Epix5_H_Distribuzione_Aeraulica_Secondaria_Temperature_e_Perdite()
                Epix5_H_Distribuzione_Aeraulica_Primaria_Temperature_e_Perdite()

                Epix5_H_Distribuzione_Aeraulica_Secondaria_Fabbisogno_Ingresso_Sistema()
                Epix5_H_Distribuzione_Aeraulica_Primaria_Fabbisogno_Ingresso_Sistema()

                Epix5_H_Distribuzione_Aeraulica_Secondaria_Consumi_Elettrici()
                Epix5_H_Distribuzione_Aeraulica_Primaria_Consumi_Elettrici()
                Epix8_H_UTA_Fabbisogno_Elettrico_Ventilatore()

                Epix8_H_Distribuzione_Idronica_Terziaria()
                Epix5_H_Distribuzione_Idronica_SecondariaSenzaValvola_Temperature_e_Portate()
                Epix5_H_Distribuzione_Idronica_Primario_Temperature_e_Portate()
                Epix5_H_Distribuzione_Idronica_SecondariaConValvola_Temperature_a_monte()

                Epix8_H_Distribuzione_Idronica_Secondaria()
                Epix5_H_Distribuzione_Idronica_Uscita()
                Epix8_H_Distribuzione_Idronica_Tabellare()

                ' The direct-system demand step runs only when at least one direct system exists.
                If SistemiImpiantistici_H.Ho_SI_Diretti Then Epix5_H_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema()

                Epix5_H_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici()

                Epix5_H_Distribuzione_Idronica_Tabellare_Consumi_Elettrici()
                Epix8_H_Distribuzione_Idronica_Primaria()

                ' Re-proportioning comes after all distribution demands, and the storage losses
                ' for H and HW follow it.
                Epix5_H_Distribuzione_Riproporzionamento_Fabbisogno_Ingresso_Sistema()

                Epix5_H_Accumulo_Perdite_e_Recuperi()
                Epix5_HW_Accumulo_Perdite_e_Recuperi()

            Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199
                Epix8_H_Distribuzione_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_PROGETTO()
        End Select

        ' The storage input-demand steps run for every CosaCalcolo value.
        Epix5_W_Accumulo_Fabbisogno_Ingresso_Sistema()
        Epix5_H_Accumulo_Fabbisogno_Ingresso_Sistema()

        ' The extra plant load from air handling units is added only for actual-state
        ' calculations.
        If CosaCalcolo <> Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then Exit Sub
        Epix5_H_CentraliTermiche_CaricoAggiuntivo_daUta()
    End Sub
End Class
