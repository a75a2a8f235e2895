' Adds blocks of thermal energy-need rows for one certification result to the form's results grid:
' one block pairs design values with reference-building limits and, where required, pass/fail
' marks; the other shows effective values. Each block appends a title row, then a header row that
' splits columns 1 to 8 (real building) from columns 9 to 12 (reference building), then one row
' each for heating, cooling and domestic hot water. Every cell write targets the shared
' NRiga_GridCalcolo row, so each row's writes belong after its GridCalcolo_aggiungiRiga call. A
' value that fails isNumero shows "?" and adds its symbol and the certification name as a line of
' the caller's avvisa text. Demo mode shows "demo" instead of numbers, and a local flag that
' alternates the grey background is passed to GridCalcolo_Mostra_Risultati_FabbisogniVLT.
Imports System.Windows.Forms
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports TERMOLOG.Archivi


Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm


    ''' <summary>
    ''' Writes the design-versus-reference block and does nothing in certification-only projects,
    ''' where GridCalcolo_Mostra_Risultati_FabbisogniVEff shows the reference columns instead. With
    ''' On Error Resume Next, a failing statement is skipped and the rest still runs, so an error
    ''' leaves a row partly filled rather than stopping the table.
    ''' </summary>
    Private Sub GridCalcolo_Mostra_Risultati_FabbisogniVRif(ByVal GridCalcolo As GridControl, ByVal r As TERMOLOG.Archivi.clCertificazione_OUTPUT, ByRef avvisa As String)
        On Error Resume Next
        If progettoCorrente.SoloCERTIFICAZIONE Then Exit Sub

        ' True only for a single unit (not the whole building) of a building with centralised
        ' heating. In that case the per-area indices in column 7 and the whole reference side are
        ' left blank, and no verification is drawn.
        Dim CENTRALIZZATO As Boolean = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso Not r.InteroEdificio

        Dim FF As Double, mostraFF As Double
        Dim fail As Boolean

        GridCalcolo_aggiungiRiga(GridCalcolo)

        ' The title switches to a second resource text for a unit of a centralised building. The
        ' row is written across every column up to ColCount.
        Dim strTITOLO As String = My.Resources.FABBISOGNI_DI_ENERGIA_TERMICA_2
        If CENTRALIZZATO Then strTITOLO = My.Resources.FABBISOGNI_DI_ENERGIA_TERMICA_3

        Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, strTITOLO, GridCalcolo, NRiga_GridCalcolo, False)

        GridCalcolo_aggiungiRiga(GridCalcolo)
        ' This sub-header row splits the table: columns 1 to 8 hold the real building and 9 to 12
        ' the reference building. The borders below mark those spans.
        Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
        GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        Griglia_Titolo_ScrittaGrigia(9, 12, My.Resources.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
        GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
        GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        ' Starts as True so the first data row gets the grey background. It is flipped after each
        ' row to stripe the table.
        Dim GrigioChiaro As Boolean = True

        '----------------------------------------
        ' Fabbisogno di energia termica
        '   Riscaldamento
        GridCalcolo_aggiungiRiga(GridCalcolo)

        GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Riscaldamento_involucro
        GridCalcolo(NRiga_GridCalcolo, 2).Text = "QH,nd"

        ' The need is divided by 3.6 before it is labelled kWh. For example, 36000 is shown as
        ' 36,000 / 3.6 = 10,000.0 in the thousands-and-one-decimal format.
        mostraFF = r.Qhnd_PRO_RIF

        ' A non-numeric value does not stop the table. The cell shows "?" and avvisa gets a line
        ' such as "QH,nd " followed by the certification name, read back from the symbol cell
        ' written just above.
        If Not Strumenti.Programma.isNumero(mostraFF) Then
            avvisa &= GridCalcolo(NRiga_GridCalcolo, 2).Text & " " & r.Nome_Certificazione & vbCrLf
            GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
        Else
            ' IIf evaluates both arguments, so Format runs even in demo mode. Only the chosen text
            ' reaches the cell.
            GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF / 3.6, "#,##0.0"))
        End If

        GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
        GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
        GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_1
        GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPH,nd"

        ' The per-area index is shown as stored, with two decimals and no 3.6 conversion, unlike
        ' the energy in column 3.
        mostraFF = r.Ep_invol_H
        If CENTRALIZZATO Then
            GridCalcolo(NRiga_GridCalcolo, 7).Text = ""
        Else
            If Not Strumenti.Programma.isNumero(mostraFF) Then
                avvisa &= GridCalcolo(NRiga_GridCalcolo, 6).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF, "#,##0.00"))
            End If
        End If

        GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
        GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        If CENTRALIZZATO = False Then

            GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_termica_1
            ' The symbol goes into the nrUIRisultati column, but the value is written to column
            ' 11. The warning text is read back from the nrUIRisultati cell, so that cell must be
            ' filled first.
            GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPH,nd,rif"
            FF = r.Ep_invol_H_limite_PRO
            If Not Strumenti.Programma.isNumero(FF) Then
                avvisa &= GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(FF, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

            ' Drawn only when the verification rule flag is set. The check fails only when the
            ' real index is strictly above the reference limit: 45.30 against 45.00 fails, and
            ' 45.00 against 45.00 passes.
            If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT Then
                fail = r.Ep_invol_H > FF

                Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, fail, GridCalcolo)
            End If
        End If

        ' Applied again outside the branch so column 12 keeps its right border even when the
        ' reference cells stay empty for a centralised unit.
        GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
        Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

        ' Shades the row only when the flag is True, then flips the flag. The first data row is
        ' grey, the second plain, the third grey.
        If GrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
        GrigioChiaro = Not GrigioChiaro

        '   Raffrescamento
        GridCalcolo_aggiungiRiga(GridCalcolo)

        GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Raffrescamento_involucro
        GridCalcolo(NRiga_GridCalcolo, 2).Text = "QC,nd"

        ' Same layout as the heating row. The cooling need is also divided by 3.6 for display in
        ' kWh.
        mostraFF = r.Qcnd_PRO_RIF

        If Not Strumenti.Programma.isNumero(mostraFF) Then
            avvisa &= GridCalcolo(NRiga_GridCalcolo, 2).Text & " " & r.Nome_Certificazione & vbCrLf
            GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
        Else
            GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF / 3.6, "#,##0.0"))
        End If
        GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
        GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_2
        GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPC,nd"
        mostraFF = r.Ep_invol_C
        If CENTRALIZZATO Then
            GridCalcolo(NRiga_GridCalcolo, 7).Text = ""
        Else
            If Not Strumenti.Programma.isNumero(mostraFF) Then
                avvisa &= GridCalcolo(NRiga_GridCalcolo, 6).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF, "#,##0.00"))
                ' Called only after a numeric EPC,nd has been written into column 7, with the same
                ' row and column so it acts on that cell.
                MettiAiutoPerEpcndNullo(GridCalcolo, mostraFF, NRiga_GridCalcolo, 7, True)
            End If
        End If

        GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
        GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        If CENTRALIZZATO = False Then

            GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_termica_2
            GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPC,nd,rif"
            FF = r.Ep_invol_C_limite_PRO
            If Not Strumenti.Programma.isNumero(FF) Then
                avvisa &= GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(FF, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

            ' As for heating, a cooling row fails only when the real EPC,nd is strictly greater
            ' than the reference limit.
            If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT Then
                fail = r.Ep_invol_C > FF

                Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, fail, GridCalcolo)
            End If
        End If

        GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
        Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

        If GrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
        GrigioChiaro = Not GrigioChiaro

        '   ACS
        GridCalcolo_aggiungiRiga(GridCalcolo)

        GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Acqua_calda_sanitaria
        GridCalcolo(NRiga_GridCalcolo, 2).Text = "QW"

        ' The hot-water need Qhw is shared with the effective block below, so both blocks show the
        ' same QW figure.
        mostraFF = r.Qhw

        If Not Strumenti.Programma.isNumero(mostraFF) Then
            avvisa &= GridCalcolo(NRiga_GridCalcolo, 2).Text & " " & r.Nome_Certificazione & vbCrLf
            GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
        Else
            GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF / 3.6, "#,##0.0"))
        End If
        GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
        GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_3
        GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPW,nd"

        mostraFF = r.Ep_invol_W
        If CENTRALIZZATO Then
            GridCalcolo(NRiga_GridCalcolo, 7).Text = ""
        Else
            If Not Strumenti.Programma.isNumero(mostraFF) Then
                avvisa &= GridCalcolo(NRiga_GridCalcolo, 6).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF, "#,##0.00"))
            End If
        End If
        GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
        GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        ' The hot-water row shows its reference limit but never gets a pass/fail mark, even when
        ' the verification flag is set. Only the heating and cooling rows are verified here.
        If CENTRALIZZATO = False Then

            GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_termica_3
            GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPW,nd,rif"
            FF = r.Ep_invol_W_limite_PRO
            If Not Strumenti.Programma.isNumero(FF) Then
                avvisa &= GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(FF, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        End If

        GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
        Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
        If GrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
        GrigioChiaro = Not GrigioChiaro

        ' inizio aggiunta EfficienzeETA e VLT
        GridCalcolo_Mostra_Risultati_FabbisogniVLT(GridCalcolo, r, GrigioChiaro, avvisa)
        ' fine aggiunta EfficienzeETA e VLT

    End Sub

    ''' <summary>
    ''' Writes the effective-value block for both project modes. The reference column appears only
    ''' on the heating row and only in certification-only projects, using the certification limit
    ''' instead of the design one, and no pass/fail mark is drawn. Like the method above, On Error
    ''' Resume Next lets a failing statement be skipped while the rest of the block is still
    ''' written.
    ''' </summary>
    Private Sub GridCalcolo_Mostra_Risultati_FabbisogniVEff(ByVal GridCalcolo As GridControl, ByVal r As TERMOLOG.Archivi.clCertificazione_OUTPUT, ByRef avvisa As String)
        On Error Resume Next

        Dim FF As Double, mostraFF As Double
        Dim CENTRALIZZATO As Boolean = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso Not r.InteroEdificio

        GridCalcolo_aggiungiRiga(GridCalcolo)

        ' Certification-only projects keep the first title. Otherwise the block is titled as the
        ' effective counterpart of the design block above.
        Dim strTITOLO As String = My.Resources.FABBISOGNI_DI_ENERGIA_TERMICA0
        If Not progettoCorrente.SoloCERTIFICAZIONE Then strTITOLO = My.Resources.FABBISOGNI_DI_ENERGIA_TERMICA_4

        Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, strTITOLO, GridCalcolo, NRiga_GridCalcolo, False)

        GridCalcolo_aggiungiRiga(GridCalcolo)
        Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
        GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        Griglia_Titolo_ScrittaGrigia(9, 12, My.Resources.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
        GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        Dim GrigioChiaro As Boolean = True

        '----------------------------------------
        ' Fabbisogno di energia termica
        '   Riscaldamento
        GridCalcolo_aggiungiRiga(GridCalcolo)

        GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Riscaldamento_involucro
        GridCalcolo(NRiga_GridCalcolo, 2).Text = "QH,nd"

        ' Uses the plain Qhnd rather than the design reference value shown in the other block,
        ' converted by the same 3.6 divisor.
        mostraFF = r.Qhnd

        If Not Strumenti.Programma.isNumero(mostraFF) Then
            avvisa &= GridCalcolo(NRiga_GridCalcolo, 2).Text & " " & r.Nome_Certificazione & vbCrLf
            GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
        Else
            GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF / 3.6, "#,##0.0"))
        End If
        GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
        GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_1
        GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPH,nd"

        ' For a unit of a centralised building, this block falls back to Ep_invol_H and shows it,
        ' where the design block leaves column 7 empty.
        mostraFF = r.Ep_invol_H_PRO_EFF
        If CENTRALIZZATO Then mostraFF = r.Ep_invol_H

        If Not Strumenti.Programma.isNumero(mostraFF) Then
            avvisa &= GridCalcolo(NRiga_GridCalcolo, 6).Text & " " & r.Nome_Certificazione & vbCrLf
            GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
        Else
            GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF, "#,##0.00"))
        End If

        GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
        GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        ' Reference values appear only in certification-only projects, where the design block is
        ' skipped and this is the only place the heating limit is shown.
        If progettoCorrente.SoloCERTIFICAZIONE Then

            GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_termica_1
            GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPH,nd,rif"
            FF = r.Ep_invol_H_limite_CER
            If Not Strumenti.Programma.isNumero(FF) Then
                avvisa &= GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(FF, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        End If
        ' Keeps the right border on column 12 whether or not the reference cells above were
        ' filled.
        GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
        Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

        If GrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
        GrigioChiaro = Not GrigioChiaro

        '   Raffrescamento
        GridCalcolo_aggiungiRiga(GridCalcolo)

        GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Raffrescamento_involucro
        GridCalcolo(NRiga_GridCalcolo, 2).Text = "QC,nd"

        mostraFF = r.Qcnd

        If Not Strumenti.Programma.isNumero(mostraFF) Then
            avvisa &= GridCalcolo(NRiga_GridCalcolo, 2).Text & " " & r.Nome_Certificazione & vbCrLf
            GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
        Else
            GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF / 3.6, "#,##0.0"))
        End If
        GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
        GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_2
        GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPC,nd"
        ' Same fallback as heating: a unit of a centralised building shows Ep_invol_C instead of
        ' the effective value. Only a numeric value gets the MettiAiutoPerEpcndNullo call.
        mostraFF = r.Ep_invol_C_PRO_EFF
        If CENTRALIZZATO Then mostraFF = r.Ep_invol_C
        If Not Strumenti.Programma.isNumero(mostraFF) Then
            avvisa &= GridCalcolo(NRiga_GridCalcolo, 6).Text & " " & r.Nome_Certificazione & vbCrLf
            GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
        Else
            GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF, "#,##0.00"))
            MettiAiutoPerEpcndNullo(GridCalcolo, mostraFF, NRiga_GridCalcolo, 7, True)
        End If

        GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
        GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        ' The cooling row has no reference cells in this block, but column 12 still gets its
        ' border so the table edge stays continuous.
        GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
        Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

        If GrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
        GrigioChiaro = Not GrigioChiaro

        '   ACS
        GridCalcolo_aggiungiRiga(GridCalcolo)

        GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Acqua_calda_sanitaria
        GridCalcolo(NRiga_GridCalcolo, 2).Text = "QW"

        mostraFF = r.Qhw

        If Not Strumenti.Programma.isNumero(mostraFF) Then
            avvisa &= GridCalcolo(NRiga_GridCalcolo, 2).Text & " " & r.Nome_Certificazione & vbCrLf
            GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
        Else
            GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF / 3.6, "#,##0.0"))
        End If
        GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
        GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_3
        GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPW,nd"

        ' EPW,nd has no separate effective value or centralised fallback. It is the same
        ' Ep_invol_W shown in the design block.
        mostraFF = r.Ep_invol_W
        If Not Strumenti.Programma.isNumero(mostraFF) Then
            avvisa &= GridCalcolo(NRiga_GridCalcolo, 6).Text & " " & r.Nome_Certificazione & vbCrLf
            GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
        Else
            GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(mostraFF, "#,##0.00"))
        End If
        GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
        GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

        GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
        Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
        If GrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
        GrigioChiaro = Not GrigioChiaro

        ' The extra rows are added here only in certification-only projects. In other projects the
        ' design block has already appended them, so this avoids appending the same rows twice.
        If progettoCorrente.SoloCERTIFICAZIONE Then
            ' inizio aggiunta EfficienzeETA e VLT
            GridCalcolo_Mostra_Risultati_FabbisogniVLT(GridCalcolo, r, GrigioChiaro, avvisa)
            ' fine aggiunta EfficienzeETA e VLT
        End If

    End Sub

End Class
