' Copies the heat-pump editor's form inputs into the generator object being edited and, when one
' exists, into its paired cooling generator, reporting the outcome as a Boolean. Registra first
' saves the additional-documents data and runs the field checks, stopping with False if either
' fails. It then writes service, cold-source temperatures, COP/GUE data, part-load coefficients,
' endothermic data and the cooling (RAFF) parameters. istanzaGeneratore and istanzaGeneratoreRev
' are shared state of the partial class, and every write to istanzaGeneratoreRev sits behind a
' null check. The modified flag is cleared only after all writes.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clPompaDiCalore
Imports TERMOLOG.Archivi.cl_TagExt

Partial Public Class ctrPompaDiCalore
    Inherits UserControl


    ''' <summary>
    ''' Returns True only by reaching the final assignment; errori is passed by reference on to
    ''' ControlliCampi, so messages it produces reach the caller.
    ''' </summary>
    Public Function Registra(ByRef errori As String) As Boolean

        ' Under On Error Resume Next a statement that raises a runtime error is skipped and
        ' execution carries on with the next one.
        On Error Resume Next

        ' Setting the result to False first means every Exit Function below reports failure to the
        ' caller.
        Registra = False


        'preregistrazione dei dati aggiuntivi documenti
        If Not CtrGEN_DatiAggiuntiviDocumenti1.RegistraGeneratore() Then Exit Function

        ' Field validation runs only after the additional-documents save succeeds; if either
        ' fails, nothing below is written to the generator objects.
        If Not ControlliCampi(errori) Then Exit Function


        RegistraEnergia(False)

        ' HCW is rewritten as NC, H is assigned back unchanged, and any other service value is
        ' left as it is.
        Select Case istanzaGeneratore.Servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.NC
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
        End Select

        ' The flag is True only when the temperatures radio button is checked and the project is
        ' not IsLombardia; for IsLombardia projects it is always False whatever the button shows.
        istanzaGeneratore.ConoscoTemperaturaTerreno = RadioButtonTemperatureSorgenteFredda.Checked AndAlso Not pProgettoCorrente.IsLombardia

        ' Twelve text boxes map one-to-one onto indices 0 to 11 of the array.
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(0) = txtTProgettoSorgenteFredda0.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(1) = txtTProgettoSorgenteFredda1.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(2) = txtTProgettoSorgenteFredda2.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(3) = txtTProgettoSorgenteFredda3.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(4) = txtTProgettoSorgenteFredda4.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(5) = txtTProgettoSorgenteFredda5.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(6) = txtTProgettoSorgenteFredda6.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(7) = txtTProgettoSorgenteFredda7.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(8) = txtTProgettoSorgenteFredda8.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(9) = txtTProgettoSorgenteFredda9.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(10) = txtTProgettoSorgenteFredda10.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(11) = txtTProgettoSorgenteFredda11.Value

        ' The combo index is zero-based and the stored value one-based, so the first soil type
        ' (index 0) is stored as 1 and no selection (-1) is stored as 0.
        istanzaGeneratore.TipoTerreno = cmbTipoTerreno.SelectedIndex + 1
        istanzaGeneratore.QuotaInterramento = txtQuota.Value


        istanzaGeneratore.NomeGeneratore = txtNome.Text

        istanzaGeneratore.AnnoCostruzione = txtCENED2_AnnoCostruzione.Value

        istanzaGeneratore.Combustibile = cmbTipoCombustibile.Text

        If Not IsNothing(istanzaGeneratoreRev) Then

            ' The paired generator takes the main name with " C" appended; for example "PdC1"
            ' becomes "PdC1 C".
            istanzaGeneratoreRev.NomeGeneratore = txtNome.Text + " C"
            istanzaGeneratoreRev.AnnoCostruzione = txtCENED2_AnnoCostruzione.Value

            istanzaGeneratoreRev.Combustibile = cmbTipoCombustibile.Text

        End If


        istanzaGeneratore.CalcoloSemplificatoCopGue = RadioButtonCalcoloSemplificato.Checked
        istanzaGeneratore.ValutazioneAutomaticaSemplificato = chkSemplificatoLock.Locked


        ' These simplified values must be written before CreaTabellaCalcoloSemplificato runs
        ' below, since the table is built from the generator's current state.
        istanzaGeneratore.PUtileSemplificato = txtPsempl.Value
        istanzaGeneratore.CopGueSemplificato = txtCOPRiscsempl.Value


        ' Performance data are stored only when the generator serves heating or hot water;
        ' otherwise neither the simplified table nor the detailed tables are touched.
        If (istanzaGeneratore.Serve_H OrElse istanzaGeneratore.Serve_W) Then

            If istanzaGeneratore.CalcoloSemplificatoCopGue Then

                istanzaGeneratore.CreaTabellaCalcoloSemplificato()

            Else

                ' A False result here aborts the whole save with False, but the fields assigned
                ' above have already been written to the generator.
                If Not Registra_TFredda_TCalda_CopGue_PUtile_PTU_PAux() Then
                    Exit Function
                End If
            End If

        End If


        istanzaGeneratore.TipoFunzionamento = cmbFunzionamentoPompa.SelectedIndex

        If Not IsNothing(istanzaGeneratoreRev) Then istanzaGeneratoreRev.TipoFunzionamento = cmbFunzionamentoPompa.SelectedIndex

        ' Index 0 stores "with storage", index 1 "without storage"; any other index, such as -1
        ' with nothing selected, leaves the previous value on both generators.
        Select Case cmbTipoPozzoCaldo.SelectedIndex
            Case 0
                istanzaGeneratore.TipoPozzoCaldo_RISC = e_Tipo_PozzoCaldo.Con_Accumulo
                If Not IsNothing(istanzaGeneratoreRev) Then istanzaGeneratoreRev.TipoPozzoCaldo_RISC = e_Tipo_PozzoCaldo.Con_Accumulo
            Case 1
                istanzaGeneratore.TipoPozzoCaldo_RISC = e_Tipo_PozzoCaldo.Senza_Accumulo
                If Not IsNothing(istanzaGeneratoreRev) Then istanzaGeneratoreRev.TipoPozzoCaldo_RISC = e_Tipo_PozzoCaldo.Senza_Accumulo
        End Select


        istanzaGeneratore.TipoMacchina = cmbTipoMacchina.SelectedIndex

        istanzaGeneratore.TGen = txtTGen.Value


        istanzaGeneratore.AusiliariElettrici_H_C = txtWAux.Value

        If Not IsNothing(istanzaGeneratoreRev) Then

            istanzaGeneratoreRev.TipoMacchina = cmbTipoMacchina.SelectedIndex

            istanzaGeneratoreRev.TGen = txtTGen.Value

            istanzaGeneratoreRev.AusiliariElettrici_H_C = txtWAux.Value

        End If


        istanzaGeneratore.ThetaHCutOffMin = txtTMin.Value

        istanzaGeneratore.ThetaHCutOffMax = txtTCutOffmax.Value

        ' Compression pumps take the Cc/Cd value, the Cc grid and the UNI 14825 data; every other
        ' pump type only reads the Cd grid.
        If istanzaGeneratore.TipoPompa = E_TipoPompa.Compressione Then

            istanzaGeneratore.CcDichiarato = RadioButtonCcDichiarato.Checked
            istanzaGeneratore.ValutazioneAutomaticaCc = chkCcLock.Locked
            istanzaGeneratore.CalcoloClimaUNI14825 = RadioButtonCalcolo14825.Checked

            ' The same text box feeds Cc when the fluid is x_acqua and Cd for any other fluid; the
            ' property not chosen keeps its previous value.
            If istanzaGeneratore.FluidoPompa = E_FluidoPompa.x_acqua Then
                istanzaGeneratore.Cc = txtCc.Value
            Else
                istanzaGeneratore.Cd = txtCc.Value
            End If


            ' The grid indexer is (row, column), so row 1, columns 1 to 10, fills array indices 0
            ' to 9.
            For i = 1 To 10
                istanzaGeneratore.aCc(i - 1) = gridCc(1, i).CellValue
            Next

            RegistraCc14825()


        Else

            ' As for the Cc grid, row 1, columns 1 to 10, of gridCd fills aCd indices 0 to 9.
            For i = 1 To 10
                istanzaGeneratore.aCd(i - 1) = gridCd(1, i).CellValue
            Next

        End If


        ' Rows 1 to 3 and columns 1 to 2 map to aCcEndo(0..2, 0..1); a non-numeric or empty cell
        ' is stored as 0, so for example text in cell (2,1) gives aCcEndo(1,0) = 0.
        For i = 1 To 3

            For j = 1 To 2

                If IsNumeric(gridCCEndo(i, j).CellValue) Then
                    istanzaGeneratore.aCcEndo(i - 1, j - 1) = gridCCEndo(i, j).CellValue
                Else
                    istanzaGeneratore.aCcEndo(i - 1, j - 1) = 0
                End If

            Next

        Next


        istanzaGeneratore.AEF = txtAef.Value

        istanzaGeneratore.ThetaCutOff = txtTCutOffmin.Value

        istanzaGeneratore.CaricoMinimoModulazione = txtCaricoMinimoMod.Value

        Registra_Endotermico()

        istanzaGeneratore.PercentualeRecuperabile = txtPercentualeRecuperabile.Value

        ' The simplified-pump flag is reset to False on every save from this control.
        istanzaGeneratore.LOMBARDIA_boolPompaSemplificata = False

        istanzaGeneratore.PUtileNominale = txtPnominale.TextBox.Value
        istanzaGeneratore.CopGueNominale = txtCOPRisc.TextBox.Value

        istanzaGeneratore.RAFF_D_1_1 = cmbD_1_1.SelectedIndex
        istanzaGeneratore.RAFF_D_1_2 = chkD_1_2.Checked
        istanzaGeneratore.RAFF_D_1_2_L = txt_D_1_2.TextBox.Value
        istanzaGeneratore.RAFF_D_1_3 = chkD_1_3.Checked
        istanzaGeneratore.RAFF_D_1_3_Perc = txt_D_1_3.TextBox.Value

        istanzaGeneratore.RAFF_D_1_4 = chkD_1_4.Checked
        istanzaGeneratore.RAFF_D_1_4_Perc = txt_D_1_4.TextBox.Value

        istanzaGeneratore.RAFF_D_2_1 = cmbD_2_1.SelectedIndex
        istanzaGeneratore.RAFF_D_2_2 = chkD_2_2.Checked
        istanzaGeneratore.RAFF_D_2_2_L = txt_D_2_2.TextBox.Value
        istanzaGeneratore.RAFF_D_2_3 = chkD_2_3.Checked
        istanzaGeneratore.RAFF_D_2_3_Perc = txt_D_2_3.TextBox.Value

        istanzaGeneratore.RAFF_D_2_4 = chkD_2_4.Checked
        istanzaGeneratore.RAFF_D_2_4_Perc = txt_D_2_4.TextBox.Value
        istanzaGeneratore.RAFF_D_2_4_Fatt = txt_D_2_4b.TextBox.Value

        istanzaGeneratore.RAFF_D_2_5 = chkD_2_5.Checked
        istanzaGeneratore.RAFF_D_2_5_Perc = txt_D_2_5.TextBox.Value

        istanzaGeneratore.RAFF_D_2_6 = chkD_2_6.Checked


        istanzaGeneratore.RAFF_D_3_1 = chk_D_3_1.Checked
        istanzaGeneratore.RAFF_D_3_1_Teta = txt_D_3_1.TextBox.Value
        istanzaGeneratore.RAFF_D_3_1_Fatt = txt_D_3_1b.TextBox.Value
        istanzaGeneratore.RAFF_D_3_2 = chk_D_3_2.Checked
        istanzaGeneratore.RAFF_D_3_2_Perc = txt_D_3_2.TextBox.Value
        istanzaGeneratore.RAFF_D_3_3 = chk_D_3_3.Checked
        istanzaGeneratore.RAFF_D_3_3_Perc = txt_D_3_3.TextBox.Value
        istanzaGeneratore.RAFF_D_3_4 = chk_D_3_4.Checked
        istanzaGeneratore.RAFF_D_3_4_L = txt_D_3_4.TextBox.Value
        istanzaGeneratore.RAFF_D_4_1 = chk_D_4_1.Checked
        istanzaGeneratore.RAFF_D_4_1_Teta = txt_D_4_1.TextBox.Value
        istanzaGeneratore.RAFF_D_4_1_Fatt = txt_D_4_1b.TextBox.Value
        istanzaGeneratore.RAFF_D_4_2 = chk_D_4_2.Checked
        istanzaGeneratore.RAFF_D_4_2_Perc = txt_D_4_2.TextBox.Value
        istanzaGeneratore.RAFF_D_4_3 = chk_D_4_3.Checked
        istanzaGeneratore.RAFF_D_4_3_Teta = txt_D_4_3.TextBox.Value
        istanzaGeneratore.RAFF_D_4_3_Fatt = txt_D_4_3b.TextBox.Value
        istanzaGeneratore.RAFF_D_4_4 = chk_D_4_4.Checked
        istanzaGeneratore.RAFF_D_4_4_Perc = txt_D_4_4.TextBox.Value
        istanzaGeneratore.RAFF_D_4_5 = chk_D_4_5.Checked

        ' Rows 1 to RowCount fill indices 0 to RowCount-1; with RowCount 5, indices 0 to 4 are
        ' written. Columns 1 and 2 are always copied, while columns 3 and 4 are copied only when
        ' their text is numeric, so a blank cell leaves the earlier array value in place.
        Dim m As Integer = gridEER.RowCount

        For i = 1 To m
            istanzaGeneratore.RAFF_FCEER(i - 1) = gridEER(i, 1).CellValue
            istanzaGeneratore.RAFF_EER(i - 1) = gridEER(i, 2).CellValue
            If IsNumeric(gridEER(i, 3).Text) Then
                istanzaGeneratore.RAFF_T1EER(i - 1) = gridEER(i, 3).CellValue
            End If
            If IsNumeric(gridEER(i, 4).Text) Then
                istanzaGeneratore.RAFF_T2EER(i - 1) = gridEER(i, 4).CellValue
            End If
        Next

        istanzaGeneratore.RAFF_PotNom = txtPMacchinaFrigo.TextBox.Value
        istanzaGeneratore.RAFF_GUE = txtGUERaff.TextBox.Value

        istanzaGeneratore.RAFF_Cd = txtCdRaff.Value
        istanzaGeneratore.RAFF_Imponi_Cd = chkImponiCdRaff.Checked
        ' The mode is converted from the combo's displayed text rather than from its index.
        istanzaGeneratore.RAFF_Funzionamento = RAFF_Funzionamento_DaStringAEnum(cmbFunzionamentoPompa_RAFF.Text)

        If Not IsNothing(istanzaGeneratoreRev) Then

            ' The paired generator is always set to service C, whatever service the main generator
            ' has.
            istanzaGeneratoreRev.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

            istanzaGeneratoreRev.RAFF_D_1_1 = cmbD_1_1.SelectedIndex
            istanzaGeneratoreRev.RAFF_D_1_2 = chkD_1_2.Checked
            istanzaGeneratoreRev.RAFF_D_1_2_L = txt_D_1_2.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_1_3 = chkD_1_3.Checked
            istanzaGeneratoreRev.RAFF_D_1_3_Perc = txt_D_1_3.TextBox.Value

            istanzaGeneratoreRev.RAFF_D_1_4 = chkD_1_4.Checked
            istanzaGeneratoreRev.RAFF_D_1_4_Perc = txt_D_1_4.TextBox.Value

            istanzaGeneratoreRev.RAFF_D_2_1 = cmbD_2_1.SelectedIndex
            istanzaGeneratoreRev.RAFF_D_2_2 = chkD_2_2.Checked
            istanzaGeneratoreRev.RAFF_D_2_2_L = txt_D_2_2.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_2_3 = chkD_2_3.Checked
            istanzaGeneratoreRev.RAFF_D_2_3_Perc = txt_D_2_3.TextBox.Value

            istanzaGeneratoreRev.RAFF_D_2_4 = chkD_2_4.Checked
            istanzaGeneratoreRev.RAFF_D_2_4_Perc = txt_D_2_4.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_2_4_Fatt = txt_D_2_4b.TextBox.Value

            istanzaGeneratoreRev.RAFF_D_2_5 = chkD_2_5.Checked
            istanzaGeneratoreRev.RAFF_D_2_5_Perc = txt_D_2_5.TextBox.Value

            istanzaGeneratoreRev.RAFF_D_2_6 = chkD_2_6.Checked


            istanzaGeneratoreRev.RAFF_D_3_1 = chk_D_3_1.Checked
            istanzaGeneratoreRev.RAFF_D_3_1_Teta = txt_D_3_1.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_3_1_Fatt = txt_D_3_1b.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_3_2 = chk_D_3_2.Checked
            istanzaGeneratoreRev.RAFF_D_3_2_Perc = txt_D_3_2.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_3_3 = chk_D_3_3.Checked
            istanzaGeneratoreRev.RAFF_D_3_3_Perc = txt_D_3_3.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_3_4 = chk_D_3_4.Checked
            istanzaGeneratoreRev.RAFF_D_3_4_L = txt_D_3_4.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_4_1 = chk_D_4_1.Checked
            istanzaGeneratoreRev.RAFF_D_4_1_Teta = txt_D_4_1.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_4_1_Fatt = txt_D_4_1b.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_4_2 = chk_D_4_2.Checked
            istanzaGeneratoreRev.RAFF_D_4_2_Perc = txt_D_4_2.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_4_3 = chk_D_4_3.Checked
            istanzaGeneratoreRev.RAFF_D_4_3_Teta = txt_D_4_3.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_4_3_Fatt = txt_D_4_3b.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_4_4 = chk_D_4_4.Checked
            istanzaGeneratoreRev.RAFF_D_4_4_Perc = txt_D_4_4.TextBox.Value
            istanzaGeneratoreRev.RAFF_D_4_5 = chk_D_4_5.Checked

            ' The same row mapping and numeric checks as for the main generator are applied,
            ' reading the same gridEER rows.
            Dim m2 As Integer = gridEER.RowCount

            For i = 1 To m2
                istanzaGeneratoreRev.RAFF_FCEER(i - 1) = gridEER(i, 1).CellValue
                istanzaGeneratoreRev.RAFF_EER(i - 1) = gridEER(i, 2).CellValue
                If IsNumeric(gridEER(i, 3).Text) Then
                    istanzaGeneratoreRev.RAFF_T1EER(i - 1) = gridEER(i, 3).CellValue
                End If
                If IsNumeric(gridEER(i, 4).Text) Then
                    istanzaGeneratoreRev.RAFF_T2EER(i - 1) = gridEER(i, 4).CellValue
                End If
            Next

            istanzaGeneratoreRev.RAFF_PotNom = txtPMacchinaFrigo.TextBox.Value
            istanzaGeneratoreRev.RAFF_GUE = txtGUERaff.TextBox.Value

            istanzaGeneratoreRev.RAFF_Cd = txtCdRaff.Value
            istanzaGeneratoreRev.RAFF_Imponi_Cd = chkImponiCdRaff.Checked
            istanzaGeneratoreRev.RAFF_Funzionamento = RAFF_Funzionamento_DaStringAEnum(cmbFunzionamentoPompa_RAFF.Text)

        End If

        ' The modified flag is cleared only here, so any earlier exit leaves the control marked as
        ' modified.
        FlipModificato(False)

        ' Success is reported only after both generators have received every value.
        Registra = True


    End Function



End Class
