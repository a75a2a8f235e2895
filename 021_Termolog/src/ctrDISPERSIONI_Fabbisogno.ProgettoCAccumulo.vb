' Fills the results grid with the summer cooling-load report of the simplified project
' calculation, in the variant with or without the storage factor chosen by the caller. Every
' figure is read from outputs already stored on each locale, in the per-unit dictionaries of
' istanzaProgetto_C and on istanzaProgetto_C itself, so those results must be filled before this
' runs. Sections are written in a fixed order: per-locale transmission, irradiation, outside air
' and infiltration, and internal loads, then a per-unit table of locali, a per-unit summary and a
' whole-building row. Each section and each locale table also adds an entry to cmbGRIGLIA_GoTo
' whose Tag holds a grid row index. The shared field rigaGrigia is reset per table and handed to
' every row helper to alternate the row shading.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Imports System.Windows.Forms
Imports Syncfusion.Drawing
Imports DevComponents.DotNetBar.Controls


Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits UserControl

#Region "Metodi PROGETTO - Carichi Termici ESTIVI"                '1.1
    '******************** CALCOLO METODO SEMPLIFICATO - PROGETTO - CARICHI ESTIVIi ********************
    Private Sub MostraGrid_Progetto_C_Accumulo(ConAccumulo As Boolean)
        ' Any runtime error makes execution continue with the next statement, so a failing lookup
        ' or row helper leaves a gap in the grid instead of stopping the whole report.
        On Error Resume Next

        Dim Testo As String = ""
        Dim Titolo As String = ""
        Dim Sottotitolo As String = ""

        Dim NomeUI As String
        Dim NomeZR As String
        Dim NomeLocale As String

        ' The green main title joins the generic heading with the with/without storage-factor
        ' suffix; the same suffix, uppercased, then becomes the navigation label.
        Titolo = My.Resources.CARICHI_TERMICI_ESTIVI_Calcolo & IIf(ConAccumulo, My.Resources.con_fattore_di_accumulo, My.Resources.senza_fattore_di_accumulo)
        Grid_TitoloVerde(Titolo, False)
        Titolo = IIf(ConAccumulo, My.Resources.con_fattore_di_accumulo.ToUpper(), My.Resources.senza_fattore_di_accumulo.ToUpper())
        Dim nCarichiEstivi_GoTo As New System.Windows.Forms.ListViewItem(Titolo)
        ' The navigation entry is tagged with nRiga - 1, the row index just before the current
        ' counter, taken right after the title has been written.
        nCarichiEstivi_GoTo.Tag = nRiga - 1
        cmbGRIGLIA_GoTo.Items.Add(nCarichiEstivi_GoTo)

        Dim Nh As Integer

        ' Maps the chosen operating-hours setting to 12, 16 or 24; any other value leaves Nh at 0,
        ' and that 0 is printed in the subtitle.
        Select Case ClGlobal.prog.CarichiEstivi_hFunz
            Case clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._12
                Nh = 12
            Case clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._16
                Nh = 16
            Case clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._24
                Nh = 24
        End Select

        ' CarichiEstivi_mese is treated as zero-based, so a stored 6 is passed to MonthName as 7.
        Titolo = My.Resources.Calcolo_dei_carichi_estivi_rel & MonthName(ClGlobal.prog.CarichiEstivi_mese + 1, False).ToUpper() & My.Resources._con_impianto_di_condizionamen & Nh & My.Resources._ore
        Grid_Commento(Titolo, False)
        Grid_AggiungiRigaVuota(1)

        '********* CARICO TERMICO ESTIVO PER SINGOLA ZONA - LOCALE *********
        '-  Carichi interni*****

        '*+++ PER ZONA LOCALE RIENTRATE DI CALORE PER TRASMISSIONE +++*
        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = My.Resources.Rientrate_di_calore_per_trasmi

        ' The paragraph title is written first so that nRiga - 1 in the next lines points at it.
        Grid_TitoloParagrafo(My.Resources.Rientrate_di_calore_per_trasmi, False)
        Dim nRientrate_GoTo As New ListViewItem(My.Resources._Trasmissione)
        nRientrate_GoTo.Tag = nRiga - 1
        cmbGRIGLIA_GoTo.Items.Add(nRientrate_GoTo)

        ' Locali with no dispersion elements get no transmission table at all.
        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each Locale As clLocale_11300 In ZR.collLocali
                If Locale.collDispersioni.Count > 0 Then
                    ' Picks the per-locale result that matches the requested variant; the same
                    ' choice is repeated in every per-locale section below.
                    Dim calcolo_carichiEstivi As clLocale_OUTPUT_PRO_C
                    If ConAccumulo Then
                        calcolo_carichiEstivi = Locale.outPRO_C_Con_Accumulo
                    Else
                        calcolo_carichiEstivi = Locale.outPRO_C_Senza_Accumulo
                    End If

                    ' The label is unit name, zone description and locale description; the unit is
                    ' found through the zone's GUID_UI.
                    Testo = ClGlobal.edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione & " - " & Locale.Descrizione
                    ' Peak day and hour are stored zero-based and shown one-based, e.g.
                    ' nGiorno_MAX 2 and nOra_MAX 14 give day 3 at 15:00.
                    Titolo = Testo & My.Resources._Giorno & (calcolo_carichiEstivi.nGiorno_MAX + 1) & My.Resources._Ora & (calcolo_carichiEstivi.nOra_MAX + 1) & ":00"
                    Grid_TitoloTabella(Titolo, False)
                    Dim nLocale_GoTo As New System.Windows.Forms.ListViewItem("  " & Testo)
                    ' Unlike the paragraph entries, locale entries use GridRisultati.RowCount - 1,
                    ' the last row present after the table title.
                    nLocale_GoTo.Tag = GridRisultati.RowCount - 1
                    cmbGRIGLIA_GoTo.Items.Add(nLocale_GoTo)

                    ' Column headers are written before rigaGrigia is reset, so the first element
                    ' row of each table is always unshaded.
                    Riga_Intestazioni_Colonne_Progetto_C(E_QUALE_TABELLA_PROGETTO_C.RIENTRATE_CALORE_TRASMISSIONE)
                    rigaGrigia = False

                    For Each Disp As clDispersione_11300 In Locale.collDispersioni
                        '+++++++ verifica di stampare o no la dispersione in funzione della sua tipologia +++++++
                        Dim StampaIlRecord As Boolean = False

                        ' Only some elements are listed here: glazing facing the ground, and
                        ' opaque structures (with or without opening) facing the ground, a
                        ' sunspace or a ZNR; any other structure type is never printed in this
                        ' table.
                        Select Case Disp.tipoStrutt
                            Case clProprietaProgetto.E_TIPO_STRUTTURA.vetrata
                                ' Both sides are lowercased so the direction text matches the
                                ' ground value regardless of case.
                                If Disp.Verso.ToLower() = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower() Then
                                    StampaIlRecord = True
                                End If

                            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                                Select Case Disp.Verso.ToLower
                                    Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower
                                        StampaIlRecord = True
                                    Case Else
                                        ' Opaque elements not facing the ground are printed only
                                        ' when one of the two direction flags is set.
                                        If Disp.Verso_SerraSolare OrElse Disp.Verso_ZNR Then
                                            StampaIlRecord = True
                                        End If
                                End Select
                        End Select
                        '++++++++++++++++++++++++++++++++++++++++

                        If StampaIlRecord Then
                            ' Every element row is evaluated at the locale's own peak day and
                            ' hour, not at a building-wide peak.
                            Riga_ElementoDisperdente_Progetto_C_Trasmissione(calcolo_carichiEstivi.nGiorno_MAX, calcolo_carichiEstivi.nOra_MAX, ConAccumulo, Disp, rigaGrigia)
                            ' Toggling after each printed row alternates the shading; skipped
                            ' elements do not advance the pattern.
                            rigaGrigia = Not rigaGrigia
                        Else
                            'STRUTTURE ADIABATICHE, VERSO INTERNO, INTERPIANO
                        End If
                    Next
                    ' The total row takes the shading that follows the last printed element.
                    Riga_TotaleElementiDisperdenti_Trasmissione(ConAccumulo, Locale, rigaGrigia)

                    Grid_AggiungiRigaVuota(1)
                End If
            Next
        Next
        Grid_AggiungiRigaVuota(1)

        '*+++ PER ZONA LOCALE RIENTRATE DI CALORE PER IRRAGGIAMENTO +++*
        If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1
        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = My.Resources.Rientrate_di_calore_per_irragg

        Grid_TitoloParagrafo(My.Resources.Rientrate_di_calore_per_irragg, False)
        nRientrate_GoTo = New ListViewItem(My.Resources._Irraggiamento)
        nRientrate_GoTo.Tag = nRiga - 1
        cmbGRIGLIA_GoTo.Items.Add(nRientrate_GoTo)

        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each Locale As clLocale_11300 In ZR.collLocali
                ' As in the transmission section, locali without dispersion elements are skipped
                ' here.
                If Locale.collDispersioni.Count > 0 Then
                    Dim calcolo_carichiEstivi As clLocale_OUTPUT_PRO_C
                    If ConAccumulo Then
                        calcolo_carichiEstivi = Locale.outPRO_C_Con_Accumulo
                    Else
                        calcolo_carichiEstivi = Locale.outPRO_C_Senza_Accumulo
                    End If

                    Testo = ClGlobal.edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione & " - " & Locale.Descrizione
                    Titolo = Testo & My.Resources._Giorno & (calcolo_carichiEstivi.nGiorno_MAX + 1) & My.Resources._Ora & (calcolo_carichiEstivi.nOra_MAX + 1) & ":00"
                    Grid_TitoloTabella(Titolo, False)
                    Dim nLocale_GoTo As New System.Windows.Forms.ListViewItem("  " & Testo)
                    nLocale_GoTo.Tag = GridRisultati.RowCount - 1
                    cmbGRIGLIA_GoTo.Items.Add(nLocale_GoTo)

                    Riga_Intestazioni_Colonne_Progetto_C(E_QUALE_TABELLA_PROGETTO_C.RIENTRATE_CALORE_IRRAGGIAMENTO)
                    rigaGrigia = False

                    For Each Disp As clDispersione_11300 In Locale.collDispersioni
                        '+++++++ verifica di stampare o no la dispersione in funzione della sua tipologia +++++++
                        Dim StampaIlRecord As Boolean = False

                        ' Only glazing whose direction is the ground passes this filter; all
                        ' opaque elements and other glazing are skipped in the irradiation table.
                        Select Case Disp.tipoStrutt
                            Case clProprietaProgetto.E_TIPO_STRUTTURA.vetrata
                                If Disp.Verso.ToLower() = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower() Then
                                    StampaIlRecord = True
                                End If
                        End Select
                        '++++++++++++++++++++++++++++++++++++++++

                        If StampaIlRecord Then
                            ' The element row is again computed at the locale's own peak day and
                            ' hour for the chosen variant.
                            Riga_ElementoDisperdente_Progetto_C_Irraggiamento(calcolo_carichiEstivi.nGiorno_MAX, calcolo_carichiEstivi.nOra_MAX, ConAccumulo, Disp, rigaGrigia)
                            rigaGrigia = Not rigaGrigia
                        Else
                            'STRUTTURE ADIABATICHE, VERSO INTERNO, INTERPIANO
                        End If
                    Next
                    Riga_TotaleElementiDisperdenti_Irraggiamento(ConAccumulo, Locale, rigaGrigia)

                    Grid_AggiungiRigaVuota(1)
                End If
            Next
        Next
        Grid_AggiungiRigaVuota(1)

        '*+++ PER ZONA LOCALE AREA ESTERNA E INFILTRAZIONI +++*
        If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1
        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = My.Resources.Aria_esterna_e_infiltrazioni

        Grid_TitoloParagrafo(My.Resources.Aria_esterna_e_infiltrazioni, False)
        Dim nAriaEsterna_GoTo As New ListViewItem(My.Resources._Aria_esterna_e_infiltrazioni)
        nAriaEsterna_GoTo.Tag = nRiga - 1
        cmbGRIGLIA_GoTo.Items.Add(nAriaEsterna_GoTo)

        ' This section has no dispersion-count check, so every locale of every zone gets a table,
        ' even one with no elements.
        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each Locale As clLocale_11300 In ZR.collLocali
                Dim calcolo_carichiEstivi As clLocale_OUTPUT_PRO_C
                If ConAccumulo Then
                    calcolo_carichiEstivi = Locale.outPRO_C_Con_Accumulo
                Else
                    calcolo_carichiEstivi = Locale.outPRO_C_Senza_Accumulo
                End If

                Testo = ClGlobal.edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione & " - " & Locale.Descrizione
                Titolo = Testo & My.Resources._Giorno & (calcolo_carichiEstivi.nGiorno_MAX + 1) & My.Resources._Ora & (calcolo_carichiEstivi.nOra_MAX + 1) & ":00"
                Grid_TitoloTabella(Titolo, False)
                Dim nLocale_GoTo As New System.Windows.Forms.ListViewItem("  " & Testo)
                nLocale_GoTo.Tag = GridRisultati.RowCount - 1
                cmbGRIGLIA_GoTo.Items.Add(nLocale_GoTo)

                Riga_Intestazioni_Colonne_Progetto_C(E_QUALE_TABELLA_PROGETTO_C.ARIA_ESTERNA_INFILTRAZIONI)
                rigaGrigia = False

                'AERAZIONE
                Riga_Locale_AriaEsterna_Infiltrazioni(True, ConAccumulo, Locale, rigaGrigia)
                rigaGrigia = True

                Riga_Locale_AriaEsterna_Infiltrazioni(False, ConAccumulo, Locale, rigaGrigia)
                rigaGrigia = False


                ' With the two rows shaded off and on, the total row goes back to unshaded.
                Riga_TotaleLocale_AriaEsterna_Infiltrazioni(ConAccumulo, Locale, rigaGrigia)

                Grid_AggiungiRigaVuota(1)
            Next
        Next
        Grid_AggiungiRigaVuota(1)

        '*+++ PER ZONA LOCALE CARICHI INTERNI +++*
        If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1
        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = My.Resources.Carichi_interni

        Grid_TitoloParagrafo(My.Resources.Carichi_interni, False)
        Dim nCarichiInterni_GoTo As New ListViewItem(My.Resources._Carichi_interni)
        nCarichiInterni_GoTo.Tag = nRiga - 1
        cmbGRIGLIA_GoTo.Items.Add(nCarichiInterni_GoTo)

        ' As with outside air, every locale gets an internal-loads table regardless of its
        ' elements.
        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each Locale As clLocale_11300 In ZR.collLocali
                Dim calcolo_carichiEstivi As clLocale_OUTPUT_PRO_C
                If ConAccumulo Then
                    calcolo_carichiEstivi = Locale.outPRO_C_Con_Accumulo
                Else
                    calcolo_carichiEstivi = Locale.outPRO_C_Senza_Accumulo
                End If


                Testo = ClGlobal.edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione & " - " & Locale.Descrizione
                Titolo = Testo & My.Resources._Giorno & (calcolo_carichiEstivi.nGiorno_MAX + 1) & My.Resources._Ora & (calcolo_carichiEstivi.nOra_MAX + 1) & ":00"
                Grid_TitoloTabella(Titolo, False)
                Dim nLocale_GoTo As New System.Windows.Forms.ListViewItem("  " & Testo)
                nLocale_GoTo.Tag = GridRisultati.RowCount - 1
                cmbGRIGLIA_GoTo.Items.Add(nLocale_GoTo)

                Riga_Intestazioni_Colonne_Progetto_C(E_QUALE_TABELLA_PROGETTO_C.CARICHI_INTERNI)
                rigaGrigia = False

                'PERSONE
                Riga_Locale_CarichiInterni(E_CARICHI_INTERNI.Persone, ConAccumulo, Locale, rigaGrigia)
                rigaGrigia = True

                'ILLUMINAZIONE
                Riga_Locale_CarichiInterni(E_CARICHI_INTERNI.Illuminazione, ConAccumulo, Locale, rigaGrigia)
                rigaGrigia = False

                'MACCHINE
                Riga_Locale_CarichiInterni(E_CARICHI_INTERNI.Macchine, ConAccumulo, Locale, rigaGrigia)
                rigaGrigia = True

                ' The total row receives rigaGrigia = True set just above.
                Riga_TotaleLocale_CarichiInterni(ConAccumulo, Locale, rigaGrigia)

                Grid_AggiungiRigaVuota(1)
            Next
        Next
        Grid_AggiungiRigaVuota(1)


        '********* CARICO TERMICO ESTIVO PER SINGOLA UNITA IMMOBILIARE *********
        If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1
        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = My.Resources.Carico_termico_estivo_per_sing

        Grid_TitoloParagrafo(My.Resources.Carico_termico_estivo_per_sing, False)
        Dim nCarico_UI_GoTo As New ListViewItem(My.Resources._Carico_termico_estivo_per_sin)
        ' The paragraph entry here is tagged with RowCount - 1 instead of nRiga - 1 as in the
        ' earlier sections.
        nCarico_UI_GoTo.Tag = GridRisultati.RowCount - 1
        cmbGRIGLIA_GoTo.Items.Add(nCarico_UI_GoTo)

        ' Units are taken from the building, not from the zones, so a unit with no zones still
        ' gets a titled table with only headers.
        For Each UI As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari

            Testo = UI.Nome
            Grid_TitoloTabella(Testo, False)

            Riga_Intestazioni_Colonne_Progetto_C(E_QUALE_TABELLA_PROGETTO_C.CARICO_TERMICO_ESTIVO_LOCALE)
            rigaGrigia = False

            For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate
                ' Zones are matched to the unit by GUID; every zone list is scanned once per unit.
                If ZR.GUID_UI = UI.GUID Then
                    For Each Locale As clLocale_11300 In ZR.collLocali
                        Riga_CarichiInterni_Locale(ConAccumulo, ZR, Locale, rigaGrigia)
                        rigaGrigia = Not rigaGrigia
                    Next
                End If
            Next
            ' Because rigaGrigia was toggled after the last row, Not rigaGrigia is that row's
            ' shading: with one locale the row is unshaded, rigaGrigia becomes True, and the table
            ' closes with False.
            Grid_ChiudiTabella(GridRisultati, nRiga, Not rigaGrigia)

            Grid_AggiungiRigaVuota(1)

        Next
        Grid_AggiungiRigaVuota(1)


        '********* CARICO TERMICO ESTIVO PER SINGOLA UNITA IMMOBILIARE DI PROGETTO *********
        If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1
        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = My.Resources.Carico_termico_estivo_per_unit

        Grid_TitoloParagrafo(My.Resources.Carico_termico_estivo_per_unit, False)
        Dim nCarico_UI_Progetto_GoTo As New ListViewItem(My.Resources._Carico_termico_estivo_per_uni)
        nCarico_UI_Progetto_GoTo.Tag = GridRisultati.RowCount - 1
        cmbGRIGLIA_GoTo.Items.Add(nCarico_UI_Progetto_GoTo)

        ' A single table holds one row per unit, so the headers are written once, outside the
        ' loop.
        Riga_Intestazioni_Colonne_Progetto_C(E_QUALE_TABELLA_PROGETTO_C.CARICO_TERMICO_ESTIVO_UI)
        rigaGrigia = False
        For Each UI As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            Dim UI_out_CC As New clCalcolo_CarichiEstivi_OUTPUT
            If ConAccumulo Then
                ' The per-unit result is looked up by GUID in the dictionary of the chosen
                ' variant; if the key is absent the lookup raises, the assignment is skipped by On
                ' Error Resume Next, and the row is written from the newly constructed object.
                UI_out_CC = istanzaProgetto_C.dictionaryUI_Con_Accumulo(UI.GUID)
            Else
                UI_out_CC = istanzaProgetto_C.dictionaryUI_Senza_Accumulo(UI.GUID)
            End If
            ' Each unit row alternates shading as in the other tables.
            Riga_CarichiInterni_UI_Progetto(UI_out_CC, UI.Nome, rigaGrigia)
            rigaGrigia = Not rigaGrigia
        Next
        ' Closing with Not rigaGrigia repeats the shading of the last unit row written.
        Grid_ChiudiTabella(GridRisultati, nRiga, Not rigaGrigia)

        ' Two empty rows separate this summary from the whole-building block.
        Grid_AggiungiRigaVuota(2)

        '********* CARICO TERMICO ESTIVO PROGETTO *********
        If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1
        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = My.Resources.Carico_termico_estivo_dell_int

        Grid_TitoloParagrafo(My.Resources.Carico_termico_estivo_dell_int, False)
        Dim nCarico_PDI_GoTo As New ListViewItem(My.Resources._Carico_termico_estivo_dell_in)
        nCarico_PDI_GoTo.Tag = GridRisultati.RowCount - 1
        cmbGRIGLIA_GoTo.Items.Add(nCarico_PDI_GoTo)

        Riga_Intestazioni_Colonne_Progetto_C(E_QUALE_TABELLA_PROGETTO_C.CARICO_TERMICO_ESTIVO_PROGETTO)
        ' The building-wide result of the chosen variant is read from istanzaProgetto_C itself.
        Dim out_CC As New clCalcolo_CarichiEstivi_OUTPUT
        If ConAccumulo Then
            out_CC = istanzaProgetto_C.outPRO_C_Con_Accumulo
        Else
            out_CC = istanzaProgetto_C.outPRO_C_Senza_Accumulo
        End If
        ' The whole-building row reuses the per-unit row writer, with a fixed label and no
        ' shading.
        Riga_CarichiInterni_UI_Progetto(out_CC, "Intero edificio", False)
        Grid_ChiudiTabella(GridRisultati, nRiga, False)

        Grid_AggiungiRigaVuota(2)


        '********* CARICO TERMICO ESTIVO PER TUTTO EDIFICIO *********
        If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1

        ' A separator entry tagged with row 0 closes this report's block in the navigation list.
        nCarichiEstivi_GoTo = New ListViewItem("----------------------")
        nCarichiEstivi_GoTo.Tag = 0
        cmbGRIGLIA_GoTo.Items.Add(nCarichiEstivi_GoTo)

        ' Clearing the local reference does not remove the entry already added to the list.
        nCarichiEstivi_GoTo = Nothing
    End Sub

#End Region 'ESTIVI


End Class
