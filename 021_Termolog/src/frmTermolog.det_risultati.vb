' Fills a Syncfusion results grid with one report block per calculated certification. Each
' certification is loaded from XML through clCertificazione_OUTPUT, and its block shows geometric
' data, then the real building's primary energy figures beside the reference building's for
' heating, cooling, hot water, ventilation, lighting, transport and the building as a whole. Rows
' are appended through the shared cursor NRiga_GridCalcolo: each row is first added with
' GridCalcolo_aggiungiRiga, then written either by the Griglia_ helpers or directly through the
' cell indexer. A value that is not a number is shown as "?" and its symbol is collected in
' txtProblemi; after the loop those cells turn red, the grid Tag is set and a message lists them.
' Output is paged: a call starts after daNrCert certifications and stops with a load button when
' the running count reaches a multiple of nrUIRisultati.
Imports TERMOLOG.Archivi

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Draws the report for the certifications in lista_CertificazioniCalcolate_2016 below any rows
    ''' already in the grid. A non-empty SoloQuestaGUID limits the output to that one GUID. daNrCert
    ''' is the number of list entries to skip, so a call can resume where a previous page stopped.
    ''' GUID_scenario and migliorato are forwarded to every clCertificazione_OUTPUT, and a non-empty
    ''' GUID_scenario also changes the flag given to GridCalcolo_Salva at the end. Nothing is
    ''' returned; the visible result is the grid contents, the grid Tag and the advanced
    ''' NRiga_GridCalcolo.
    ''' </summary>
    Private Sub GridCalcolo_Mostra_Risultati_2013_Legge90(GridCalcolo As Syncfusion.Windows.Forms.Grid.GridControl, Optional SoloQuestaGUID As String = "", Optional daNrCert As Integer = 0, Optional GUID_scenario As String = "", Optional migliorato As Boolean = False)
        ' carica le certificazioni calcolate
        On Error Resume Next

        ' Collects the symbol of every value that fails the isNumero test, each followed by
        ' vbCrLf, across all certifications drawn in this call. It starts empty. A non-empty value
        ' after the loop triggers both the red highlighting of "?" cells and the summary message
        ' box.
        Dim txtProblemi As String
        Dim GUID As String
        ' i and j are used only by the final scan that paints the "?" cells red; they play no part
        ' while rows are being built.
        Dim i As Integer, j As Integer
        ' d holds the reference or limit value of the row being written: the CER or PRO property
        ' of Cert, or a fixed minimum from md_VerificheDiLegge. d2 holds the real building's
        ' seasonal efficiency for heating and cooling. Keeping d2 in a variable means the number
        ' shown in column 7 is the same number later compared with d.
        Dim d As Double, d2 As Double
        ' g1 is the comparison result handed to Griglia_MostraRisultati_2013_VERIFICA, and its
        ' direction depends on the row. For seasonal efficiencies and renewable quotas it is True
        ' when the building's value is below d. For the global EP indices it is True when the
        ' building's value is above d.
        Dim g1 As Boolean
        ' Drives the alternating light-grey banding. A data row is shaded when the flag is True,
        ' and the flag flips after every row. It is set back to True at each section header, so
        ' the first data row under any header is always shaded, whatever the parity of the
        ' previous section.
        Dim ColoreSfondoGrigioChiaro As Boolean
        ' Counts every certification that passes the GUID filter, including those skipped because
        ' of daNrCert. It is therefore the absolute position in the list, not the number drawn in
        ' this call, and the paging test at the end of the loop depends on that.
        Dim ContaCert As Integer

        ' Suspends repainting while hundreds of cells and styles are changed. The matching
        ' EndUpdate comes after the loop, and both Exit For branches leave the loop normally, so
        ' it is reached on every path.
        GridCalcolo.BeginUpdate()

        ' The cursor starts at the current RowCount, so new blocks go under whatever an earlier
        ' call already drew. This lets a paged call with daNrCert greater than zero extend the
        ' report downwards instead of overwriting the first page.
        NRiga_GridCalcolo = GridCalcolo.RowCount

        Dim oCosa As ClGlobal.E_COSA_CALCOLO
        ' oCosa starts at its enum default and is passed once to
        ' ClGlobal.OutputXML_IMPIANTO_ParametriDefault before the loop. The same variable then
        ' goes to every clCertificazione_OUTPUT constructor, so all certifications drawn in one
        ' call are loaded with one shared setting.
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(oCosa)

        txtProblemi = ""

        ColoreSfondoGrigioChiaro = True
        ContaCert = 0
        ' Walks the calculated certification GUIDs in list order. That order decides the order of
        ' the blocks in the grid, which entries the daNrCert skip removes, and where the paging
        ' test stops.
        For Each GUID In lista_CertificazioniCalcolate_2016

            ' With a GUID filter, every other GUID is rejected before ContaCert is incremented. In
            ' that mode ContaCert counts only the matching entry, so it reaches at most 1.
            If SoloQuestaGUID <> "" Then
                If GUID <> SoloQuestaGUID Then Continue For
            End If

            ContaCert = ContaCert + 1
            ' Skips the certifications a previous page already drew. With daNrCert = 5, the first
            ' five accepted GUIDs raise ContaCert to 1 through 5 and are passed over; the sixth is
            ' drawn with ContaCert = 6. With the default of 0, nothing is skipped.
            If ContaCert <= daNrCert Then Continue For

            ' Builds the output object for this GUID from the files under FolderTemp, forwarding
            ' migliorato, GUID_scenario and the shared oCosa; the other Boolean arguments are
            ' fixed for this report. The object's figures are filled by CaricaDaXML, so every Cert
            ' property read below depends on that call coming first.
            Dim Cert As New clCertificazione_OUTPUT("", FolderTemp, GUID, False, False, migliorato, False, GUID_scenario, oCosa, False)
            Cert.CaricaDaXML()
            If Cert Is Nothing Then Continue For

            ' Writes the certification heading at the current cursor row, using the title Cert
            ' builds from the current project and the certification's name. Unlike the rows after
            ' it, this heading has no GridCalcolo_aggiungiRiga call in front of it here.
            Griglia_Capitolo_TuttaLaRiga(Cert.Titolo(progettoCorrente, Cert.Nome_Certificazione), GridCalcolo, NRiga_GridCalcolo)

            GridCalcolo_aggiungiRiga(GridCalcolo)
            ' A blank row across all columns separates the heading from the geometric section. The
            ' same add-then-blank pair is used wherever the report needs a gap.
            Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

            'i DATI GEOMETRICI
            GridCalcolo_aggiungiRiga(GridCalcolo)
            ' Header of the geometric section, spanning every column with black text and a
            ' light-grey rule underneath. Each row that follows carries a single sentence made of
            ' label, value and unit rather than the multi-column layout of the energy sections.
            Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.Dati_geometrici, GridCalcolo, NRiga_GridCalcolo, False)

            ColoreSfondoGrigioChiaro = True

            'superficie utile NETTA riscaldata
            GridCalcolo_aggiungiRiga(GridCalcolo)


            ' Merges the row from column 1 to ColCount into one covered range. The single text
            ' written into column 1 can then run across the full width instead of being clipped at
            ' the first column's edge.
            GridCalcolo.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(NRiga_GridCalcolo, 1, NRiga_GridCalcolo, GridCalcolo.ColCount))

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

            ' Label, value and unit are concatenated into one string. "#,##0.00" gives thousands
            ' grouping and two decimals, with separators from the current culture: 1234.5 becomes
            ' 1,234.50. The geometric values are not passed through isNumero, so they never add
            ' entries to txtProblemi.
            GridCalcolo(NRiga_GridCalcolo, 1).Text = String.Concat(My.Resources.Superficie_utile_riscaldata_Su, Format(Cert.SNetta_H, "#,##0.00"), "   m²")

            ' The row is shaded before the flag flips, so after the reset to True this heated-area
            ' row is grey, the next one white, and so on.
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            ' When the project has no cooling system, the cooled-area and cooled-volume rows are
            ' left out. The banding follows only the rows actually drawn. With cooling the shades
            ' run grey, white, grey, white, grey over heated area, cooled area, heated volume,
            ' cooled volume and dispersing surface. Without it they run grey, white, grey over the
            ' three remaining rows.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(NRiga_GridCalcolo, 1, NRiga_GridCalcolo, GridCalcolo.ColCount))
                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = String.Concat(My.Resources.Superficie_utile_raffrescata_S, Format(Cert.SNetta_C, "#,##0.00"), "   m²")

                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro
            End If
            'volume lordo delle zone riscaldate
            GridCalcolo_aggiungiRiga(GridCalcolo)
            ' Same merged single-cell layout for the gross heated volume in m³; only the resource
            ' label, the property and the unit differ from the area rows.
            GridCalcolo.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(NRiga_GridCalcolo, 1, NRiga_GridCalcolo, GridCalcolo.ColCount))
            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

            GridCalcolo(NRiga_GridCalcolo, 1).Text = String.Concat(My.Resources.Volume_lordo_riscaldato_V_H, Format(Cert.VLordo_H, "#,##0.00"), "   m³")

            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(NRiga_GridCalcolo, 1, NRiga_GridCalcolo, GridCalcolo.ColCount))
                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = String.Concat(My.Resources.Volume_lordo_raffrescato_V_C, Format(Cert.VLordo_C, "#,##0.00"), "   m³")

                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro
            End If

            'superficie disperdente
            GridCalcolo_aggiungiRiga(GridCalcolo)
            GridCalcolo.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(NRiga_GridCalcolo, 1, NRiga_GridCalcolo, GridCalcolo.ColCount))
            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

            ' The gross dispersing surface closes the geometric section. After it, the two helper
            ' tables are drawn before the heating section starts.
            GridCalcolo(NRiga_GridCalcolo, 1).Text = String.Concat(My.Resources.Superficie_disperdente_Sdisp, Format(Cert.SLordaDisperdente, "#,##0.00"), "   m²")

            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            ' fabbisogni
            GridCalcolo_aggiungiRiga(GridCalcolo)
            Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

            ' GridCalcolo_Mostra_Risultati_FabbisogniVRif draws its own table at the shared cursor
            ' from the same Cert. txtProblemi is passed in as well, so the needs tables belong to
            ' the same data flow that feeds the final problem report.
            GridCalcolo_Mostra_Risultati_FabbisogniVRif(GridCalcolo, Cert, txtProblemi)

            GridCalcolo_aggiungiRiga(GridCalcolo)
            Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

            ' GridCalcolo_Mostra_Risultati_FabbisogniVEff follows, again after a blank separator
            ' row. It draws its table under the VRif one at the same shared cursor, with the same
            ' Cert and txtProblemi.
            GridCalcolo_Mostra_Risultati_FabbisogniVEff(GridCalcolo, Cert, txtProblemi)

            ' CLIMATIZZAZIONE INVERNALE
            GridCalcolo_aggiungiRiga(GridCalcolo)
            Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

            GridCalcolo_aggiungiRiga(GridCalcolo)
            ' Opens the heating section. Every service section below repeats this structure: a
            ' black header, a grey sub-header splitting the width into real building and reference
            ' building, rows for non-renewable, renewable and total primary energy, a seasonal
            ' efficiency row, and for some services a renewable-quota row.
            Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.CLIMATIZZAZIONE_INVERNALE_fabb, GridCalcolo, NRiga_GridCalcolo, False)

            'riga titolo edificio reale - edificio di riferimento
            GridCalcolo_aggiungiRiga(GridCalcolo)
            ' The real-building caption spans columns 1 to 8 and the reference caption spans 9 to
            ' 12. The right borders on columns 1 and 9 and the bottom border on column 13 outline
            ' the two halves of the sub-header.
            Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
            GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
            Griglia_Titolo_ScrittaGrigia(9, 12, Archivi.My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
            GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
            GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Strumenti.Griglia.bordoGrigioChiaro

            ColoreSfondoGrigioChiaro = True

            'energia primaria riscaldamento
            GridCalcolo_aggiungiRiga(GridCalcolo)

            ' Energy rows use a fixed layout. Columns 1 to 4 hold label, symbol, value and unit
            ' for the building's primary energy. Columns 5 to 8 hold the same four items for its
            ' performance index. Column 9, the column numbered nrUIRisultati, and columns 11 and
            ' 12 hold label, symbol, value and unit for the reference index.
            GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_riscaldamento0
            GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,H,nren"
            ' The symbol is written to column 2 before the test, because on failure it is read
            ' back from that cell and appended to txtProblemi. Changing the symbol text therefore
            ' also changes what the final message lists. The value cell gets "?", which the final
            ' scan turns red.
            If Not Strumenti.Programma.isNumero(Cert.Qp_H_nren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
            Else
                ' The stored energy is divided by 3.6, the number of MJ in one kWh, to match the
                ' unit written in column 4; a stored 36000 is shown as 36,000 / 3.6 = 10,000.0. In
                ' demo mode the cell shows "demo" instead. IIf evaluates both branches, though, so
                ' Format still runs and only its result is discarded.
                GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_H_nren / 3.6, "#,##0.0"))
            End If

            GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
            ' The right border on column 4 separates the energy block from the index block. The
            ' same border is set again in every energy and efficiency row, including rows where
            ' columns 1 to 4 stay empty.
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPH,nren"
            If Not Strumenti.Programma.isNumero(Cert.Ep_H_nren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                ' The performance index is already per m², so unlike the energy in column 3 it is
                ' shown as stored, with two decimals: 87.456 becomes 87.46.
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_H_nren, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

            ' The reference symbol goes in the column numbered nrUIRisultati. The same field is
            ' also the page size in the paging test at the end of the loop, so a change to it
            ' moves this cell as well as the page length.
            GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPH,nren,rif"
            ' The non-renewable reference depends on the project mode: certification-only projects
            ' use the CER limit, all other projects the PRO limit. This row is filled in both
            ' modes, whereas the renewable and total reference cells of each section are filled
            ' only outside certification-only mode.
            If progettoCorrente.SoloCERTIFICAZIONE Then

                d = Cert.Ep_H_Limite_nren_CER
            Else
                d = Cert.Ep_H_Limite_nren_PRO
            End If
            If Not Strumenti.Programma.isNumero(d) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
            End If
            ' Only the reference value cell is centred; the real-building values keep the grid's
            ' default alignment.
            GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            ' Every data row ends with the same three steps in this order: a light-grey rule under
            ' the whole row, the grey background if the banding flag is set, and the flip of the
            ' flag for the next row.
            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'energia primaria riscaldamento - rinnovabili
            GridCalcolo_aggiungiRiga(GridCalcolo)

            GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
            GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,H,ren"
            If Not Strumenti.Programma.isNumero(Cert.Qp_H_ren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
            Else
                ' Renewable primary energy goes through the same division by 3.6 and one-decimal
                ' format as the non-renewable row; 7200 is shown as 2,000.0.
                GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_H_ren / 3.6, "#,##0.0"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPH,ren"
            If Not Strumenti.Programma.isNumero(Cert.Ep_H_ren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_H_ren, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            ' The renewable reference exists here only as a PRO value, so in certification-only
            ' mode columns 9 to 12 of this row stay empty. The right border of column 12 is set
            ' after the If, so the reference block keeps its frame either way.
            If Not progettoCorrente.SoloCERTIFICAZIONE Then
                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPH,ren,rif"
                d = Cert.Ep_H_Limite_ren_PRO
                If Not Strumenti.Programma.isNumero(d) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'energia primaria riscaldamento - totale
            GridCalcolo_aggiungiRiga(GridCalcolo)

            GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
            GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,H,tot"
            If Not Strumenti.Programma.isNumero(Cert.Qp_H_tot) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
            Else
                ' The total primary energy row closes the heating figures. Its reference cells
                ' follow the same rule as the renewable row: PRO limit only, and empty in
                ' certification-only mode.
                GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_H_tot / 3.6, "#,##0.0"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPH,tot"
            If Not Strumenti.Programma.isNumero(Cert.Ep_H_tot) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_H_tot, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            If Not progettoCorrente.SoloCERTIFICAZIONE Then
                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPH,tot,rif"
                d = Cert.Ep_H_Limite_tot_PRO
                If Not Strumenti.Programma.isNumero(d) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'efficienza globale stagionale
            GridCalcolo_aggiungiRiga(GridCalcolo)
            ' The efficiency row leaves columns 1 to 4 empty. Only the right border of column 4 is
            ' set, so the vertical separator between the energy and index blocks continues through
            ' this row.
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Efficienza_globale_stagionale
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "ηH,tot"
            ' The heating efficiency is copied into d2 so that the number displayed and the number
            ' compared with the limit are one and the same. It is shown with three decimals and no
            ' unit, since column 8 is cleared: 0.8765 becomes 0.877.
            d2 = Cert.Eta_g_H_tot
            If Not Strumenti.Programma.isNumero(d2) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d2, "#,##0.000"))
            End If

            GridCalcolo(NRiga_GridCalcolo, 8).Text = ""
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Efficienza_globale_limite

            GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "ηH,rif"
            ' The test is written the other way round from the energy rows, with Not
            ' SoloCERTIFICAZIONE first, but the outcome matches: design projects use the vRIF PRO
            ' limit and certification-only projects use the CER limit.
            If Not progettoCorrente.SoloCERTIFICAZIONE Then
                d = Cert.Eta_g_H_limite_vRIF_tot_PRO
            Else
                d = Cert.Eta_g_H_limite_nren_CER
            End If
            If Not Strumenti.Programma.isNumero(d) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.000"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridCalcolo(NRiga_GridCalcolo, 12).Text = ""

            ' A pass/fail mark is added only when md_VerificheDiLegge requires the efficiency
            ' check. g1 is True when the building's efficiency d2 is below the limit d: d2 = 0.65
            ' against d = 0.70 gives True. Griglia_MostraRisultati_2013_VERIFICA receives the row
            ' and that flag.
            If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC Then
                g1 = (d2 < d)
                Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, g1, GridCalcolo)
            End If

            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'quota rinnovabile
            GridCalcolo_aggiungiRiga(GridCalcolo)
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Quota_rinnovabile
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "QR,H"
            ' The heating renewable quota is a percentage shown with one decimal; 38.25 becomes
            ' 38.3 (rounding follows Format). This row has no reference value or check; the right
            ' border on column 12 only keeps the reference block's frame.
            If Not Strumenti.Programma.isNumero(Cert.QrH) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.QrH, "#,##0.0"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "%"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro


            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            GridCalcolo_aggiungiRiga(GridCalcolo)
            ' Blank row closing the heating section. The cooling block ends with its own blank row
            ' inside its If, so the gap before the hot-water header exists with or without
            ' cooling.
            Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

            ' The whole summer block is drawn only when the project has a cooling system. Without
            ' one, the report goes straight from the heating section to domestic hot water.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                'CLIMATIZZAZIONE - ESTIVA - fabbisogni di energia primari
                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.CLIMATIZZAZIONE_ESTIVA_fabbiso, GridCalcolo, NRiga_GridCalcolo, False)

                'riga titolo 2 edifici
                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
                Griglia_Titolo_ScrittaGrigia(9, 12, Archivi.My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
                GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Strumenti.Griglia.bordoGrigioChiaro

                ColoreSfondoGrigioChiaro = True

                'energia primaria 
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_raffrescament
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,C,nren"
                If Not Strumenti.Programma.isNumero(Cert.Qp_C_nren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    ' Cooling primary energy goes through the same division by 3.6 to kWh as
                    ' heating; a non-numeric Qp_C_nren adds "Qp,C,nren" to the problem list.
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_C_nren / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPC,nren"
                If Not Strumenti.Programma.isNumero(Cert.Ep_C_nren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_C_nren, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPC,nren,rif"
                ' The non-renewable cooling reference uses the same CER/PRO choice as heating, so
                ' in certification-only mode this is the only cooling reference index filled in.
                If progettoCorrente.SoloCERTIFICAZIONE Then

                    d = Cert.Ep_C_Limite_nren_CER
                Else
                    d = Cert.Ep_C_Limite_nren_PRO
                End If
                If Not Strumenti.Programma.isNumero(d) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro


                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'energia primaria rinnov
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,C,ren"
                If Not Strumenti.Programma.isNumero(Cert.Qp_C_ren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_C_ren / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPC,ren"
                If Not Strumenti.Programma.isNumero(Cert.Ep_C_ren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_C_ren, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    'calcolato
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPC,ren,rif"
                    ' The renewable cooling reference comes from the PRO variant only; in
                    ' certification-only mode the reference half of this row stays blank, as in
                    ' heating.
                    d = Cert.Ep_C_Limite_ren_PRO
                    If Not Strumenti.Programma.isNumero(d) Then
                        txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'energia primaria tot
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,C,tot"
                If Not Strumenti.Programma.isNumero(Cert.Qp_C_tot) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_C_tot / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPC,tot"
                If Not Strumenti.Programma.isNumero(Cert.Ep_C_tot) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_C_tot, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPC,tot,rif"
                    ' Total cooling reference: again PRO only, shown with two decimals and the
                    ' kWh/m² unit when the project is not certification-only.
                    d = Cert.Ep_C_Limite_tot_PRO
                    If Not Strumenti.Programma.isNumero(d) Then
                        txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'efficienza globale stag
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Efficienza_globale_stagionale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "ηC, tot"
                ' d2 is cleared before the cooling efficiency is read. Under On Error Resume Next,
                ' a read that throws would otherwise leave the heating efficiency in d2, and the
                ' cooling check would compare that number instead.
                d2 = 0
                d2 = Cert.Eta_g_C_tot
                If Not Strumenti.Programma.isNumero(d2) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d2, "#,##0.000"))
                End If

                GridCalcolo(NRiga_GridCalcolo, 8).Text = ""
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Efficienza_globale_limite

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "ηC,rif"
                ' The cooling efficiency limit follows the same mode choice as heating:
                ' Eta_g_C_limite_vRIF_tot_PRO in design mode, Eta_g_C_Limite_nren_CER in
                ' certification-only mode.
                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    d = Cert.Eta_g_C_limite_vRIF_tot_PRO
                Else
                    d = Cert.Eta_g_C_Limite_nren_CER
                End If
                If Not Strumenti.Programma.isNumero(d) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.000"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                GridCalcolo(NRiga_GridCalcolo, 12).Text = ""

                If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC Then
                    ' Same rule as the heating efficiency row, with the cooling figures: True when
                    ' d2 is below the limit d just chosen. d2 = 2.10 against d = 2.50 gives True.
                    g1 = (d2 < d)
                    Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, g1, GridCalcolo)
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'quota rinnovabile tot=qr
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Quota_rinnovabile
                ' The cooling renewable quota row has no limit or check, unlike the hot-water and
                ' global quota rows, which compare with a minimum from md_VerificheDiLegge.
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "QR,C"
                If Not Strumenti.Programma.isNumero(Cert.QrC) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.QrC, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "%"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro


                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' Blank row ending the cooling block; it sits inside the If, so it disappears
                ' together with the block when the project has no cooling system.
                Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)
            End If

            'ACS - fabbisogno di energia primari
            GridCalcolo_aggiungiRiga(GridCalcolo)
            ' The hot-water section has no system flag around it, so it is drawn for every
            ' certification, unlike cooling, ventilation, lighting and transport.
            Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.ACQUA_CALDA_SANITARIA_fabbisog0, GridCalcolo, NRiga_GridCalcolo, False)

            'riga titolo 2 edifici
            GridCalcolo_aggiungiRiga(GridCalcolo)
            Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
            GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
            Griglia_Titolo_ScrittaGrigia(9, 12, Archivi.My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
            GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
            GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Strumenti.Griglia.bordoGrigioChiaro

            ColoreSfondoGrigioChiaro = True

            'energia primaria 
            GridCalcolo_aggiungiRiga(GridCalcolo)

            GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_acs_non_rinno
            GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,W,nren"
            If Not Strumenti.Programma.isNumero(Cert.Qp_W_nren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
            Else
                ' Hot-water primary energy is converted to kWh like the other services, so a
                ' stored 5400 is shown as 1,500.0.
                GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_W_nren / 3.6, "#,##0.0"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPW,nren"
            If Not Strumenti.Programma.isNumero(Cert.Ep_W_nren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_W_nren, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

            GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPW,nren,rif"
            ' The non-renewable hot-water reference uses the same CER/PRO choice as heating and
            ' cooling.
            If progettoCorrente.SoloCERTIFICAZIONE Then

                d = Cert.Ep_W_Limite_nren_CER
            Else
                d = Cert.Ep_W_Limite_nren_PRO
            End If
            If Not Strumenti.Programma.isNumero(d) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro


            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'energia primaria - rinnovabili
            GridCalcolo_aggiungiRiga(GridCalcolo)

            GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
            GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,W,ren"
            If Not Strumenti.Programma.isNumero(Cert.Qp_W_ren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_W_ren / 3.6, "#,##0.0"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPW,ren"
            If Not Strumenti.Programma.isNumero(Cert.Ep_W_ren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_W_ren, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            If Not progettoCorrente.SoloCERTIFICAZIONE Then
                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPW,ren,rif"
                ' As in the other services, the renewable hot-water reference exists only as a PRO
                ' value, so nothing is shown in columns 9 to 12 in certification-only mode.
                d = Cert.Ep_W_Limite_ren_PRO
                If Not Strumenti.Programma.isNumero(d) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'energia primaria - tot
            GridCalcolo_aggiungiRiga(GridCalcolo)

            GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
            GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,W,tot"
            If Not Strumenti.Programma.isNumero(Cert.Qp_W_tot) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_W_tot / 3.6, "#,##0.0"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPW,tot"
            If Not Strumenti.Programma.isNumero(Cert.Ep_W_tot) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_W_tot, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            If Not progettoCorrente.SoloCERTIFICAZIONE Then
                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale
                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPW,tot,rif"
                ' The total hot-water reference is filled only outside certification-only mode;
                ' the column 12 border after the If is set in both modes.
                d = Cert.Ep_W_Limite_tot_PRO
                If Not Strumenti.Programma.isNumero(d) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
            End If

            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'efficienza globale stag
            GridCalcolo_aggiungiRiga(GridCalcolo)
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Efficienza_globale_stagionale
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "ηW,tot"
            ' The hot-water efficiency is read straight from Cert.Eta_g_W_tot and shown with three
            ' decimals; it is not stored in d2.
            If Not Strumenti.Programma.isNumero(Cert.Eta_g_W_tot) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Eta_g_W_tot, "#,##0.000"))
            End If

            GridCalcolo(NRiga_GridCalcolo, 8).Text = ""
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Efficienza_globale_limite
            GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "ηW,rif"
            ' The hot-water efficiency limit follows the same mode choice. The PRO variant read
            ' here is Eta_g_W_limite_nren_PRO, while heating and cooling use vRIF_tot PRO
            ' properties.
            If Not progettoCorrente.SoloCERTIFICAZIONE Then
                d = Cert.Eta_g_W_limite_nren_PRO
            Else
                d = Cert.Eta_g_W_limite_nren_CER
            End If
            If Not Strumenti.Programma.isNumero(d) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.000"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridCalcolo(NRiga_GridCalcolo, 12).Text = ""
            If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC Then
                ' The comparison reads Cert.Eta_g_W_tot directly, because the hot-water efficiency
                ' was never copied into d2; at this point d2 still holds the cooling efficiency,
                ' or the heating one if cooling was not drawn.
                g1 = (Cert.Eta_g_W_tot < d)
                Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, g1, GridCalcolo)
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'quota rinnovabile
            GridCalcolo_aggiungiRiga(GridCalcolo)
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Quota_rinnovabile
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "QR,W"
            If Not Strumenti.Programma.isNumero(Cert.QrW) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.QrW, "#,##0.0"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "%"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Limite_normativo
            GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "QR,W,lim"
            ' The hot-water renewable quota is compared with a fixed minimum from
            ' md_VerificheDiLegge.LIMITE_QrW_Minima rather than a Cert property. The same limit
            ' therefore applies in both project modes; it is shown with two decimals and a % unit.
            d = md_VerificheDiLegge.LIMITE_QrW_Minima
            If Not Strumenti.Programma.isNumero(d) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridCalcolo(NRiga_GridCalcolo, 12).Text = "%"

            ' This check is governed by RICHIEDE_VERIFICA_Legge90_DLgs28, a different flag from
            ' the one for the efficiency checks. g1 is True when QrW is below the minimum: QrW =
            ' 45.0 against 50.00 gives True.
            If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 Then
                g1 = (Cert.QrW < d)
                Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, g1, GridCalcolo)
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'ventilazione - fabbisogni di energia primari
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' The section title is built by upper-casing the service name resource and
                ' appending a shared suffix resource; the lighting and transport headers are built
                ' the same way.
                Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.VENTILAZIONE1.ToUpper & My.Resources._fabbisogni_di_energia_primari0, GridCalcolo, NRiga_GridCalcolo, False)

                'riga titolo 2 edifici
                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
                Griglia_Titolo_ScrittaGrigia(9, 12, Archivi.My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
                GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Strumenti.Griglia.bordoGrigioChiaro

                ColoreSfondoGrigioChiaro = True

                'energia primaria 
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_ventilazione_
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,V,nren"
                If Not Strumenti.Programma.isNumero(Cert.Qp_V_nren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    ' Ventilation primary energy is converted to kWh by the same division by 3.6;
                    ' a value of 1800 shows as 500.0.
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_V_nren / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPV,nren"
                If Not Strumenti.Programma.isNumero(Cert.Ep_V_nren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_V_nren, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPV,nren,rif"
                ' The non-renewable ventilation reference follows the CER/PRO rule used for the
                ' other services.
                If progettoCorrente.SoloCERTIFICAZIONE Then

                    d = Cert.Ep_V_Limite_nren_CER
                Else
                    d = Cert.Ep_V_Limite_nren_PRO
                End If
                If Not Strumenti.Programma.isNumero(d) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'energia primaria rinnov
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,V,ren"
                If Not Strumenti.Programma.isNumero(Cert.Qp_V_ren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_V_ren / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPV,ren"
                If Not Strumenti.Programma.isNumero(Cert.Ep_V_ren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_V_ren, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    'calcolato
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPV,ren,rif"
                    ' The renewable ventilation reference is PRO only; in certification-only mode
                    ' the reference half of the row stays blank.
                    d = Cert.Ep_V_Limite_ren_PRO
                    If Not Strumenti.Programma.isNumero(d) Then
                        txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If

                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'energia primaria tot
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,V,tot"
                If Not Strumenti.Programma.isNumero(Cert.Qp_V_tot) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_V_tot / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPV,tot"
                If Not Strumenti.Programma.isNumero(Cert.Ep_V_tot) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_V_tot, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPV,tot,rif"
                    ' The total ventilation reference is filled only outside certification-only
                    ' mode.
                    d = Cert.Ep_V_Limite_tot_PRO
                    If Not Strumenti.Programma.isNumero(d) Then
                        txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'efficienza globale stag
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Efficienza_globale_stagionale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "ηV"
                ' The ventilation efficiency row shows only the building's value with three
                ' decimals. There is no reference value and no check, so columns 9 to 11 stay
                ' empty and only the column 12 border is drawn.
                If Not Strumenti.Programma.isNumero(Cert.Eta_g_V_tot) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Eta_g_V_tot, "#,##0.000"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = ""
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro
            End If

            ' The lighting section, including its leading blank row, is drawn only when the
            ' project has a lighting system. Its rows mirror the ventilation ones: three energy
            ' rows with references and an efficiency row without one.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then

                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)


                'illuminazione - fabbisogni di energia primari
                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.ILLUMINAZIONE0.ToUpper & My.Resources._fabbisogni_di_energia_primari0, GridCalcolo, NRiga_GridCalcolo, False)

                'riga titolo 2 edifici
                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
                Griglia_Titolo_ScrittaGrigia(9, 12, Archivi.My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
                GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Strumenti.Griglia.bordoGrigioChiaro

                ColoreSfondoGrigioChiaro = True

                'energia primaria 
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_illuminazione
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,L,nren"
                If Not Strumenti.Programma.isNumero(Cert.Qp_L_nren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    ' Lighting primary energy is converted with the same division by 3.6; a
                    ' non-numeric value adds "Qp,L,nren" to the problem list.
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_L_nren / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPL,nren"
                If Not Strumenti.Programma.isNumero(Cert.Ep_L_nren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_L_nren, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPL,nren,rif"
                ' The non-renewable lighting reference uses the CER limit in certification-only
                ' mode and the PRO limit otherwise.
                If progettoCorrente.SoloCERTIFICAZIONE Then

                    d = Cert.Ep_L_Limite_nren_CER
                Else
                    d = Cert.Ep_L_Limite_nren_PRO
                End If
                If Not Strumenti.Programma.isNumero(d) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'energia primaria rinnov
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,L,ren"
                If Not Strumenti.Programma.isNumero(Cert.Qp_L_ren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_L_ren / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPL,ren"
                If Not Strumenti.Programma.isNumero(Cert.Ep_L_ren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_L_ren, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPL,ren,rif"
                    ' The renewable lighting reference is PRO only, so it is blank in
                    ' certification-only mode.
                    d = Cert.Ep_L_Limite_ren_PRO
                    If Not Strumenti.Programma.isNumero(d) Then
                        txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'energia primaria tot
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,L,tot"
                If Not Strumenti.Programma.isNumero(Cert.Qp_L_tot) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_L_tot / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPL,tot"
                If Not Strumenti.Programma.isNumero(Cert.Ep_L_tot) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_L_tot, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPL,tot,rif"
                    ' The total lighting reference follows the same PRO-only rule.
                    d = Cert.Ep_L_Limite_tot_PRO
                    If Not Strumenti.Programma.isNumero(d) Then
                        txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'efficienza globale stag
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Efficienza_globale_stagionale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "ηL"
                ' The lighting efficiency is shown with three decimals; like ventilation and
                ' transport, it has no reference value and no check.
                If Not Strumenti.Programma.isNumero(Cert.Eta_g_L_tot) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Eta_g_L_tot, "#,##0.000"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = ""
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro
            End If


            'trasporto - fabbisogni di energia primari
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.TRASPORTO.ToUpper & My.Resources._fabbisogni_di_energia_primari0, GridCalcolo, NRiga_GridCalcolo, False)

                'riga titolo 2 edifici
                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
                Griglia_Titolo_ScrittaGrigia(9, 12, Archivi.My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
                GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Strumenti.Griglia.bordoGrigioChiaro

                ColoreSfondoGrigioChiaro = True

                'energia primaria 
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_trasporto_non
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,T,nren"
                If Not Strumenti.Programma.isNumero(Cert.Qp_T_nren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    ' Transport primary energy, divided by 3.6 like the other services: 900 is
                    ' shown as 250.0.
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_T_nren / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPT,nren"
                If Not Strumenti.Programma.isNumero(Cert.Ep_T_nren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_T_nren, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPT,nren,rif"
                ' The non-renewable transport reference reads Ep_T_limite_nren_CER in
                ' certification-only mode and Ep_T_Limite_nren_PRO otherwise.
                If progettoCorrente.SoloCERTIFICAZIONE Then

                    d = Cert.Ep_T_limite_nren_CER
                Else
                    d = Cert.Ep_T_Limite_nren_PRO
                End If
                If Not Strumenti.Programma.isNumero(d) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'energia primaria rinnovabili
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,T,ren"
                If Not Strumenti.Programma.isNumero(Cert.Qp_T_ren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_T_ren / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPT,ren"
                If Not Strumenti.Programma.isNumero(Cert.Ep_T_ren) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_T_ren, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPT,ren,rif"
                    ' The renewable transport reference is PRO only.
                    d = Cert.Ep_T_Limite_ren_PRO
                    If Not Strumenti.Programma.isNumero(d) Then
                        txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'energia primaria tot
                GridCalcolo_aggiungiRiga(GridCalcolo)

                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,T,tot"
                If Not Strumenti.Programma.isNumero(Cert.Qp_T_tot) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_T_tot / 3.6, "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPT,tot"
                If Not Strumenti.Programma.isNumero(Cert.Ep_T_tot) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_T_tot, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPT,tot,rif"
                    ' The total transport reference is PRO only.
                    d = Cert.Ep_T_Limite_tot_PRO
                    If Not Strumenti.Programma.isNumero(d) Then
                        txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

                'efficienza globale stag
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Efficienza_globale_stagionale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "ηT"
                ' The transport efficiency row shows the value alone, with three decimals and no
                ' check.
                If Not Strumenti.Programma.isNumero(Cert.Eta_g_T_tot) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Eta_g_T_tot, "#,##0.000"))
                End If

                GridCalcolo(NRiga_GridCalcolo, 8).Text = ""
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro
            End If

            GridCalcolo_aggiungiRiga(GridCalcolo)
            ' A blank row separates the last service section drawn from the whole-building
            ' summary, whichever optional sections were skipped.
            Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)


            'fabbisogno globale edificio
            GridCalcolo_aggiungiRiga(GridCalcolo)
            ' The whole-building section is always drawn. It is the only section whose EP rows
            ' carry checks on the energy indices themselves rather than on efficiencies.
            Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.FABBISOGNO_GLOBALE_fabbisogni_, GridCalcolo, NRiga_GridCalcolo, False)

            'riga titolo 2 edifici
            GridCalcolo_aggiungiRiga(GridCalcolo)
            Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
            GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
            Griglia_Titolo_ScrittaGrigia(9, 12, Archivi.My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
            GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro
            GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Strumenti.Griglia.bordoGrigioChiaro

            ColoreSfondoGrigioChiaro = True

            'energia primaria non rinnov
            GridCalcolo_aggiungiRiga(GridCalcolo)

            GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_non_rinnovabi
            GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,gl,nren"
            If Not Strumenti.Programma.isNumero(Cert.Qp_gl_nren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
            Else
                ' Global non-renewable primary energy uses the same conversion to kWh; 360000 is
                ' shown as 100,000.0.
                GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_gl_nren / 3.6, "#,##0.0"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPgl,nren"
            If Not Strumenti.Programma.isNumero(Cert.Ep_gl_nren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_gl_nren, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

            GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPgl,nren,rif"
            ' The global non-renewable reference uses the CER/PRO choice, so this row has a
            ' reference value in both modes.
            If progettoCorrente.SoloCERTIFICAZIONE Then

                d = Cert.Ep_gl_Limite_nren_CER
            Else
                d = Cert.Ep_gl_Limite_nren_PRO
            End If
            If Not Strumenti.Programma.isNumero(d) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"

            ' The global non-renewable index is marked only when the index check is required, the
            ' project read from ClGlobal.prog (not progettoCorrente) is certification-only, and
            ' SuperBonus is off; the SuperBonus branch is empty, so nothing is drawn then. g1 is
            ' True when Ep_gl_nren is above d: 120.5 against 110.0 gives True.
            If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT Then
                If ClGlobal.prog.SoloCERTIFICAZIONE Then
                    If ClGlobal.prog.SuperBonus Then
                    Else
                        g1 = (Cert.Ep_gl_nren > d)
                        Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, g1, GridCalcolo)
                    End If
                End If
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'energia primaria rinnov
            GridCalcolo_aggiungiRiga(GridCalcolo)

            GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
            GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,gl,ren"
            If Not Strumenti.Programma.isNumero(Cert.Qp_gl_ren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
            Else
                ' Global renewable primary energy uses the same kWh conversion and one-decimal
                ' format.
                GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_gl_ren / 3.6, "#,##0.0"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPgl,ren"
            If Not Strumenti.Programma.isNumero(Cert.Ep_gl_ren) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_gl_ren, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            If Not progettoCorrente.SoloCERTIFICAZIONE Then
                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPgl,ren,rif"
                ' The global renewable reference is PRO only; it is blank in certification-only
                ' mode.
                d = Cert.Ep_gl_Limite_ren_PRO
                If Not Strumenti.Programma.isNumero(d) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'energia primaria tot
            GridCalcolo_aggiungiRiga(GridCalcolo)

            GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
            GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,gl,tot"
            If Not Strumenti.Programma.isNumero(Cert.Qp_gl_tot) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 2).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qp_gl_tot / 3.6, "#,##0.0"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPgl,tot"
            If Not Strumenti.Programma.isNumero(Cert.Ep_gl_tot) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Ep_gl_tot, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            If Not progettoCorrente.SoloCERTIFICAZIONE Then
                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPgl,tot,rif"
                ' The global total reference is filled only in design mode, and its check sits
                ' inside the same If. In certification-only mode the only global EP check is
                ' therefore the non-renewable one.
                d = Cert.Ep_gl_Limite_tot_PRO
                If Not Strumenti.Programma.isNumero(d) Then
                    txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT Then
                    ' g1 is True when the total global index exceeds the PRO limit: Ep_gl_tot =
                    ' 95.0 against d = 90.0 gives True.
                    g1 = (Cert.Ep_gl_tot > d)
                    Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, g1, GridCalcolo)
                End If
            End If

            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            'quota rinnovabile
            GridCalcolo_aggiungiRiga(GridCalcolo)
            GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Quota_rinnovabile
            GridCalcolo(NRiga_GridCalcolo, 6).Text = "QR,gl"
            ' The global renewable quota is a percentage with one decimal, compared below with a
            ' fixed minimum from md_VerificheDiLegge rather than a Cert property.
            If Not Strumenti.Programma.isNumero(Cert.Qrgl) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, 6).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Cert.Qrgl, "#,##0.0"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 8).Text = "%"
            GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Limite_normativo
            GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "QR,gl,lim"
            ' LIMITE_QrGL_Minima is the same in both project modes, like the hot-water quota
            ' minimum.
            d = md_VerificheDiLegge.LIMITE_QrGL_Minima
            If Not Strumenti.Programma.isNumero(d) Then
                txtProblemi = String.Concat(txtProblemi, GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text, vbCrLf)
                GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
            Else
                GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(d, "#,##0.00"))
            End If
            GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridCalcolo(NRiga_GridCalcolo, 12).Text = "%"
            If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 Then
                ' tsssknoVerifica becomes True when any heating plant uses a generator of the
                ' TELERISCALDAMENTO category. Only if none does are the hot-water plants checked
                ' as well. When it is True, the QR,gl comparison and its mark are skipped, though
                ' the value and the limit stay on screen.
                Dim tsssknoVerifica As Boolean = False
                For Each CT As cl_CentraleTermica In Cert.CentraliTermiche_H
                    ' An empty list of heating plants leaves the flag False, and the hot-water
                    ' list is then searched.
                    If CT.generatori_DB.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO) Then tsssknoVerifica = True
                Next
                If Not tsssknoVerifica Then
                    For Each CT As cl_CentraleTermica In Cert.CentraliTermiche_W
                        If CT.generatori_DB.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO) Then tsssknoVerifica = True
                    Next
                End If
                If Not tsssknoVerifica Then
                    ' g1 is True when the global renewable quota is below the minimum: Qrgl = 40.0
                    ' against 60.00 gives True.
                    g1 = (Cert.Qrgl < d)
                    Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, g1, GridCalcolo)
                End If
            End If
            GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Strumenti.Griglia.bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If ColoreSfondoGrigioChiaro Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            ColoreSfondoGrigioChiaro = Not ColoreSfondoGrigioChiaro

            ' A blank call at the current cursor row marks the end of the global table before the
            ' timestamp row is added.
            Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

            GridCalcolo_aggiungiRiga(GridCalcolo)
            ' Adds a note with the time of drawing, taken from Now. The pattern "dddd dd MMMM
            ' yyyy" gives the weekday name, two-digit day, month name and four-digit year in the
            ' current culture, followed by the literal " alle " and the long time string.
            Griglia_Commento(String.Concat(My.Resources.Calcolo_effettuato, Now.ToString("dddd dd MMMM yyyy"), " alle ", Now.ToLongTimeString), GridCalcolo, NRiga_GridCalcolo)


            ' Two blank rows separate this certification's block from the next one.
            GridCalcolo_aggiungiRiga(GridCalcolo)
            Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

            GridCalcolo_aggiungiRiga(GridCalcolo)
            Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

            ' With a single-GUID filter, the loop ends as soon as that certification has been
            ' drawn, so the rest of the list is not scanned.
            If SoloQuestaGUID <> "" Then
                If GUID = SoloQuestaGUID Then Exit For
            End If

            ' Page limit: after a block is drawn, if ContaCert is a multiple of nrUIRisultati, a
            ' load button carrying ContaCert is added and the loop stops. With N for nrUIRisultati
            ' and daNrCert = 0, the first stop comes after the N-th certification. A call with
            ' daNrCert = N skips those N without testing them, because skipped entries never reach
            ' this test, and stops after the 2N-th.
            If ContaCert Mod nrUIRisultati = 0 Then
                GridCalcolo_AggiungiBottoneCaricamento(GridCalcolo, ContaCert)
                Exit For
            End If


        Next

        ' Repainting resumes only after every block has been drawn. The red highlighting below is
        ' applied afterwards, outside the BeginUpdate/EndUpdate pair.
        GridCalcolo.EndUpdate()

        'ripulisci
        GridCalcolo.Tag = ""

        ' The scan covers every row of the grid, not only the rows added in this call, so "?"
        ' cells from earlier pages are painted again. Only cells whose whole text is exactly "?"
        ' are coloured.
        If txtProblemi <> "" Then
            For i = 1 To GridCalcolo.RowCount
                For j = 1 To GridCalcolo.ColCount
                    If GridCalcolo(i, j).Text = "?" Then GridCalcolo(i, j).BackColor = System.Drawing.Color.Red
                Next
            Next

            ' The Tag was cleared just before, so after this method it is "A" exactly when this
            ' call met at least one non-numeric value.
            GridCalcolo.Tag = "A"
            ' The message shows the resource header, a carriage return, then the collected symbols
            ' one per line. MsgBox is modal, so the grid state is saved only after the user closes
            ' it.
            MsgBox(String.Concat(My.Resources.Attenzione_non_sono_riuscito_a0, vbCr, txtProblemi), MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

        'salva lo stato
        GridCalcolo_Salva(GUID_scenario <> "")
    End Sub

End Class
