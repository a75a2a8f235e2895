' Posts certification totals for the autonomous heating and cooling case, and converts each
' calculation unit's monthly electric energy into renewable and non-renewable primary energy. Each
' routine can log its steps to a text file through the shared swrScrivi writer. When AbilitaTXT is
' on, that writer is opened at the start of a routine and closed at its end, so every log call
' must sit between the two. The certification routine copies the cooling CO2 values, hands the
' summable and non-summable quantities of C, T, V and L to helper routines, and then sums monthly
' cooling primary energy. The primary-energy dispatcher picks the building output or each unit's
' output for a service, passes it to the per-service converter, and then both paths advance the
' shared progress bar and status label.
Imports System.CodeDom.Compiler
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.UtilitaClimatiche
Imports TERMOLOG.Archivi.UtilitaClimatiche.archivioClimatico
Imports TERMOLOG.Computi

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Fills UI.out_Certificazione_2013 from the unit's own C output and from its T, V and L
    ''' outputs, passing 1 as the last argument to each summing helper. With On Error Resume Next in
    ''' force, a failing statement is skipped and the following ones still run.
    ''' </summary>
    Private Sub Epix5_Certificazione_CasoC_H_AUT_C_AUT(ByRef UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare)
        'Subroutine che interpreta il terzo caso di epix5
        'Tipologia di impianto: H_AUT_C_AUT

        On Error Resume Next

        'apro flusso txt
        Dim NomeFileTXT As String
        If AbilitaTXT Then
            ' The unit name goes into the file name, so each unit gets its own log, and the
            ' StreamWriter's False argument overwrites any earlier file rather than appending to
            ' it.
            NomeFileTXT = CreaNomeTxt_2013("Certificazione_H_AUT_C_AUT_" & UI.Nome, False)
            swrScrivi = New System.IO.StreamWriter(NomeFileTXT & ".txt", False)
        End If

        ' The seasonal non-renewable figure is logged before it is used in the electric CO2
        ' product below.
        If AbilitaTXT Then swrScrivi.WriteLine("Qel_Primario_Stagionale_nren C: " & UI.out_UnitaCalcoloC_2013.Qel_Primario_Stagionale_nren)

        'TAB STAMPA INVERNO RAFFRESCAMENTO

        UI.out_Certificazione_2013.CO2_Generatori_C_2014 = UI.out_UnitaCalcoloC_2013.CO2_Generatori
        ' Worked example: if the factor returned is 0.5 and Qel_Primario_Stagionale_nren is 36,
        ' the stored value is 0.5 * (36 / 3.6) = 5.
        UI.out_Certificazione_2013.CO2_EnergiaElettrica_C_2014 = Recupera_FEM_Combustibile_EnergiaElettrica() * (UI.out_UnitaCalcoloC_2013.Qel_Primario_Stagionale_nren / 3.6)


        ' This helper receives swrScrivi so its lines land in the same log, which is why it must
        ' run after the writer is opened above.
        Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaNonSommare(UI.out_Certificazione_2013, UI.out_UnitaCalcoloC_2013, swrScrivi)

        'Valori che possono essere sommati
        Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaSommare(UI.out_Certificazione_2013, UI.out_UnitaCalcoloC_2013, 1)

        'Valori che possono essere sommati, ma scambiando i componenti che se ne fanno carico
        Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaSommare_TxT(UI.out_Certificazione_2013, swrScrivi)

        'Valori relativi ad altri componenti
        Epix5_Certificazione_per_Compatibilita_2008_T_ValoriDaSommare(UI.out_Certificazione_2013, UI.out_UnitaCalcoloT_2013, 1)
        Epix5_Certificazione_per_Compatibilita_2008_V_ValoriDaSommare(UI.out_Certificazione_2013, UI.out_UnitaCalcoloV_2013, 1)
        Epix5_Certificazione_per_Compatibilita_2008_L_ValoriDaSommare(UI.out_Certificazione_2013, UI.out_UnitaCalcoloL_2013, 1)


        ' Months are indexed 0 to 11, while MonthName expects 1 to 12, hence the m + 1.
        For m As Integer = 0 To 11
            'Valori che vanno distinti mensilmente
            If progettoCorrente.MeseRaffrescato(m) Then
                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(m + 1, False))

                ' The += adds onto whatever the certification object already holds, so only months
                ' flagged by MeseRaffrescato contribute to the total. Unflagged months leave it
                ' unchanged.
                UI.out_Certificazione_2013.Qp_C_nren += UI.out_UnitaCalcoloC_2013.Qp_nren(m)
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_C_nren: " & UI.out_UnitaCalcoloC_2013.Qp_nren(m))

                UI.out_Certificazione_2013.Qp_C_ren += UI.out_UnitaCalcoloC_2013.Qp_ren(m)
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_C_ren: " & UI.out_UnitaCalcoloC_2013.Qp_ren(m))
            End If

            ' The blank separator is written for every month, including months that are not
            ' cooled.
            If AbilitaTXT Then swrScrivi.WriteLine("")
        Next

        'Dati per la certificazione
        If AbilitaTXT Then swrScrivi.WriteLine("-Dati Certificazione-")
        ' The totals are logged after the loop, so they show the full sums over the cooled months.
        If AbilitaTXT Then swrScrivi.WriteLine("CO2_Generatori_C: " & UI.out_Certificazione_2013.CO2_Generatori_C_2014)
        If AbilitaTXT Then swrScrivi.WriteLine("CO2_EnergiaElettrica_C: " & UI.out_Certificazione_2013.CO2_EnergiaElettrica_C_2014)
        If AbilitaTXT Then swrScrivi.WriteLine("Qp_C_nren: " & UI.out_Certificazione_2013.Qp_C_nren)
        If AbilitaTXT Then swrScrivi.WriteLine("Qp_C_ren: " & UI.out_Certificazione_2013.Qp_C_ren)

        'Chiudo flusso txt
        If AbilitaTXT Then swrScrivi.Close()

        'progress bar
        If MostraStato Then
            ' Checking against maximum first keeps the increment from pushing value past the bar's
            ' upper bound.
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            ' The refresh is skipped when the bar is a ToolStripProgressBar, and the parent
            ' refresh below is skipped for ToolStripProgressBar and for ProgressBarX.
            If Not TypeOf progressBar Is ToolStripProgressBar Then
                progressBar.refresh()
            End If
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If

            If Not lblStato Is Nothing Then

                ' The status text comes from the resource file, and it is set only when a label
                ' has been assigned.
                lblStato.Text = My.Resources.Calcolo_valori_relativi_alla_c1

            End If

            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Multiplies a unit's monthly electric quantities by the project's fpren_EnEl_Off and
    ''' fpnren_EnEl_Off factors and writes the products back into outUnitaCalcolo, which is passed
    ''' ByRef. nomeUI_Termoautonoma is used only as the file-name suffix in the non-centralized
    ''' branches.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(ByRef outUnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO, Optional ByVal nomeUI_Termoautonoma As String = "")
        On Error Resume Next
        Dim NomeFile As String = ""
        ' The service values map to the file prefixes H (0), W (1), C (2), L (3), V (4) and T (5).
        ' Value 1 tests CENTRALIZZATO_ACS, value 2 tests CENTRALIZZATO_Raffrescamento, and values
        ' 0, 3, 4 and 5 test CENTRALIZZATO_Riscaldamento.
        Select Case singoloServizio
            Case 0
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    NomeFile = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qel_Primario_Centralizzata", False)
                Else
                    NomeFile = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qel_Primario_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case 1
                If Edificio.CENTRALIZZATO_ACS Then
                    NomeFile = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qel_Primario_Centralizzata", False)
                Else
                    NomeFile = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qel_Primario_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case 2
                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    NomeFile = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qel_Primario_Centralizzata", False)
                Else
                    NomeFile = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qel_Primario_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case 3
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    NomeFile = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qel_Primario_Centralizzata", False)
                Else
                    NomeFile = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qel_Primario_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case 5
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    NomeFile = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qel_Primario_Centralizzata", False)
                Else
                    NomeFile = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qel_Primario_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case 4
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    NomeFile = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qel_Primario_Centralizzata", False)
                Else
                    NomeFile = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qel_Primario_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
        End Select

        ' The writer is opened only after the name has been chosen. Each call overwrites its own
        ' file, so per-unit calls need distinct names.
        If AbilitaTXT Then swrScrivi = New System.IO.StreamWriter(NomeFile & ".txt", False)

        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_EnEl_Off: " & progettoCorrente.fpnren_EnEl_Off)
        ' Both factors are logged once at the top, so every monthly product below can be checked
        ' against them.
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_EnEl_Off: " & progettoCorrente.fpren_EnEl_Off)

        If AbilitaTXT Then swrScrivi.WriteLine("")

        For m As Integer = 0 To 11

            Dim Salta As Boolean = False
            ' Only services 0 and 2 skip months, using the heated and cooled month flags, and
            ' every other service processes all twelve months.
            If singoloServizio = 0 Then If progettoCorrente.MeseRiscaldato(m) = False Then Salta = True
            If singoloServizio = 2 Then If progettoCorrente.MeseRaffrescato(m) = False Then Salta = True

            If Not Salta Then

                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(m + 1, False))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel [Qel_AlNetto_Phv]: " & outUnitaCalcolo.Qel(m))
                ' Worked example: with Qel(m) = 100, fpren = 0.1 and fpnren = 1.9, ren becomes 10
                ' and nren becomes 190.
                outUnitaCalcolo.Qel_Primario_ren(m) = outUnitaCalcolo.Qel(m) * progettoCorrente.fpren_EnEl_Off
                outUnitaCalcolo.Qel_Primario_nren(m) = outUnitaCalcolo.Qel(m) * progettoCorrente.fpnren_EnEl_Off
                If AbilitaTXT Then swrScrivi.WriteLine("Qel [Qel_AlNetto_Phv] Primario nren: " & outUnitaCalcolo.Qel_Primario_nren(m))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel [Qel_AlNetto_Phv] Primario ren: " & outUnitaCalcolo.Qel_Primario_ren(m))
                If AbilitaTXT Then swrScrivi.WriteLine("")

                If AbilitaTXT Then swrScrivi.WriteLine("Qel_AlLordo_Phv_EsclusaGenerazione: " & outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione(m))
                ' The same two factors are applied to the gross quantity that excludes generation,
                ' filling its own pair of primary arrays.
                outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione_Primario_ren(m) = outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione(m) * progettoCorrente.fpren_EnEl_Off
                outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione_Primario_nren(m) = outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione(m) * progettoCorrente.fpnren_EnEl_Off
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_AlLordo_Phv_EsclusaGenerazione Primario nren: " & outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione_Primario_nren(m))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_AlLordo_Phv_EsclusaGenerazione Primario ren: " & outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione_Primario_ren(m))
                If AbilitaTXT Then swrScrivi.WriteLine("")

                ' This block is logged under a second label and uses the same Qel(m) array and the
                ' same factors, so the stored values equal those of the first block.
                If AbilitaTXT Then swrScrivi.WriteLine("Qel [Qel_AlNetto_CG]: " & outUnitaCalcolo.Qel(m))
                outUnitaCalcolo.Qel_Primario_ren(m) = outUnitaCalcolo.Qel(m) * progettoCorrente.fpren_EnEl_Off
                outUnitaCalcolo.Qel_Primario_nren(m) = outUnitaCalcolo.Qel(m) * progettoCorrente.fpnren_EnEl_Off
                If AbilitaTXT Then swrScrivi.WriteLine("Qel [Qel_AlNetto_CG] Primario nren: " & outUnitaCalcolo.Qel_Primario_nren(m))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel [Qel_AlNetto_CG] Primario ren: " & outUnitaCalcolo.Qel_Primario_ren(m))
                If AbilitaTXT Then swrScrivi.WriteLine("")
            End If
        Next

        ' The writer is closed here so that the next call, which reassigns swrScrivi, starts a new
        ' file.
        If AbilitaTXT Then swrScrivi.Close()

    End Sub

    ''' <summary>
    ''' Chooses the output object or objects for one service and converts their electric energy to
    ''' primary energy. The progress bar advances once per call, however many units are processed.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qel_Primario(ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next

        Select Case singoloServizio
            Case 0
                ' A centralized service uses the single building-level output with no name suffix.
                ' Otherwise each unit's own output is converted, and its Nome keeps the log files
                ' separate.
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(Edificio.out_UnitaCalcoloH_2013, 0)
                Else
                    For Each ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(ui.out_UnitaCalcoloH_2013, 0, ui.Nome)
                    Next
                End If

            Case 1
                If Edificio.CENTRALIZZATO_ACS Then
                    Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(Edificio.out_UnitaCalcoloW_2013, 1)
                Else
                    For Each ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(ui.out_UnitaCalcoloW_2013, 1, ui.Nome)
                    Next
                End If

            Case 2
                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(Edificio.out_UnitaCalcoloC_2013, 2)
                Else
                    For Each ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(ui.out_UnitaCalcoloC_2013, 2, ui.Nome)
                    Next
                End If

            Case 3
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(Edificio.out_UnitaCalcoloL_2013, 3)
                Else
                    For Each ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(ui.out_UnitaCalcoloL_2013, 3, ui.Nome)
                    Next
                End If

            Case 5
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(Edificio.out_UnitaCalcoloT_2013, 5)
                Else
                    For Each ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(ui.out_UnitaCalcoloT_2013, 5, ui.Nome)
                    Next
                End If

            Case 4
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(Edificio.out_UnitaCalcoloV_2013, 4)
                Else
                    For Each ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Primario_SingoloServizio(ui.out_UnitaCalcoloV_2013, 4, ui.Nome)
                    Next
                End If

        End Select

        ' The progress update mirrors the one in the certification routine, capping value at
        ' maximum before refreshing the controls.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If Not TypeOf progressBar Is ToolStripProgressBar Then
                progressBar.refresh()
            End If
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If

            ' The label is checked for Nothing before both the text assignment and the refresh.
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Calcolo_elettrico_primario
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If

    End Sub

End Class
