Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlServerCe

Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi.ClGlobal
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms.Grid
Imports WW
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Archivi
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports TERMOLOG.OCR
Imports DevComponents.DotNetBar.Super
Imports TERMOLOG.Strumenti
Imports System.Windows.Forms.DataVisualization.Charting.Chart
Imports DevComponents.DotNetBar.Rendering
Imports System.DirectoryServices.ActiveDirectory
Imports TERMOLOG.Archivi.clMessaggioErroreWarning
Imports Syncfusion.Windows.Forms.Drawing
Imports Syncfusion.Collections
Imports System.Runtime.Remoting
Imports DevComponents.DotNetBar.Controls.DataGridViewX
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Redraws the whole report into GridCalcolo starting at row 1. SoloQuestaGUID left empty means
    ''' every calculated certificate is drawn; otherwise only the matching one is. GUID_scenario is
    ''' both passed to the certificate loader and turned into a Boolean (non-empty or not) that
    ''' reaches the loader and GridCalcolo_Salva. Which columns and checks appear depends on
    ''' progettoCorrente.SoloCERTIFICAZIONE (certification of an existing building versus project
    ''' mode) and on the EdificioNonDotatoDiImpianto_* flags, which drop whole sections.
    ''' </summary>
    Private Sub GridCalcolo_Mostra_Risultati_2013_Legge90_Cened(ByVal GridCalcolo As Syncfusion.Windows.Forms.Grid.GridControl, Optional ByVal SoloQuestaGUID As String = "", Optional ByVal GUID_scenario As String = "")

        'On Error Resume Next
        Dim msg_errore As String = ""
        ' Holds the title of the thermal-needs headers; it is chosen before the header call so the
        ' project branch can swap in a different title for centralized heating.
        Dim stringa As String = ""
        ' Holds the reference limit of the row being written and is reused by every row. A
        ' verification compares against whatever was last stored here, so each comparison has to
        ' follow the assignment made on its own row; in certification mode several rows skip the
        ' assignment and the old limit simply stays unused.
        Dim parametroTrovato_blocco As Double
        ' Result handed to Griglia_MostraRisultati_2013_VERIFICA; it is recomputed right before
        ' every call, so no value carries from one row to the next in a way that matters.
        Dim trovato As Boolean
        ' Stripe flag for alternating row shading. Every section header sets it back to True so
        ' the first data row under a header is grey, and each finished data row flips it. With
        ' three data rows the first and third get Griglia_BackColor_Grigio_TuttaLaRiga, the second
        ' keeps its default background.
        Dim backcolor_Grigio As Boolean = True

        ' Suspends grid repainting until the matching EndUpdate after the certificate loop, so
        ' every row of every certificate appears in one repaint instead of redrawing after each
        ' cell.
        GridCalcolo.BeginUpdate()

        ' Resets the shared row index so the report is written from the top of the grid; the first
        ' certificate title goes straight into row 1 because no row is added before it.
        NRiga_GridCalcolo = 1

        ' Created once and filled by OutputXML_IMPIANTO_ParametriDefault; the same instance is
        ' then given to every clCertificazione_OUTPUT built in the loop, so all certificates load
        ' with the same parameters.
        Dim parConty As New ClGlobal.E_COSA_CALCOLO

        OutputXML_IMPIANTO_ParametriDefault(parConty)

        ' Reassigned on every pass of the loop; nothing read from it carries over between
        ' certificates except what was already written into the grid.
        Dim certificazione_output As clCertificazione_OUTPUT

        ' Certificates are drawn in list order, each as its own block of rows directly below the
        ' previous one, separated by the blank rows added at the end of each pass.
        For Each id_certificazione_calcolato In lista_CertificazioniCalcolate_2016


            ' The third argument identifies the certificate to load; GUID_scenario <> "" supplies
            ' a Boolean and GUID_scenario itself follows it, and parConty carries the shared
            ' parameters. The same scenario Boolean is passed to GridCalcolo_Salva after the loop.
            certificazione_output = New clCertificazione_OUTPUT("", FolderTemp, id_certificazione_calcolato, False, False, GUID_scenario <> "", False, GUID_scenario, parConty)
            ' Populates the properties read by every section below. Loading happens before the
            ' GUID filter, so every certificate in the list is read from XML even when only one
            ' will be drawn.
            certificazione_output.CaricaDaXML()

            If Not certificazione_output Is Nothing Then

                ' An empty SoloQuestaGUID draws every certificate; any other value limits output
                ' to the certificate with exactly that GUID.
                If SoloQuestaGUID <> "" Then

                    ' Non-matching certificates are skipped before any row is added, so they leave
                    ' no trace in the grid and NRiga_GridCalcolo stays where the previous block
                    ' left it.
                    If Not certificazione_output.GUID_Certificazione = SoloQuestaGUID Then
                        Continue For
                    End If

                End If


                'INIZIO certificazione)
                Griglia_Capitolo_TuttaLaRiga(certificazione_output.Titolo(progettoCorrente, certificazione_output.Nome_Certificazione), GridCalcolo, NRiga_GridCalcolo)

                ' From here on the pattern is always: add a row, then write into
                ' NRiga_GridCalcolo. The title above was written into the current row before any
                ' row was added.
                GridCalcolo_aggiungiRiga(GridCalcolo)

                'riga vuota
                Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' Opens the geometric-data section; the header call receives the full column span
                ' 1 to ColCount so the heading covers the entire row width.
                Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.Dati_geometrici, GridCalcolo, NRiga_GridCalcolo, False)

                ' The geometric rows begin a fresh stripe sequence, so the heated floor area row
                ' below is always grey.
                backcolor_Grigio = True

                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' Merges every cell of the row into one covered range, so the combined
                ' label-and-value text written into column 1 runs across the full width instead of
                ' being clipped by column 1's width.
                GridCalcolo.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_GridCalcolo, 1, NRiga_GridCalcolo, GridCalcolo.ColCount))
                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

                ' Label and value are concatenated into one cell. With SNetta_H = 1234.5 the value
                ' part reads "1,234.50   m²" (two decimals, thousands grouping); the separator
                ' characters follow the current culture.
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Superficie_utile_riscaldata_Su + Format(certificazione_output.SNetta_H, "#,##0.00") + "   m²"
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                ' Cooled floor area and cooled volume are only listed when the building has a
                ' cooling system; when they are skipped the stripe flag is not toggled, so the
                ' remaining rows still alternate without a gap.
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_GridCalcolo, 1, NRiga_GridCalcolo, GridCalcolo.ColCount))
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

                    ' Same merged single-cell layout as the heated area row, reading the cooled
                    ' floor area SNetta_C.
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Superficie_utile_raffrescata_S + Format(certificazione_output.SNetta_C, "#,##0.00") + "   m²"
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio
                End If

                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_GridCalcolo, 1, NRiga_GridCalcolo, GridCalcolo.ColCount))
                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

                ' Gross heated volume in m³ with two decimals, e.g. VLordo_H = 850 gives "850.00
                ' m³".
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Volume_lordo_riscaldato_V_H + Format(certificazione_output.VLordo_H, "#,##0.00") + "   m³"
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_GridCalcolo, 1, NRiga_GridCalcolo, GridCalcolo.ColCount))
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

                    ' Gross cooled volume; appears only together with the cooled area row, under
                    ' the same cooling flag.
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Volume_lordo_raffrescato_V_C + Format(certificazione_output.VLordo_C, "#,##0.00") + "   m³"
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio
                End If

                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_GridCalcolo, 1, NRiga_GridCalcolo, GridCalcolo.ColCount))
                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

                ' Dispersing surface; "&" and "+" both concatenate strings here, so the result
                ' matches the other geometric rows.
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Superficie_disperdente_Sdisp + Format(certificazione_output.SLordaDisperdente, "#,##0.00") & "   m²"
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                'riga vuota
                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' Separates the geometric block from the thermal-needs tables that follow.
                Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)


                'grandezze fondamentali

                If progettoCorrente.SoloCERTIFICAZIONE Then
                    'certificazione edificio esistente (as is)

                    'titolo 
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' Certification-only branch: the needs table shows only the real building,
                    ' using the *_PRO_EFF envelope indices for heating and cooling, and no
                    ' reference limit or verification is written in columns 9 to 12.
                    stringa = My.Resources.FABBISOGNI_DI_ENERGIA_TERMICA0
                    Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, stringa, GridCalcolo, NRiga_GridCalcolo, False)

                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' Header row for the two halves of the table: columns 1 to 8 carry the real
                    ' building, columns 9 to 12 the reference building, and column 13 is left for
                    ' the verification mark.
                    Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_Titolo_ScrittaGrigia(9, 12, My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Griglia.bordoGrigioChiaro
                    ' Column 13's bottom border closes the header above the verification column
                    ' even though this branch writes no verification.
                    GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Griglia.bordoGrigioChiaro

                    ' Stripe sequence restarts under the new header so the first need row is grey.
                    backcolor_Grigio = True


                    'Qhnd AREA RISCALD
                    '-------------------------------------------------------------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' Column layout for every need row: 1 description, 2 symbol, 3 amount, 4 unit;
                    ' 5 index description, 6 symbol, 7 index value, 8 unit; reference columns 9 to
                    ' 12 follow when present.
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Riscaldamento_involucro
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "QH,nd"
                    ' A value failing isNumero shows "?" and the symbol is read back from column 2
                    ' into msg_errore, so the message names exactly the label visible in the grid.
                    If Not isNumero(certificazione_output.Qhnd) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        ' Dividing by 3.6 turns megajoules into kilowatt-hours to match the kWh
                        ' unit beside it; Qhnd = 36000 shows as "10,000.0". IIf evaluates both
                        ' arms, so Format runs even in demo mode and only the displayed text
                        ' changes to "demo".
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qhnd / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_1
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPH,nd"
                    ' This branch reads Ep_invol_H_PRO_EFF, while the project branch reads
                    ' Ep_invol_H for the same symbol; the two branches therefore may show
                    ' different figures under the same label.
                    If Not isNumero(certificazione_output.Ep_invol_H_PRO_EFF) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        ' Indices use two decimals, e.g. 48.256 shows as "48.26".
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_invol_H_PRO_EFF), "#,##0.00"))

                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    ' Column 12 still gets its right border although no reference value is
                    ' written, keeping the table's outer frame continuous with rows that do carry
                    ' limits.
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro
                    ' Finishing a row takes three steps in this order: underline the whole row,
                    ' shade it if the stripe flag says so, then flip the flag for the next row.
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    'QCnd AREA RAFFR
                    '-------------------------------------------------------------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Raffrescamento_involucro
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "QC,nd"
                    ' Cooling need of the envelope, converted from MJ to kWh the same way as
                    ' heating; a non-numeric value adds "QC,nd" to msg_errore.
                    If Not isNumero(certificazione_output.Qcnd) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qcnd / 3.6), "#,##0.0"))
                    End If

                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_2
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPC,nd"
                    ' Cooling index from the _PRO_EFF field, matching the heating row of this
                    ' branch.
                    If Not isNumero(certificazione_output.Ep_invol_C_PRO_EFF) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_invol_C_PRO_EFF), "#,##0.00"))
                        ' Called only when the cooling index is numeric; it receives the value
                        ' together with its cell (current row, column 7), so any note it adds
                        ' lands on the displayed EPC,nd.
                        MettiAiutoPerEpcndNullo(GridCalcolo, certificazione_output.Ep_invol_C_PRO_EFF, NRiga_GridCalcolo, 7, True)
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    'Qw
                    '-------------------------------------------------------------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' Domestic hot-water need; this row is written but not finished here: its
                    ' underline, shading and stripe toggle come from the shared closing steps
                    ' after the If/Else, which run for both branches.
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Acqua_calda_sanitaria
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "QW"
                    If Not isNumero(certificazione_output.Qhw) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qhw / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_3
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPW,nd"
                    ' Ep_invol_W is read by both branches, unlike heating and cooling which switch
                    ' between _PRO_EFF and the plain fields.
                    If Not isNumero(certificazione_output.Ep_invol_W) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_invol_W), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    ' Leaving the row open here is deliberate in structure: adding another row
                    ' after this point inside the branch would leave the hot-water row without its
                    ' closing steps.
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                Else

                    'titolo 
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' Project branch: the needs table includes reference limits from the
                    ' *_limite_PRO fields and, when required, a verification mark in column 13.
                    stringa = My.Resources.FABBISOGNI_DI_ENERGIA_TERMICA_2
                    ' Inside this Else the first operand is always True, so the title depends only
                    ' on centralized heating. With centralized heating, any certificate named
                    ' other than exactly "Intero edificio" gets the _3 title; the whole-building
                    ' certificate keeps _2.
                    If Not progettoCorrente.SoloCERTIFICAZIONE And clGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                        'STA
                        If certificazione_output.Nome_Certificazione <> "Intero edificio" Then stringa = My.Resources.FABBISOGNI_DI_ENERGIA_TERMICA_3
                    End If

                    Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, stringa, GridCalcolo, NRiga_GridCalcolo, False)

                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' Same two-part header as the certification branch, so both branches present
                    ' an identical column structure.
                    Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_Titolo_ScrittaGrigia(9, 12, My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Griglia.bordoGrigioChiaro

                    ' Stripe sequence restarts so the first need row of this table is grey.
                    backcolor_Grigio = True


                    'Qhnd AREA RISCALD
                    '-------------------------------------------------------------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Riscaldamento_involucro
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "QH,nd"
                    ' Heating need of the envelope in kWh; identical handling to the certification
                    ' branch, reading Qhnd.
                    If Not isNumero(certificazione_output.Qhnd) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qhnd / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_1
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPH,nd"
                    ' Reads Ep_invol_H, the real-building index, which is also the value compared
                    ' against the reference limit further down this row.
                    If Not isNumero(certificazione_output.Ep_invol_H) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_invol_H), "#,##0.00"))

                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                    ' Reference half of the row: description in column 9, symbol in column
                    ' nrUIRisultati, limit in column 11, unit in column 12.
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_termica_1

                    ' The symbol is written before the limit is checked so that, on failure, it
                    ' can be read back from the cell into msg_errore.
                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPH,nd,rif"
                    ' Loads the heating limit into the shared variable; the comparison below uses
                    ' it, so this assignment must stay above the verification.
                    parametroTrovato_blocco = certificazione_output.Ep_invol_H_limite_PRO
                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    ' The mark is only drawn when md_VerificheDiLegge requires the envelope check.
                    ' trovato is True when the real index exceeds the limit: 52.30 against 48.00
                    ' gives True, while an equal value gives False.
                    If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT Then
                        trovato = (certificazione_output.Ep_invol_H > parametroTrovato_blocco)
                        Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, trovato, GridCalcolo)
                    End If

                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio


                    'QCnd AREA RAFFR
                    '-------------------------------------------------------------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Raffrescamento_involucro
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "QC,nd"
                    ' Cooling need of the envelope; same MJ-to-kWh conversion and "?" fallback as
                    ' heating.
                    If Not isNumero(certificazione_output.Qcnd) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qcnd / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_2
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPC,nd"
                    ' Reads Ep_invol_C, the value the cooling verification below compares with
                    ' Ep_invol_C_limite_PRO.
                    If Not isNumero(certificazione_output.Ep_invol_C) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_invol_C), "#,##0.00"))
                        ' Same helper as in the certification branch, here given Ep_invol_C and
                        ' its cell in column 7.
                        MettiAiutoPerEpcndNullo(GridCalcolo, certificazione_output.Ep_invol_C, NRiga_GridCalcolo, 7, True)
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_termica_2

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPC,nd,rif"
                    ' Overwrites the heating limit left in the shared variable; the cooling
                    ' comparison two steps below depends on this order.
                    parametroTrovato_blocco = certificazione_output.Ep_invol_C_limite_PRO
                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT Then
                        ' Same direction as heating: an index above the limit sets trovato, e.g.
                        ' 18.4 against 15.0 gives True.
                        trovato = (certificazione_output.Ep_invol_C > parametroTrovato_blocco)
                        Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, trovato, GridCalcolo)
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio


                    'Qw
                    '-------------------------------------------------------------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Acqua_calda_sanitaria
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "QW"
                    ' Hot-water need in kWh from Qhw; shared with every other table that lists QW.
                    If Not isNumero(certificazione_output.Qhw) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qhw / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_3
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPW,nd"
                    If Not isNumero(certificazione_output.Ep_invol_W) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_invol_W), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_termica_3

                    ' Hot-water reference limit shown for information only: unlike heating and
                    ' cooling, no verification call follows on this row even when the envelope
                    ' check is required.
                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPW,nd,rif"
                    ' A non-numeric limit adds "EPW,nd,rif" to msg_errore and leaves "?" in column
                    ' 11.
                    parametroTrovato_blocco = certificazione_output.Ep_invol_W_limite_PRO
                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro


                End If

                ' Closing steps for whichever hot-water row the If/Else wrote last; both branches
                ' end on that row without finishing it, so these steps complete it in either case.
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro
                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                ' The reference-building needs table exists only in project mode; in certification
                ' mode the output goes straight from the needs table to the heating section.
                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    'titolo
                    '-------------------------------------------------------------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' Blank separator between the real-building needs and this reference table.
                    Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

                    'Titolo
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' Title for the reference needs table, written across the full width like the
                    ' other section titles.
                    stringa = My.Resources.FABBISOGNI_DI_ENERGIA_TERMICA_4
                    Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, stringa, GridCalcolo, NRiga_GridCalcolo, False)

                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_Titolo_ScrittaGrigia(9, 12, My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Griglia.bordoGrigioChiaro

                    ' Column 13 of this header gets an empty grey title cell rather than a
                    ' caption, with the final argument True unlike the other header calls.
                    If Not progettoCorrente.SoloCERTIFICAZIONE Then Griglia_Titolo_ScrittaGrigia(13, 13, "", GridCalcolo, NRiga_GridCalcolo, True)
                    ' Restarts the stripe sequence under this header so its first row is grey.
                    backcolor_Grigio = True


                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Riscaldamento_involucro
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "QH,nd"
                    ' Reference heating need from Qhnd_PRO_RIF, converted from MJ to kWh like the
                    ' real-building amounts.
                    If Not isNumero(certificazione_output.Qhnd_PRO_RIF) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qhnd_PRO_RIF / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_1
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPH,nd"
                    ' Derived rather than read directly when heating is centralized and no
                    ' effective index is available, so it starts at 0 and keeps that value if no
                    ' branch below assigns it.
                    Dim EP_H_nd_PRO_RIF As Double = 0

                    ' With centralized heating and Ep_invol_H_PRO_EFF equal to 0, the index is
                    ' rebuilt from the reference need: Qhnd_PRO_RIF = 18000 and SNetta_H = 100
                    ' give 18000 / (100 × 3.6) = 50.00 kWh/m². A non-zero effective index is used
                    ' as it is.
                    If Not progettoCorrente.SoloCERTIFICAZIONE And clGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                        'STA
                        If certificazione_output.Ep_invol_H_PRO_EFF = 0 Then
                            ' A zero heated area skips the division, so the index stays 0 and is
                            ' shown as "0.00" rather than "?".
                            If Not certificazione_output.SNetta_H = 0 Then EP_H_nd_PRO_RIF = certificazione_output.Qhnd_PRO_RIF / (certificazione_output.SNetta_H * 3.6)
                        Else
                            EP_H_nd_PRO_RIF = certificazione_output.Ep_invol_H_PRO_EFF
                        End If
                    Else
                        ' Without centralized heating the row always shows the effective index
                        ' unchanged.
                        EP_H_nd_PRO_RIF = certificazione_output.Ep_invol_H_PRO_EFF
                    End If

                    ' The numeric check runs on the derived value, so a NaN or infinity coming out
                    ' of the division still becomes "?".
                    If Not isNumero(EP_H_nd_PRO_RIF) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((EP_H_nd_PRO_RIF), "#,##0.00"))

                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Raffrescamento_involucro
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "QC,nd"
                    ' Reference cooling need from Qcnd_PRO_RIF, converted the same way as heating.
                    If Not isNumero(certificazione_output.Qcnd_PRO_RIF) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qcnd_PRO_RIF / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_2
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPC,nd"
                    Dim EP_C_nd_PRO_RIF As Double = 0

                    ' Mirrors the heating rule for cooling: when centralized and
                    ' Ep_invol_C_PRO_EFF is 0, the index is Qcnd_PRO_RIF / (SNetta_H × 3.6),
                    ' dividing by the heated area SNetta_H; Qcnd_PRO_RIF = 7200 with SNetta_H =
                    ' 100 gives 20.00.
                    If Not progettoCorrente.SoloCERTIFICAZIONE And clGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                        'STA
                        If certificazione_output.Ep_invol_C_PRO_EFF = 0 Then
                            If Not certificazione_output.SNetta_H = 0 Then EP_C_nd_PRO_RIF = certificazione_output.Qcnd_PRO_RIF / (certificazione_output.SNetta_H * 3.6)
                        Else
                            EP_C_nd_PRO_RIF = certificazione_output.Ep_invol_C_PRO_EFF
                        End If
                    Else
                        EP_C_nd_PRO_RIF = certificazione_output.Ep_invol_C_PRO_EFF
                    End If


                    If Not isNumero(EP_C_nd_PRO_RIF) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((EP_C_nd_PRO_RIF), "#,##0.00"))
                        ' The helper receives the derived cooling index, so it sees the same
                        ' number that is displayed.
                        MettiAiutoPerEpcndNullo(GridCalcolo, EP_C_nd_PRO_RIF, NRiga_GridCalcolo, 7, True)
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Acqua_calda_sanitaria
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "QW"
                    ' Reads Qhw and Ep_invol_W again, so the hot-water row of this table repeats
                    ' the figures of the real-building table.
                    If Not isNumero(certificazione_output.Qhw) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qhw / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_3
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPW,nd"
                    If Not isNumero(certificazione_output.Ep_invol_W) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_invol_W), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    ' Unlike the two earlier tables, this table closes its own last row here,
                    ' inside the project-mode block.
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio
                End If


                'titolo CLIMATIZZZAZIONE INVERNALE e blocco FABBISOGNO
                '-------------------------------------------------------------
                GridCalcolo_aggiungiRiga(GridCalcolo)

                'riga vuota
                Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

                ' Heating section title, preceded by the blank row added just above; this section
                ' is written for every certificate regardless of mode or system flags.
                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.CLIMATIZZAZIONE_INVERNALE_fabb, GridCalcolo, NRiga_GridCalcolo, False)

                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' Same real/reference header as the needs tables, so columns 9 to 12 line up
                ' across sections.
                Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Griglia.bordoGrigioChiaro
                Griglia_Titolo_ScrittaGrigia(9, 12, My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Griglia.bordoGrigioChiaro
                GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Griglia.bordoGrigioChiaro

                ' Restarts the stripe sequence for the heating rows.
                backcolor_Grigio = True

                'Qp,H,nren
                '-------------------------------------------------------------
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_riscaldamento0
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,H,nren"
                ' Non-renewable primary energy for heating, converted from MJ to kWh; "Qp,H,nren"
                ' goes into msg_errore if missing.
                If Not isNumero(certificazione_output.Qp_H_nren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_H_nren / 3.6), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPH,nren"
                ' Non-renewable heating index per square metre, two decimals.
                If Not isNumero(certificazione_output.Ep_H_nren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_H_nren), "#,##0.00"))
                End If

                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

                ' The symbol is written in both modes because this row always shows a reference
                ' value, unlike the renewable and total rows.
                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPH,nren,rif"
                ' Certification mode compares with the _CER limit, project mode with the _PRO
                ' limit; CDbl converts the property to Double before the numeric check.
                If progettoCorrente.SoloCERTIFICAZIONE Then
                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_H_Limite_nren_CER)
                Else
                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_H_Limite_nren_PRO)
                End If

                If Not isNumero(parametroTrovato_blocco) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                End If
                ' Right-aligns the limit in column 11 so reference figures line up under one
                ' another in every row that has one.
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right

                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                ' The non-renewable heating row carries no verification call; its limit is only
                ' displayed.
                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,H,ren"
                ' Renewable primary energy for heating, converted from MJ to kWh.
                If Not isNumero(certificazione_output.Qp_H_ren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_H_ren / 3.6), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPH,ren"
                ' Renewable heating index; a missing value adds "EPH,ren" to msg_errore.
                If Not isNumero(certificazione_output.Ep_H_ren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_H_ren), "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                ' Renewable and total reference values appear only in project mode; in
                ' certification mode columns 9 to 12 stay empty and parametroTrovato_blocco keeps
                ' the non-renewable limit, unused.
                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab
                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPH,ren,rif"

                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_H_Limite_ren_PRO)
                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If

                ' Set in both modes so the frame at column 12 is unbroken whether or not the
                ' reference half is filled.
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                'Qp,H,tot
                '-------------------------------------------------------------
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,H,tot"
                ' Total primary energy for heating in kWh; total here is read from Qp_H_tot, not
                ' added up from the two rows above.
                If Not isNumero(certificazione_output.Qp_H_tot) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_H_tot / 3.6), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPH,tot"
                ' Total heating index from Ep_H_tot, two decimals.
                If Not isNumero(certificazione_output.Ep_H_tot) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_H_tot), "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale
                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPH,tot,rif"

                    ' Project-mode total limit; the row shows it without a verification call.
                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_H_Limite_tot_PRO)
                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio



                'RENDIMENTO TOTALE
                '-------------------------------------------------------------
                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' Efficiency rows have no amount: columns 1 to 3 stay empty and only the border at
                ' column 4 is set to keep the frame.
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro
                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Efficienza_globale_stagionale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "ηH,tot"

                ' Holds the efficiency shown on this row and compared below; the same variable is
                ' reused for the cooling efficiency later.
                Dim EtaGHTOT As Double = 0

                ' In certification mode the row shows the non-renewable efficiency Eta_g_H_nren;
                ' otherwise the total efficiency Eta_g_H_tot. The choice reads prog, while the
                ' limit below is chosen through progettoCorrente.
                If prog.SoloCERTIFICAZIONE Then
                    EtaGHTOT = certificazione_output.Eta_g_H_nren
                Else
                    EtaGHTOT = certificazione_output.Eta_g_H_tot
                End If

                If Not isNumero(EtaGHTOT) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    ' Efficiencies use three decimals and no unit, e.g. 0.81234 shows as "0.812".
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format(EtaGHTOT, "#,##0.000"))
                End If

                GridCalcolo(NRiga_GridCalcolo, 8).Text = ""
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Efficienza_globale_limite
                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "ηH,rif"
                ' Project mode uses Eta_g_H_limite_nren_PRO, certification mode
                ' Eta_g_H_limite_nren_CER; both are non-renewable limits.
                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    parametroTrovato_blocco = certificazione_output.Eta_g_H_limite_nren_PRO
                Else
                    parametroTrovato_blocco = certificazione_output.Eta_g_H_limite_nren_CER
                End If
                If Not isNumero(parametroTrovato_blocco) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    ' The limit also uses three decimals so it can be read against the value on
                    ' the left.
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.000"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                GridCalcolo(NRiga_GridCalcolo, 12).Text = ""


                ' The comparison runs the opposite way from the index rows: an efficiency below
                ' the limit sets trovato, e.g. 0.812 against 0.850 gives True, and 0.900 gives
                ' False. It is drawn only when the efficiency check is required.
                If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC Then
                    trovato = (EtaGHTOT < parametroTrovato_blocco)
                    Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, trovato, GridCalcolo)
                End If

                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio


                'Sintesi parziale riscaldamento
                '-------------------------------------------------------------
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro
                ' Renewable share row: a percentage with one decimal, shown as stored (no 3.6
                ' division), and with no reference columns.
                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Quota_rinnovabile
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "QR,H"
                If Not isNumero(certificazione_output.QrH) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.QrH), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "%"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                ' Column 12's border closes the empty reference half of this row.
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                '----------------------------------------------------

                'riga vuota
                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' Blank row between heating and the next section; when cooling is skipped, this is
                ' the only separator before hot water.
                Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

                ' The whole cooling section is drawn only for buildings with a cooling system,
                ' matching the condition used for the cooled area and volume rows.
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then

                    '-------------------------------------------------------------
                    '                   RAFFRESCAMENTO ESTIVO
                    '-------------------------------------------------------------

                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' Cooling section title across the full width.
                    Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.CLIMATIZZAZIONE_ESTIVA_fabbiso, GridCalcolo, NRiga_GridCalcolo, False)

                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_Titolo_ScrittaGrigia(9, 12, My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Griglia.bordoGrigioChiaro

                    ' Restarts the stripe sequence for the cooling rows.
                    backcolor_Grigio = True

                    'Qc,nren
                    '-------------------------------------------------------------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_raffrescament
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,C,nren"
                    ' Non-renewable primary energy for cooling, converted from MJ to kWh.
                    If Not isNumero(certificazione_output.Qp_C_nren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_C_nren / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPC,nren"
                    ' Non-renewable cooling index per square metre.
                    If Not isNumero(certificazione_output.Ep_C_nren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_C_nren), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPC,nren,rif"
                    ' Like heating, the limit comes from the _CER field in certification mode and
                    ' the _PRO field otherwise, and is shown in both modes.
                    If progettoCorrente.SoloCERTIFICAZIONE Then
                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_C_Limite_nren_CER)
                    Else
                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_C_Limite_nren_PRO)
                    End If

                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,C,ren"
                    ' Renewable primary energy for cooling in kWh.
                    If Not isNumero(certificazione_output.Qp_C_ren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_C_ren / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPC,ren"
                    If Not isNumero(certificazione_output.Ep_C_ren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_C_ren), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    ' Renewable cooling reference appears only in project mode; certification mode
                    ' leaves columns 9 to 12 empty.
                    If Not progettoCorrente.SoloCERTIFICAZIONE Then
                        GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab
                        GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPC,ren,rif"

                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_C_Limite_ren_PRO)
                        If Not isNumero(parametroTrovato_blocco) Then
                            msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                        Else
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                        End If
                        GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                        GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    End If

                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    'Qc,tot
                    '--------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,C,tot"
                    ' Total primary energy for cooling, read from Qp_C_tot.
                    If Not isNumero(certificazione_output.Qp_C_tot) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_C_tot / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPC,tot"
                    If Not isNumero(certificazione_output.Ep_C_tot) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_C_tot), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    ' Total cooling reference value, project mode only, shown without a
                    ' verification.
                    If Not progettoCorrente.SoloCERTIFICAZIONE Then
                        GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale

                        GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPC,tot,rif"
                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_C_Limite_tot_PRO)
                        If Not isNumero(parametroTrovato_blocco) Then
                            msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                        Else
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                        End If
                        GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                        GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio


                    'RENDIMENTO TOTALE
                    '-----------------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' Cooling efficiency row, built like the heating one with columns 1 to 3
                    ' empty.
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Efficienza_globale_stagionale
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "ηC, tot"

                    ' Overwrites the heating efficiency in EtaGHTOT: non-renewable in
                    ' certification mode, total otherwise.
                    If prog.SoloCERTIFICAZIONE Then
                        EtaGHTOT = certificazione_output.Eta_g_C_nren
                    Else
                        EtaGHTOT = certificazione_output.Eta_g_C_tot
                    End If
                    If Not isNumero(EtaGHTOT) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format(EtaGHTOT, "#,##0.000"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = ""
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Efficienza_globale_limite
                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "ηC,rif"
                    ' Non-renewable cooling efficiency limit, _PRO in project mode and _CER in
                    ' certification mode.
                    If Not progettoCorrente.SoloCERTIFICAZIONE Then
                        parametroTrovato_blocco = certificazione_output.Eta_g_C_Limite_nren_PRO
                    Else
                        parametroTrovato_blocco = certificazione_output.Eta_g_C_Limite_nren_CER
                    End If
                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.000"))
                    End If

                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = ""

                    ' Below-limit efficiency sets trovato, under the same efficiency flag as
                    ' heating, e.g. 2.100 against 2.500 gives True.
                    If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC Then
                        trovato = (EtaGHTOT < parametroTrovato_blocco)
                        Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, trovato, GridCalcolo)
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    'Sintesi parziale RAFFRESCAMENTO
                    '-------------------------------------------------------------
                    GridCalcolo_aggiungiRiga(GridCalcolo)

                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Quota_rinnovabile
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "QR,C"
                    ' Renewable share for cooling, percentage with one decimal and no reference.
                    If Not isNumero(certificazione_output.QrC) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.QrC), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "%"

                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    '----------------------------------------------------

                    'riga vuota
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' Blank separator that exists only when the cooling section was drawn.
                    Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)
                End If

                '-------------------------------------------------------------
                '                   ACQUA CALDA SANITARIA
                '-------------------------------------------------------------


                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' Hot-water section is drawn for every certificate; no system flag guards it.
                Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.ACQUA_CALDA_SANITARIA_fabbisog0, GridCalcolo, NRiga_GridCalcolo, False)

                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Griglia.bordoGrigioChiaro
                Griglia_Titolo_ScrittaGrigia(9, 12, My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Griglia.bordoGrigioChiaro
                GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Griglia.bordoGrigioChiaro

                ' Restarts the stripe sequence for the hot-water rows.
                backcolor_Grigio = True

                'Qw,nren   
                '--------
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_acs_non_rinno
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,W,nren"
                ' Non-renewable primary energy for hot water, converted from MJ to kWh.
                If Not isNumero(certificazione_output.Qp_W_nren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_W_nren / 3.6), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPW,nren"
                If Not isNumero(certificazione_output.Ep_W_nren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_W_nren), "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPW,nren,rif"
                ' The non-renewable hot-water limit is shown in both modes, chosen between _CER
                ' and _PRO.
                If progettoCorrente.SoloCERTIFICAZIONE Then
                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_W_Limite_nren_CER)
                Else
                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_W_Limite_nren_PRO)
                End If
                If Not isNumero(parametroTrovato_blocco) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                'Qw,ren
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,W,ren"
                ' Renewable primary energy for hot water in kWh.
                If Not isNumero(certificazione_output.Qp_W_ren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_W_ren / 3.6), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPW,ren"
                If Not isNumero(certificazione_output.Ep_W_ren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_W_ren), "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                ' Renewable hot-water reference, project mode only.
                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab
                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPW,ren,rif"

                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_W_Limite_ren_PRO)
                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If

                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                'Qw,tot
                '--------
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,W,tot"
                ' Total primary energy for hot water, read from Qp_W_tot.
                If Not isNumero(certificazione_output.Qp_W_tot) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_W_tot / 3.6), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPW,tot"
                If Not isNumero(certificazione_output.Ep_W_tot) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_W_tot), "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                ' Total hot-water reference, project mode only, without verification.
                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale
                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPW,tot,rif"
                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_W_Limite_tot_PRO)
                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio


                'RENDIMENTO TOTALE
                '-----------------
                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' Hot-water efficiency row; unlike heating and cooling the chosen value is not
                ' kept in EtaGHTOT, so EtaGHTOT still holds the cooling or heating efficiency
                ' after this row.
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro
                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Efficienza_globale_stagionale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "ηW,tot"

                If Not isNumero(If(prog.SoloCERTIFICAZIONE, certificazione_output.Eta_g_W_nren, certificazione_output.Eta_g_W_tot)) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    ' The heating and cooling rows pick their efficiency into a variable first;
                    ' this row formats it inline. The isNumero test above is made on the value
                    ' shown.
                    If prog.SoloCERTIFICAZIONE Then
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format(certificazione_output.Eta_g_W_nren, "#,##0.000"))
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format(certificazione_output.Eta_g_W_tot, "#,##0.000"))
                    End If
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = ""
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Efficienza_globale_limite
                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "ηW,rif"

                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    ' Non-renewable hot-water efficiency limit, _PRO in project mode and _CER in
                    ' certification mode.
                    parametroTrovato_blocco = certificazione_output.Eta_g_W_limite_nren_PRO
                Else
                    parametroTrovato_blocco = certificazione_output.Eta_g_W_limite_nren_CER
                End If

                If Not isNumero(parametroTrovato_blocco) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.000"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                GridCalcolo(NRiga_GridCalcolo, 12).Text = ""

                If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC Then
                    ' The same If expression used for the display is evaluated again, so the value
                    ' compared is the value shown; 0.720 against 0.750 sets trovato to True.
                    trovato = (If(prog.SoloCERTIFICAZIONE, certificazione_output.Eta_g_W_nren, certificazione_output.Eta_g_W_tot) < parametroTrovato_blocco)
                    Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, trovato, GridCalcolo)
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                'Sintesi parziale  W
                '-------------------------------------------------------------
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro
                ' Hot-water renewable share, percentage with one decimal, read from QrW_CENED2.
                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Quota_rinnovabile
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "QR,W"
                If Not isNumero(certificazione_output.QrW_CENED2) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.QrW_CENED2), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "%"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Limite_normativo
                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "QR,W,lim"
                ' The minimum share comes from md_VerificheDiLegge in both modes, not from the
                ' certificate, so every certificate is checked against the same figure.
                parametroTrovato_blocco = md_VerificheDiLegge.LIMITE_QrW_Minima
                If Not isNumero(parametroTrovato_blocco) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                End If

                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "%"

                ' The renewable-share check has its own flag; a share below the minimum sets
                ' trovato, e.g. 45.0 against 50.00 gives True.
                If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 Then

                    trovato = (certificazione_output.QrW_CENED2 < parametroTrovato_blocco)
                    Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, trovato, GridCalcolo)
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                '-------------------------------------------------------------
                '                   VENTILAZIONE
                '-------------------------------------------------------------


                If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then

                    ' Ventilation is drawn only for buildings with a ventilation system; no blank
                    ' row is added before its title, so it follows the hot-water share row
                    ' directly.
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' The title is the ventilation resource in upper case followed by the common
                    ' primary-energy suffix used by the lighting and transport titles.
                    Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.VENTILAZIONE1.ToUpper + My.Resources._fabbisogni_di_energia_primari0, GridCalcolo, NRiga_GridCalcolo, False)

                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_Titolo_ScrittaGrigia(9, 12, My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Griglia.bordoGrigioChiaro

                    ' Restarts the stripe sequence for the ventilation rows.
                    backcolor_Grigio = True

                    'Qp,V,nren
                    '--------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_ventilazione_
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,V,nren"
                    ' Non-renewable primary energy for ventilation, converted from MJ to kWh.
                    If Not isNumero(certificazione_output.Qp_V_nren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_V_nren / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPV,nren"
                    If Not isNumero(certificazione_output.Ep_V_nren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_V_nren), "#,##0.00"))
                    End If

                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPV,nren,rif"
                    ' Non-renewable ventilation limit, shown in both modes and chosen between _CER
                    ' and _PRO.
                    If progettoCorrente.SoloCERTIFICAZIONE Then
                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_V_Limite_nren_CER)
                    Else
                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_V_Limite_nren_PRO)
                    End If

                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    'Qp,V,ren
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,V,ren"
                    ' Renewable primary energy for ventilation in kWh.
                    If Not isNumero(certificazione_output.Qp_V_ren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_V_ren / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPV,ren"
                    If Not isNumero(certificazione_output.Ep_V_ren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_V_ren), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    ' Renewable ventilation reference, project mode only.
                    If Not progettoCorrente.SoloCERTIFICAZIONE Then
                        GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab
                        GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPV,ren,rif"

                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_V_Limite_ren_PRO)
                        If Not isNumero(parametroTrovato_blocco) Then
                            msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                        Else
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                        End If
                        GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                        GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    'Qp,V,tot
                    '--------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,V,tot"
                    ' Total primary energy for ventilation, read from Qp_V_tot.
                    If Not isNumero(certificazione_output.Qp_V_tot) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_V_tot / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPV,tot"
                    If Not isNumero(certificazione_output.Ep_V_tot) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_V_tot), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    ' Total ventilation reference, project mode only; the ventilation section has
                    ' no verification rows.
                    If Not progettoCorrente.SoloCERTIFICAZIONE Then
                        GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale
                        GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPV,tot,rif"
                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_V_Limite_tot_PRO)
                        If Not isNumero(parametroTrovato_blocco) Then
                            msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                        Else
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                        End If
                        GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                        GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio
                End If


                '-------------------------------------------------------------
                '                   ILLUMINAZIONE
                '-------------------------------------------------------------
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then

                    ' Lighting is drawn only for buildings with a lighting system, and unlike
                    ' ventilation it begins with its own blank row.
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' The section name here is a literal string upper-cased and joined to the
                    ' shared suffix resource.
                    Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, ("ILLUMINAZIONE:").ToUpper + My.Resources._fabbisogni_di_energia_primari0, GridCalcolo, NRiga_GridCalcolo, False)

                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    ' The two halves of this header use literal captions rather than the resources
                    ' used by the other sections.
                    Griglia_Titolo_ScrittaGrigia(1, 8, "Edificio reale", GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_Titolo_ScrittaGrigia(9, 12, "Edificio di riferimento", GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Griglia.bordoGrigioChiaro
                    ' In project mode this header labels column 13 with a "Verifica" caption,
                    ' where the other headers leave it empty.
                    If Not progettoCorrente.SoloCERTIFICAZIONE Then Griglia_Titolo_ScrittaGrigia(13, 13, "Verifica", GridCalcolo, NRiga_GridCalcolo, True)

                    backcolor_Grigio = True

                    'Qp,L,nren
                    '--------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_illuminazione
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,L,nren"
                    ' Non-renewable primary energy for lighting, converted from MJ to kWh.
                    If Not isNumero(certificazione_output.Qp_L_nren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_L_nren / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPL,nren"
                    If Not isNumero(certificazione_output.Ep_L_nren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_L_nren), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPL,nren,rif"
                    ' Non-renewable lighting limit in both modes, _CER or _PRO.
                    If progettoCorrente.SoloCERTIFICAZIONE Then
                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_L_Limite_nren_CER)
                    Else
                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_L_Limite_nren_PRO)
                    End If

                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    'Qp,L,ren
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,L,ren"
                    ' Renewable primary energy for lighting in kWh.
                    If Not isNumero(certificazione_output.Qp_L_ren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_L_ren / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPL,ren"
                    If Not isNumero(certificazione_output.Ep_L_ren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_L_ren), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    ' Renewable lighting reference, project mode only.
                    If Not progettoCorrente.SoloCERTIFICAZIONE Then
                        GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab
                        GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPL,ren,rif"

                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_L_Limite_ren_PRO)
                        If Not isNumero(parametroTrovato_blocco) Then
                            msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                        Else
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                        End If
                        GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                        GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    'Qp,L,tot
                    '--------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,L,tot"
                    ' Total primary energy for lighting, read from Qp_L_tot.
                    If Not isNumero(certificazione_output.Qp_L_tot) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_L_tot / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPL,tot"
                    If Not isNumero(certificazione_output.Ep_L_tot) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_L_tot), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    ' Total lighting reference, project mode only; like ventilation, lighting has
                    ' no verification rows.
                    If Not progettoCorrente.SoloCERTIFICAZIONE Then
                        GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale
                        GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPL,tot,rif"
                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_L_Limite_tot_PRO)
                        If Not isNumero(parametroTrovato_blocco) Then
                            msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                        Else
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                        End If
                        GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                        GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                End If

                '-------------------------------------------------------------
                '                   TRASPORTO
                '-------------------------------------------------------------
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then


                    ' Transport is drawn only when the building has a transport system, starting
                    ' with its own blank row.
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.TRASPORTO.ToUpper + My.Resources._fabbisogni_di_energia_primari0, GridCalcolo, NRiga_GridCalcolo, False)

                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Griglia.bordoGrigioChiaro
                    Griglia_Titolo_ScrittaGrigia(9, 12, My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                    GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Griglia.bordoGrigioChiaro
                    GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Griglia.bordoGrigioChiaro

                    ' Restarts the stripe sequence for the transport rows.
                    backcolor_Grigio = True

                    'Qp,T,nren
                    '--------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_trasporto_non
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,T,nren"
                    ' Non-renewable primary energy for transport, converted from MJ to kWh.
                    If Not isNumero(certificazione_output.Qp_T_nren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_T_nren / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPT,nren"
                    If Not isNumero(certificazione_output.Ep_T_nren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_T_nren), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn
                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPT,nren,rif"

                    ' Non-renewable transport limit in both modes; the assignment to the Double
                    ' variable converts the property without an explicit CDbl.
                    If progettoCorrente.SoloCERTIFICAZIONE Then
                        parametroTrovato_blocco = certificazione_output.Ep_T_limite_nren_CER
                    Else
                        parametroTrovato_blocco = certificazione_output.Ep_T_Limite_nren_PRO
                    End If

                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio


                    'Qp,T,ren
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,T,ren"
                    ' Renewable primary energy for transport in kWh.
                    If Not isNumero(certificazione_output.Qp_T_ren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_T_ren / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPT,ren"
                    If Not isNumero(certificazione_output.Ep_T_ren) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_T_ren), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    ' Renewable transport reference, project mode only.
                    If Not progettoCorrente.SoloCERTIFICAZIONE Then
                        GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab
                        GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPT,ren,rif"

                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_T_Limite_ren_PRO)
                        If Not isNumero(parametroTrovato_blocco) Then
                            msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                        Else
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                        End If
                        GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                        GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio

                    'Qp,T,tot
                    '--------
                    GridCalcolo_aggiungiRiga(GridCalcolo)
                    GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
                    GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,T,tot"
                    ' Total primary energy for transport, read from Qp_T_tot.
                    If Not isNumero(certificazione_output.Qp_T_tot) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_T_tot / 3.6), "#,##0.0"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                    GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                    GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
                    GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPT,tot"
                    If Not isNumero(certificazione_output.Ep_T_tot) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_T_tot), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                    GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                    ' Total transport reference, project mode only, shown without verification.
                    If Not progettoCorrente.SoloCERTIFICAZIONE Then
                        GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale
                        GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPT,tot,rif"
                        parametroTrovato_blocco = CDbl(certificazione_output.Ep_T_Limite_tot_PRO)
                        If Not isNumero(parametroTrovato_blocco) Then
                            msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                        Else
                            GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                        End If
                        GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                        GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                    Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                    If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                    backcolor_Grigio = Not backcolor_Grigio
                End If

                '-------------------------------------------------------------
                '                   FABBISOGNO GLOBALE  
                '-------------------------------------------------------------


                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' Global section is drawn for every certificate and sums up all services through
                ' the certificate's *_gl_* values.
                Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(1, GridCalcolo.ColCount, My.Resources.FABBISOGNO_GLOBALE_fabbisogni_, GridCalcolo, NRiga_GridCalcolo, False)

                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_Titolo_ScrittaGrigia(1, 8, My.Resources.Edificio_reale, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 1).Borders.Right = Griglia.bordoGrigioChiaro
                Griglia_Titolo_ScrittaGrigia(9, 12, My.Resources.Edificio_di_riferimento, GridCalcolo, NRiga_GridCalcolo, False)
                GridCalcolo(NRiga_GridCalcolo, 9).Borders.Right = Griglia.bordoGrigioChiaro
                GridCalcolo(NRiga_GridCalcolo, 13).Borders.Bottom = Griglia.bordoGrigioChiaro

                ' Restarts the stripe sequence for the global rows.
                backcolor_Grigio = True

                'Qp,nren,TOT
                '------------
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_non_rinnovabi
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,gl,nren"
                ' Global non-renewable primary energy in kWh; a missing value adds "Qp,gl,nren" to
                ' msg_errore.
                If Not isNumero(certificazione_output.Qp_gl_nren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_gl_nren / 3.6), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_non_rinn
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPgl,nren"
                If Not isNumero(certificazione_output.Ep_gl_nren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_gl_nren), "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_non_rinn

                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPgl,nren,rif"
                ' The global non-renewable limit appears in both modes, from _CER or _PRO.
                If progettoCorrente.SoloCERTIFICAZIONE Then
                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_gl_Limite_nren_CER)
                Else
                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_gl_Limite_nren_PRO)
                End If
                If Not isNumero(parametroTrovato_blocco) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                End If

                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"

                ' This check applies only in certification mode, only outside SuperBonus, and only
                ' when the envelope/global flag is set; Ep_gl_nren = 210.00 against 180.00 sets
                ' trovato to True.
                If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT AndAlso prog.SoloCERTIFICAZIONE AndAlso Not prog.SuperBonus Then
                    trovato = (certificazione_output.Ep_gl_nren > parametroTrovato_blocco)
                    Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, trovato, GridCalcolo)
                End If


                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                'E Rinnovabile
                '-------------------------------------------------------------
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_rinnovabile
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,gl,ren"
                ' Global renewable primary energy in kWh.
                If Not isNumero(certificazione_output.Qp_gl_ren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_gl_ren / 3.6), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_rinnovab
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPgl,ren"
                If Not isNumero(certificazione_output.Ep_gl_ren) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_gl_ren), "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                ' Global renewable reference, project mode only.
                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_rinnovab
                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPgl,ren,rif"
                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_gl_Limite_ren_PRO)
                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio


                ' The row for the global total is added first; its content is written below.
                GridCalcolo_aggiungiRiga(GridCalcolo)

                'Qp,TOT
                '------------
                GridCalcolo(NRiga_GridCalcolo, 1).Text = My.Resources.Energia_primaria_totale
                GridCalcolo(NRiga_GridCalcolo, 2).Text = "Qp,gl,tot"
                ' Global total primary energy, read from Qp_gl_tot.
                If Not isNumero(certificazione_output.Qp_gl_tot) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 2).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qp_gl_tot / 3.6), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 4).Text = "kWh"
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro
                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_totale
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "EPgl,tot"

                If Not isNumero(certificazione_output.Ep_gl_tot) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Ep_gl_tot), "#,##0.00"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "kWh/m²"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro
                ' In project mode the total is checked rather than the non-renewable value;
                ' certification mode checks the non-renewable row above instead.
                If Not progettoCorrente.SoloCERTIFICAZIONE Then
                    GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Indice_di_prestazione_totale
                    GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "EPgl,tot,rif"
                    parametroTrovato_blocco = CDbl(certificazione_output.Ep_gl_Limite_tot_PRO)
                    If Not isNumero(parametroTrovato_blocco) Then
                        msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                    Else
                        GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                    End If
                    GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right

                    GridCalcolo(NRiga_GridCalcolo, 12).Text = "kWh/m²"

                    ' Above-limit total sets trovato: 320.00 against 300.00 gives True.
                    If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT Then 'RE
                        trovato = (certificazione_output.Ep_gl_tot > parametroTrovato_blocco)
                        Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, trovato, GridCalcolo)
                    End If
                End If
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                'Sintesi
                '-------------------------------------------------------------
                GridCalcolo_aggiungiRiga(GridCalcolo)
                GridCalcolo(NRiga_GridCalcolo, 4).Borders.Right = Griglia.bordoGrigioChiaro
                GridCalcolo(NRiga_GridCalcolo, 5).Text = My.Resources.Quota_rinnovabile
                GridCalcolo(NRiga_GridCalcolo, 6).Text = "QR,gl"
                ' Global renewable share, percentage with one decimal, read from Qrgl_CENED2.
                If Not isNumero(certificazione_output.Qrgl_CENED2) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, 6).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format((certificazione_output.Qrgl_CENED2), "#,##0.0"))
                End If
                GridCalcolo(NRiga_GridCalcolo, 8).Text = "%"
                GridCalcolo(NRiga_GridCalcolo, 8).Borders.Right = Griglia.bordoGrigioChiaro

                GridCalcolo(NRiga_GridCalcolo, 9).Text = My.Resources.Limite_normativo
                GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text = "QR,gl,lim"
                ' Minimum global share from md_VerificheDiLegge, identical for every certificate.
                parametroTrovato_blocco = md_VerificheDiLegge.LIMITE_QrGL_Minima
                If Not isNumero(parametroTrovato_blocco) Then
                    msg_errore = msg_errore & GridCalcolo(NRiga_GridCalcolo, nrUIRisultati).Text + vbCrLf
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = "?"
                Else
                    GridCalcolo(NRiga_GridCalcolo, 11).Text = IIf(VersioneDEMO, "demo", Format((parametroTrovato_blocco), "#,##0.00"))
                End If

                GridCalcolo(NRiga_GridCalcolo, 11).HorizontalAlignment = HorizontalAlignment.Right
                GridCalcolo(NRiga_GridCalcolo, 12).Text = "%"

                ' The global share check can be dropped per certificate when a plant uses a
                ' biomass generator.
                If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28 Then

                    ' verifica solo se i generatori non sono alimentati da FER

                    Dim STOP_VERIFICA As Boolean = False

                    ' Any heating plant whose generator list has the biomass category sets
                    ' STOP_VERIFICA; the loop runs to the end, but the flag is never set back to
                    ' False.
                    For Each item As cl_CentraleTermica In certificazione_output.CentraliTermiche_H

                        If item.generatori_DB.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA) Then
                            'generatore che utilizzano qualsiasi FER
                            STOP_VERIFICA = True
                        End If

                    Next

                    If Not STOP_VERIFICA Then
                        ' Hot-water plants are scanned only when no heating plant already stopped
                        ' the check.
                        For Each item As cl_CentraleTermica In certificazione_output.CentraliTermiche_W

                            If item.generatori_DB.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA) Then
                                'generatore che utilizzano qualsiasi FER
                                STOP_VERIFICA = True
                            End If

                        Next
                    End If

                    ' The check runs only when neither plant list has biomass, which includes the
                    ' case of both lists being empty; a share of 30.0 against 50.00 then sets
                    ' trovato to True.
                    If Not STOP_VERIFICA Then
                        trovato = (certificazione_output.Qrgl_CENED2 < parametroTrovato_blocco)
                        Griglia_MostraRisultati_2013_VERIFICA(NRiga_GridCalcolo, trovato, GridCalcolo)
                    End If

                End If
                ' Column 12's border is set whether or not the check ran.
                GridCalcolo(NRiga_GridCalcolo, 12).Borders.Right = Griglia.bordoGrigioChiaro

                Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo) 'sotto
                If backcolor_Grigio Then Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
                backcolor_Grigio = Not backcolor_Grigio

                'riga vuota
                Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

                ' Timestamp row for the certificate, formatted with the current culture's weekday
                ' and month names followed by the long time, so every certificate block records
                ' when it was drawn.
                GridCalcolo_aggiungiRiga(GridCalcolo)
                Griglia_Commento(My.Resources.Calcolo_effettuato & Now.ToString("dddd dd MMMM yyyy") + My.Resources._alle + Now.ToLongTimeString, GridCalcolo, NRiga_GridCalcolo)

                ' Trailing blank rows separate this certificate's block from the next one in the
                ' grid.
                GridCalcolo_aggiungiRiga(GridCalcolo)
                'riga vuota
                Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)


                'riga vuota
                GridCalcolo_aggiungiRiga(GridCalcolo)
                ' Last blank row of the block; the next certificate's title goes into the current
                ' row before any row is added.
                Griglia_RigaVuota(1, GridCalcolo.ColCount, GridCalcolo, NRiga_GridCalcolo)

            End If

        Next

        ' Ends the batch begun before the loop; the grid repaints once with every certificate
        ' drawn.
        GridCalcolo.EndUpdate()


        ' Cleared on every call, so a grid that had "?" cells from an earlier run loses its marker
        ' when this run finds none.
        GridCalcolo.Tag = ""
        ' Only runs when at least one value failed isNumero during this call.
        If msg_errore <> "" Then


            Dim nRiga, nColonna As Integer

            ' Scans every cell of the grid, not just the block of one certificate, and matches
            ' only cells whose text is exactly "?".
            For nRiga = 1 To GridCalcolo.RowCount
                For nColonna = 1 To GridCalcolo.ColCount
                    If GridCalcolo.Item(nRiga, nColonna).Text = "?" Then
                        ' Red fill is added on top of whatever shading the row already had, so
                        ' grey stripes are overridden on the failing cells only.
                        GridCalcolo.Item(nRiga, nColonna).BackColor = System.Drawing.Color.Red
                    End If
                Next
            Next

            ' The marker stays on the grid after the message box is dismissed, as the lasting
            ' record that this fill met missing values.
            GridCalcolo.Tag = "A"
            ' msg_errore gets one line per missing cell, not per distinct symbol. With several
            ' certificates, the same symbol can appear more than once.
            MsgBox(My.Resources.Attenzione_non_sono_riuscito_a0 + Chr(13) + msg_errore, MsgBoxStyle.Information, My.Resources.Attenzione)

        End If


        ' Runs after the message box is closed, with or without missing values, passing the same
        ' scenario Boolean used when each certificate was loaded.
        GridCalcolo_Salva(GUID_scenario <> "")


    End Sub

End Class
