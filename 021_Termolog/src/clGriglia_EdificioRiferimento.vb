' Builds a report page on a Syncfusion grid that sets the energy indices of the current state
' beside two reference-building columns, one for certification and one for design.
' CreazioneTabelle loads three certification outputs from XML in folderTemp for the same
' certification GUID, each for a different calculation type. It then writes a title, an optional
' class image, a table of class limits and a table of computed indices. Rows are first collected
' into lists of the private structures, and the rendering routines then append them to the grid.
' Each rendering routine calls aggiungiRiga and writes at nRiga, so nRiga is a shared cursor and
' the order of calls sets the layout top to bottom.
Imports TERMOLOG.Archivi.ClGlobal
Imports Syncfusion.Grid.Windows
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing

Public Class clGriglia_EdificioRiferimento
    Inherits clGriglia_Base
    ''' <summary>
    ''' Grid column indices 1 to 7. Columns 1 and 3 are spacers that never get borders or fill. The
    ''' values must stay consecutive, because the border loops step through them with For over the
    ''' enum.
    ''' </summary>
    Enum E_COLONNA
        Spazio_inizio = 1
        Descrizione = 2
        Spazio_1 = 3
        UM = 4
        Stato_di_fatto = 5
        EdRif_CER = 6
        EdRif_PRO = 7
    End Enum

    ''' <summary>
    ''' One row of the class-limits table: a label, a unit, an upper threshold already multiplied by
    ''' coeff_Um, and the fill colour for the label cell.
    ''' </summary>
    Private Structure E_RIGA_Limiti
        Public Descrizione As String
        Public Um As String
        Public Valore As Double
        Public Colore As Color
    End Structure

    ''' <summary>
    ''' One row of the computed-values table, with one number each for columns 5, 6 and 7. The
    ''' format field decides whether the renderer stores raw numbers or preformatted text.
    ''' </summary>
    Private Structure E_RIGA_ValoriCalcolati

        Public Descrizione As String
        Public Um As String
        Public Stato_di_fatto As Double
        Public EdRif_CER As Double
        Public EdRif_PRO As Double
        Public format As String
        Public Sub New(Optional formatDecimali As String = "#,##0.00")
            ' A structure's fields start at their defaults, so only format carries a value into the new row.
            Me.format = formatDecimali
        End Sub
    End Structure
    ''' <summary>
    ''' Identifies the certification whose three XML outputs CreazioneTabelle loads. It is set once
    ''' in the constructor.
    ''' </summary>
    Dim GUID_Certificazione As String = ""

    ''' <summary>
    ''' Passes fixed flags to the base grid and sets nColonne to 7 to match E_COLONNA.
    ''' </summary>
    Sub New(_Edificio As TERMOLOG.Archivi.Edificio.Edificio, _progettoCorrente As TERMOLOG.Archivi.clProgetto, _folderTemp As String, _Grid As Syncfusion.Windows.Forms.Grid.GridControl, _GUID_Certificazione As String,
            Optional progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional _diagnosi As Boolean = False, Optional _StoCalcolandoScenarioMigliorato As Boolean = False, Optional _GUID_SCENARIO_ As String = "",
            Optional _tailored2 As Boolean = False)

        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress, False, "", True, _diagnosi, False, _StoCalcolandoScenarioMigliorato, _GUID_SCENARIO_, _tailored2)
        Me.nColonne = 7
        Me.GUID_Certificazione = _GUID_Certificazione
        ' A certification-only project without SuperBonus hides column 7, the design
        ' reference-building column. The same condition later drops the H'T and Asol rows and the
        ' closing border on that column.
        If progettoCorrente.SoloCERTIFICAZIONE AndAlso Not (progettoCorrente.SuperBonus) Then
            Me.Grid.HideCols(7) = True
        End If


    End Sub


    ''' <summary>
    ''' Fills the whole page in one pass. The Legge90 certification is checked only after the limits
    ''' header is drawn, so a project without it still shows the title, the image and the header.
    ''' </summary>
    Public Overrides Sub CreazioneTabelle()

        ' Any runtime error moves on to the next statement. A failed load or property read
        ' therefore does not stop the page, and EndUpdate is still reached.
        On Error Resume Next
        ' A maximum of 4 matches the four AvanzaProgress calls made on a full run. The early exit
        ' stops after the second call.
        If Not (ProgressBar Is Nothing) Then
            ProgressBar.Value = 0
            ProgressBar.Maximum = 4
        End If


        ' The three loads differ only in the calculation type. cert_ca supplies nearly every
        ' value, including all limits. The other two outputs are read only in the EPgl rows.
        Dim cert_ca As New TERMOLOG.Archivi.clCertificazione_OUTPUT("", folderTemp, GUID_Certificazione, False, False, Confronta, Diagnosi, ha, E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
        cert_ca.CaricaDaXML()

        Dim cert_EDIF_PROGETTO As New TERMOLOG.Archivi.clCertificazione_OUTPUT("", folderTemp, GUID_Certificazione, False, False, Confronta, Diagnosi, ha, E_COSA_CALCOLO.CALCOLO_DI_PROGETTO, False)
        cert_EDIF_PROGETTO.CaricaDaXML()


        Dim cert_EDIF_RIFERIMENTO As New TERMOLOG.Archivi.clCertificazione_OUTPUT("", folderTemp, GUID_Certificazione, False, False, Confronta, Diagnosi, ha, E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, False)
        cert_EDIF_RIFERIMENTO.CaricaDaXML()


        AvanzaProgress()

        ' Painting is suspended while rows are added. Both exit paths call EndUpdate, so any new
        ' return must call it too.
        _Grid.BeginUpdate()

        'unità di misura ------------------------------------------------------------------------
        Select Case Um
            Case E_UM.MJ
                Me.Testo_Um = "MJ"
                coeff_Um = 3.6
            Case E_UM.kWh
                Me.Testo_Um = "kWh/m²anno"
                coeff_Um = 1
        End Select
        InitGrid()

        aggiungiRigaPiccola()


        AvanzaProgress()

        TitoloVerde_Commento(nome_Impianto_RISCALDAMENTO_2013(Edificio, GUID_Certificazione).ToUpper, "", 2, 7, True)

        Titolo_Commento(My.Resources.Certificazione_energetica_seco & TERMOLOG.Archivi.clDati.DECRETO_Da_Enum_a_String(progettoCorrente.Decreto, progettoCorrente.IsCalcolatoMotoreCENED2), "", 2, 7)

        ' Covers columns 2 to 7 of the current row, so the title spans the table width.
        CoveredRanges(nRiga, 2, nRiga, 7)

        ' The class image is optional. If either file is missing, the page continues without it.
        Dim nomefile = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER(folderTemp, GUID_Certificazione, False)
        If System.IO.File.Exists(nomefile) Then
            ' A resized copy is made with 350 as the size argument. Only that copy is inserted,
            ' and it is deleted afterwards, so the source file is left untouched.
            Dim immagineRidimensionata As String = TERMOLOG.Strumenti.Immagini.RicampionamentoImmagineNew(nomefile, 350, False, "")
            If System.IO.File.Exists(immagineRidimensionata) Then
                Dim _immagine = TERMOLOG.Strumenti.Immagini.CaricaImmagine(immagineRidimensionata)

                InserisciImmagine(Me.nRiga, 2, _immagine, False, True)
                _immagine.Dispose()
                _immagine = Nothing

                Me.Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
                System.IO.File.Delete(immagineRidimensionata)
            End If

        End If

        aggiungiRiga()

        Titolo_Commento(My.Resources.Limiti_tra_le_classi_energetic & TERMOLOG.Archivi.clDati.DECRETO_Da_Enum_a_String(progettoCorrente.Decreto, progettoCorrente.IsCalcolatoMotoreCENED2), "", 2, 7)

        ' The header shows the global non-renewable reference limit, converted to the display
        ' unit.
        Tabella_Limiti_Intestazione(cert_ca.Ep_gl_Limite_nren_CER * coeff_Um)

        ' Without a Legge90 certification there are no class thresholds to show. The method ends
        ' the grid update and exits before both tables.
        If cert_ca.Certificazione_Legge90 Is Nothing Then
            _Grid.EndUpdate()

            cert_ca = Nothing
            cert_EDIF_PROGETTO = Nothing
            cert_EDIF_RIFERIMENTO = Nothing
            Exit Sub

        End If

        ' Builds eight rows from A4 down to F. Each label ends in "≤" followed by that class's
        ' upper threshold, and the list order is the display order.
        Dim righe_Limiti As New List(Of E_RIGA_Limiti)
        Dim rigaLimiti As E_RIGA_Limiti
        rigaLimiti.Descrizione = "A4 " & ChrW(8804)
        rigaLimiti.Um = Me.Testo_Um
        rigaLimiti.Valore = cert_ca.Certificazione_Legge90.LimiteA4 * coeff_Um
        rigaLimiti.Colore = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.Colore_A4
        righe_Limiti.Add(rigaLimiti)

        ' The structure is a value type, so Add kept a copy. Resetting with New clears every field
        ' before the variable is reused for the next class.
        rigaLimiti = New E_RIGA_Limiti
        rigaLimiti.Descrizione = "A3 " & ChrW(8804)
        rigaLimiti.Um = Me.Testo_Um
        rigaLimiti.Valore = cert_ca.Certificazione_Legge90.LimiteA3 * coeff_Um
        rigaLimiti.Colore = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.Colore_A3
        righe_Limiti.Add(rigaLimiti)

        rigaLimiti = New E_RIGA_Limiti
        rigaLimiti.Descrizione = "A2 " & ChrW(8804)
        rigaLimiti.Um = Me.Testo_Um
        rigaLimiti.Valore = cert_ca.Certificazione_Legge90.LimiteA2 * coeff_Um
        rigaLimiti.Colore = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.Colore_A2
        righe_Limiti.Add(rigaLimiti)

        rigaLimiti = New E_RIGA_Limiti
        rigaLimiti.Descrizione = "A1 " & ChrW(8804)
        rigaLimiti.Um = Me.Testo_Um
        rigaLimiti.Valore = cert_ca.Certificazione_Legge90.LimiteA1 * coeff_Um
        rigaLimiti.Colore = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.Colore_A1
        righe_Limiti.Add(rigaLimiti)

        rigaLimiti = New E_RIGA_Limiti
        rigaLimiti.Descrizione = "B " & ChrW(8804)
        rigaLimiti.Um = Me.Testo_Um
        rigaLimiti.Valore = cert_ca.Certificazione_Legge90.LimiteB * coeff_Um
        rigaLimiti.Colore = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.Colore_B
        righe_Limiti.Add(rigaLimiti)


        rigaLimiti = New E_RIGA_Limiti
        rigaLimiti.Descrizione = "C " & ChrW(8804)
        rigaLimiti.Um = Me.Testo_Um
        rigaLimiti.Valore = cert_ca.Certificazione_Legge90.LimiteC * coeff_Um
        rigaLimiti.Colore = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.Colore_C
        righe_Limiti.Add(rigaLimiti)

        rigaLimiti = New E_RIGA_Limiti
        rigaLimiti.Descrizione = "D " & ChrW(8804)
        rigaLimiti.Um = Me.Testo_Um
        rigaLimiti.Valore = cert_ca.Certificazione_Legge90.LimiteD * coeff_Um
        rigaLimiti.Colore = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.Colore_D
        righe_Limiti.Add(rigaLimiti)

        rigaLimiti = New E_RIGA_Limiti
        rigaLimiti.Descrizione = "E " & ChrW(8804)
        rigaLimiti.Um = Me.Testo_Um
        rigaLimiti.Valore = cert_ca.Certificazione_Legge90.LimiteE * coeff_Um
        rigaLimiti.Colore = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.Colore_E
        righe_Limiti.Add(rigaLimiti)

        rigaLimiti = New E_RIGA_Limiti
        rigaLimiti.Descrizione = "F " & ChrW(8804)
        rigaLimiti.Um = Me.Testo_Um
        rigaLimiti.Valore = cert_ca.Certificazione_Legge90.LimiteF * coeff_Um
        rigaLimiti.Colore = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.Colore_F
        righe_Limiti.Add(rigaLimiti)

        Tabella_Limiti_Righe(righe_Limiti)

        aggiungiRiga()
        AvanzaProgress()

        Tabella_ValoriCalcolati_Intestazione("")

        Dim righe_ValoriCalcolati As New List(Of E_RIGA_ValoriCalcolati)
        Dim ValoriCalcolatiRiga As E_RIGA_ValoriCalcolati

        ' Column 5 takes the current-state value, and columns 6 and 7 take the certification and
        ' design reference values. Energy rows are multiplied by coeff_Um.
        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati
        ValoriCalcolatiRiga.Descrizione = "EPH,nd"
        ValoriCalcolatiRiga.Um = Me.Testo_Um
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Ep_invol_H * coeff_Um
        ValoriCalcolatiRiga.EdRif_CER = cert_ca.Ep_invol_H_limite_CER * coeff_Um
        ValoriCalcolatiRiga.EdRif_PRO = cert_ca.Ep_invol_H_limite_PRO * coeff_Um
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)

        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati
        ValoriCalcolatiRiga.Descrizione = "EPW,nd"
        ValoriCalcolatiRiga.Um = Me.Testo_Um
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Ep_invol_W * coeff_Um
        ' EPW,nd has no separate reference value, so both reference columns repeat the
        ' current-state figure.
        ValoriCalcolatiRiga.EdRif_CER = ValoriCalcolatiRiga.Stato_di_fatto
        ValoriCalcolatiRiga.EdRif_PRO = ValoriCalcolatiRiga.Stato_di_fatto
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)

        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati
        ValoriCalcolatiRiga.Descrizione = "EPC,nd"
        ValoriCalcolatiRiga.Um = Me.Testo_Um
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Ep_invol_C * coeff_Um
        ValoriCalcolatiRiga.EdRif_CER = cert_ca.Ep_invol_C_limite_CER * coeff_Um
        ValoriCalcolatiRiga.EdRif_PRO = cert_ca.Ep_invol_C_limite_PRO * coeff_Um
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)


        ' The same condition that keeps column 7 visible adds these two rows. Their certification
        ' column is set to 0.
        If (progettoCorrente.SoloCERTIFICAZIONE = False OrElse progettoCorrente.SuperBonus) Then

            ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati
            ValoriCalcolatiRiga.Descrizione = "H'T"
            ' ChrW(&HB2) is the superscript two, giving W/m²K. Neither this row nor the ratio row
            ' below is scaled by coeff_Um, because they are not energy values.
            ValoriCalcolatiRiga.Um = "W/m" & ChrW(&HB2) & "K"
            ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.HprimoT_PRO
            ValoriCalcolatiRiga.EdRif_CER = 0
            ValoriCalcolatiRiga.EdRif_PRO = cert_ca.HprimoT_limite_PRO
            righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)

            ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati
            ValoriCalcolatiRiga.Descrizione = "Asol,est/Asup utile"
            ValoriCalcolatiRiga.Um = "-"
            ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.ASolEst_ASupUtile
            ValoriCalcolatiRiga.EdRif_CER = 0
            ValoriCalcolatiRiga.EdRif_PRO = cert_ca.ASolEst_ASupUtile_limite_PRO
            righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)



        End If

        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati
        ValoriCalcolatiRiga.Descrizione = "EPH"
        ValoriCalcolatiRiga.Um = Me.Testo_Um
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Ep_H_nren * coeff_Um
        ValoriCalcolatiRiga.EdRif_CER = cert_ca.Ep_H_Limite_nren_CER * coeff_Um
        ValoriCalcolatiRiga.EdRif_PRO = cert_ca.Ep_H_Limite_nren_PRO * coeff_Um
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)

        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati
        ValoriCalcolatiRiga.Descrizione = "EPW"
        ValoriCalcolatiRiga.Um = Me.Testo_Um
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Ep_W_nren * coeff_Um
        ValoriCalcolatiRiga.EdRif_CER = cert_ca.Ep_W_Limite_nren_CER * coeff_Um
        ValoriCalcolatiRiga.EdRif_PRO = cert_ca.Ep_W_Limite_nren_PRO * coeff_Um
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)

        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati
        ValoriCalcolatiRiga.Descrizione = "EPC"
        ValoriCalcolatiRiga.Um = Me.Testo_Um
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Ep_C_nren * coeff_Um
        ValoriCalcolatiRiga.EdRif_CER = cert_ca.Ep_C_Limite_nren_CER * coeff_Um
        ValoriCalcolatiRiga.EdRif_PRO = cert_ca.Ep_C_Limite_nren_PRO * coeff_Um
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)

        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati

        ValoriCalcolatiRiga.Descrizione = "EPgl,ren"
        ValoriCalcolatiRiga.Um = Me.Testo_Um
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Ep_gl_ren * coeff_Um
        ' The reference columns here come from the other two loads: the design calculation for
        ' column 6 and the design reference building for column 7.
        ValoriCalcolatiRiga.EdRif_CER = cert_EDIF_PROGETTO.Ep_gl_ren * coeff_Um
        ValoriCalcolatiRiga.EdRif_PRO = cert_EDIF_RIFERIMENTO.Ep_gl_ren * coeff_Um
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)

        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati
        ValoriCalcolatiRiga.Descrizione = "EPgl,nren"
        ValoriCalcolatiRiga.Um = Me.Testo_Um
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Ep_gl_nren * coeff_Um
        ValoriCalcolatiRiga.EdRif_CER = cert_ca.Ep_gl_Limite_nren_CER * coeff_Um
        ValoriCalcolatiRiga.EdRif_PRO = cert_EDIF_RIFERIMENTO.Ep_gl_nren * coeff_Um
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)


        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati
        ValoriCalcolatiRiga.Descrizione = "EPgl,tot"
        ValoriCalcolatiRiga.Um = Me.Testo_Um
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Ep_gl_tot * coeff_Um
        ' The certification total is built as design renewable plus certification non-renewable
        ' limit. For example, 20 + 80 = 100 kWh, which shows as 360 in MJ mode. It therefore
        ' equals the sum of the two rows above in that column.
        ValoriCalcolatiRiga.EdRif_CER = (cert_EDIF_PROGETTO.Ep_gl_ren + cert_ca.Ep_gl_Limite_nren_CER) * coeff_Um
        ValoriCalcolatiRiga.EdRif_PRO = cert_EDIF_RIFERIMENTO.Ep_gl_tot * coeff_Um
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)

        ' The efficiencies are dimensionless and left unscaled. The three-decimal format differs
        ' from the default, so these rows are written as text.
        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati("#,##0.000")
        ValoriCalcolatiRiga.Descrizione = "EtaH"
        ValoriCalcolatiRiga.Um = "-"
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Eta_g_H_tot
        ValoriCalcolatiRiga.EdRif_CER = cert_ca.Eta_g_H_limite_nren_CER
        ValoriCalcolatiRiga.EdRif_PRO = cert_ca.Eta_g_H_limite_nren_PRO
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)

        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati("#,##0.000")
        ValoriCalcolatiRiga.Descrizione = "EtaW"
        ValoriCalcolatiRiga.Um = "-"
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Eta_g_W_tot
        ValoriCalcolatiRiga.EdRif_CER = cert_ca.Eta_g_W_limite_nren_CER
        ValoriCalcolatiRiga.EdRif_PRO = cert_ca.Eta_g_W_limite_nren_PRO
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)

        ValoriCalcolatiRiga = New E_RIGA_ValoriCalcolati("#,##0.000")
        ValoriCalcolatiRiga.Descrizione = "EtaC"
        ValoriCalcolatiRiga.Um = "-"
        ValoriCalcolatiRiga.Stato_di_fatto = cert_ca.Eta_g_C_tot
        ValoriCalcolatiRiga.EdRif_CER = cert_ca.Eta_g_C_Limite_nren_CER
        ValoriCalcolatiRiga.EdRif_PRO = cert_ca.Eta_g_C_Limite_nren_PRO
        righe_ValoriCalcolati.Add(ValoriCalcolatiRiga)

        Tabella_ValoriCalcolati_Righe(righe_ValoriCalcolati)

        Tabella_ValoriCalcolati_Chiusura()


        AvanzaProgress()
        _Grid.EndUpdate()


        ' Releases the three loaded outputs once their values have been copied into the grid.
        cert_ca = Nothing
        cert_EDIF_PROGETTO = Nothing
        cert_EDIF_RIFERIMENTO = Nothing


    End Sub
    ''' <summary>
    ''' Sets fixed widths: narrow spacer columns 1 and 3, then 150 for descriptions, 90 for units
    ''' and 224 for each value column. Column 7 gets its width even when hidden.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()
        On Error Resume Next

        Grid.ColWidths(1) = 8
        Grid.ColWidths(3) = 10
        Grid.ColWidths(2) = 150
        Grid.ColWidths(4) = 90

        Dim CW As Double = 224
        For c As Integer = 5 To 7

            Grid.ColWidths(c) = CW

        Next

    End Sub

    ''' <summary>
    ''' Appends one bold header row for the limits table. The row shows the label, the unit and the
    ''' reference value passed in, and it is boxed only across columns 2, 4 and 5.
    ''' </summary>
    Private Sub Tabella_Limiti_Intestazione(riferimento As Double)
        On Error Resume Next

        aggiungiRiga()

        Me._Grid.RowStyles(Me.nRiga).Font.Bold = True

        Me.Grid(nRiga, 2).Text = "EPglnr riferimento"
        Me.Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left

        Me.Grid(nRiga, 4).CellValue = Me.Testo_Um
        Me.Grid(nRiga, 4).HorizontalAlignment = GridHorizontalAlignment.Center

        Me.Grid(nRiga, 5).CellValue = riferimento
        Me.Grid(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Center


        ' The loop stops at Stato_di_fatto because the limits table uses only one value column.
        ' Columns 2 and 4 also get a left line, which closes each cell box.
        For colonna As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Stato_di_fatto

            If (colonna = E_COLONNA.Descrizione) OrElse (colonna = E_COLONNA.UM) Then
                Me.Grid_Cella_RigaSinistraNera(nRiga, colonna)
            End If

            If (colonna <> E_COLONNA.Spazio_inizio) AndAlso (colonna <> E_COLONNA.Spazio_1) Then
                Me.Grid_Cella_RigaSopraNera(nRiga, colonna)
                Me.Grid_Cella_RigaSottoNera(nRiga, colonna)
                Me.Grid_Cella_RigaDestraNera(nRiga, colonna)
                Me.Grid_Cella_RiempimentoGrigioChiaro(nRiga, colonna)


            End If

        Next

    End Sub
    ''' <summary>
    ''' Draws a black bottom line under the last computed-values row on every non-spacer column.
    ''' Column 7 is skipped when it is hidden.
    ''' </summary>
    Private Sub Tabella_ValoriCalcolati_Chiusura()
        On Error Resume Next

        For c As Integer = 1 To nColonne

            If (c <> 1) And (c <> 3) Then
                If (progettoCorrente.SoloCERTIFICAZIONE = True AndAlso progettoCorrente.SuperBonus = False AndAlso c = 7) Then
                Else

                    Me.Grid_Cella_RigaSottoNera(nRiga, c)
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Appends one row per class threshold. Each row gets a grey bottom line, and the label cell is
    ''' filled with the class colour.
    ''' </summary>
    Private Sub Tabella_Limiti_Righe(righe_Limiti As List(Of E_RIGA_Limiti))
        On Error Resume Next

        For Each riga In righe_Limiti

            aggiungiRiga()

            Me._Grid.RowStyles(Me.nRiga).HorizontalAlignment = GridHorizontalAlignment.Center


            Me.Grid(nRiga, 2).Text = riga.Descrizione
            Me.Grid(nRiga, 2).BackColor = riga.Colore
            Me.Grid(nRiga, 2).Font.Bold = True

            Me.Grid(nRiga, 4).Text = riga.Um

            Me.Grid(nRiga, 5).CellValue = riga.Valore


            For colonna As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Stato_di_fatto
                If (colonna = E_COLONNA.Descrizione) OrElse (colonna = E_COLONNA.UM) Then
                    Me.Grid_Cella_RigaSinistraNera(nRiga, colonna)
                End If

                If (colonna <> E_COLONNA.Spazio_inizio) AndAlso (colonna <> E_COLONNA.Spazio_1) Then
                    Me.Grid_Cella_RigaSottoGrigia(nRiga, colonna)
                    Me.Grid_Cella_RigaDestraNera(nRiga, colonna)
                End If

            Next

        Next

        ' After the loop, nRiga is the last limits row. Its bottom line on columns 2, 4 and 5 is
        ' made black to close the table. An empty list draws nothing here.
        If (righe_Limiti.Count > 0) Then
            For c As Integer = 1 To 5
                If (c <> 1) AndAlso (c <> 3) Then
                    Me.Grid_Cella_RigaSottoNera(nRiga, c)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Appends one row per computed value across all nColonne columns. The bottom lines are grey
    ''' between rows and are closed in black at the end.
    ''' </summary>
    Private Sub Tabella_ValoriCalcolati_Righe(righe_ValoriCalcolati As List(Of E_RIGA_ValoriCalcolati))
        On Error Resume Next

        For Each riga In righe_ValoriCalcolati

            aggiungiRiga()

            Me.Grid(nRiga, 2).Text = riga.Descrizione
            Me.Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left


            Me.Grid(nRiga, 4).Text = riga.Um

            Me.Grid(nRiga, 4).HorizontalAlignment = GridHorizontalAlignment.Center

            ' An empty format, or one equal to column 5's style format, stores the raw Double so
            ' the column style formats it. Any other format writes text. For example, a value of
            ' 0.87654 with "#,##0.000" shows three decimals in the current culture.
            If String.IsNullOrEmpty(riga.format) OrElse
                (Me.Grid.ColStyles(5).Format = riga.format) Then

                Me.Grid(nRiga, 5).CellValue = riga.Stato_di_fatto
                Me.Grid(nRiga, 6).CellValue = riga.EdRif_CER
                Me.Grid(nRiga, 7).CellValue = riga.EdRif_PRO

            Else

                Me.Grid(nRiga, 5).Text = (riga.Stato_di_fatto.ToString(riga.format))
                Me.Grid(nRiga, 6).Text = (riga.EdRif_CER.ToString(riga.format))
                Me.Grid(nRiga, 7).Text = (riga.EdRif_PRO.ToString(riga.format))

            End If


            ' The loop runs to nColonne rather than to an enum member, so the borders follow the
            ' column count set in the constructor.
            For colonna As E_COLONNA = E_COLONNA.Spazio_inizio To nColonne
                If (colonna = E_COLONNA.Descrizione) OrElse (colonna = E_COLONNA.UM) Then
                    Me.Grid_Cella_RigaSinistraNera(nRiga, colonna)
                End If
                If (colonna <> E_COLONNA.Spazio_inizio) AndAlso (colonna <> E_COLONNA.Spazio_1) Then
                    Me.Grid_Cella_RigaSottoGrigia(nRiga, colonna)
                    Me.Grid_Cella_RigaDestraNera(nRiga, colonna)
                End If

            Next

        Next

        ' Turns the last row's bottom line black on columns 2 and 4 through nColonne. Nothing is
        ' drawn if the list is empty.
        If (righe_ValoriCalcolati.Count > 0) Then
            For c As Integer = 1 To nColonne
                If (c <> 1) AndAlso (c <> 3) Then
                    Me.Grid_Cella_RigaSottoNera(nRiga, c)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Appends the bold column-header row for the computed-values table. The height of 40 leaves
    ''' room for the two-line reference-building labels split by vbCrLf.
    ''' </summary>
    Private Sub Tabella_ValoriCalcolati_Intestazione(Optional Descrizione As String = "")
        On Error Resume Next


        aggiungiRiga()


        Me.Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.Grid.RowStyles(nRiga).Font.Bold = True
        Me.Grid.RowHeights(nRiga) = 40

        Me.Grid(nRiga, E_COLONNA.UM).Text = "Um"
        Me.Grid(nRiga, E_COLONNA.Stato_di_fatto).Text = "Stato di fatto"
        Me.Grid(nRiga, E_COLONNA.EdRif_CER).Text = "Edificio di riferimento" & vbCrLf & "CERTIFICAZIONE"
        Me.Grid(nRiga, E_COLONNA.EdRif_PRO).Text = "Edificio di riferimento" & vbCrLf & "PROGETTO"


        ' Boxes and shades every non-spacer column up to nColonne, matching the width of the rows
        ' written below.
        For colonna As E_COLONNA = E_COLONNA.Spazio_inizio To nColonne

            If (colonna = E_COLONNA.Descrizione) OrElse (colonna = E_COLONNA.UM) Then
                Me.Grid_Cella_RigaSinistraNera(nRiga, colonna)
            End If

            If (colonna <> E_COLONNA.Spazio_inizio) AndAlso (colonna <> E_COLONNA.Spazio_1) Then
                Me.Grid_Cella_RigaSopraNera(nRiga, colonna)
                Me.Grid_Cella_RigaSottoNera(nRiga, colonna)
                Me.Grid_Cella_RigaDestraNera(nRiga, colonna)
                Me.Grid_Cella_RiempimentoGrigioChiaro(nRiga, colonna)


            End If


        Next


    End Sub

End Class
