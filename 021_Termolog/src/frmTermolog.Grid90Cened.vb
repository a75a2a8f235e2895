' Builds the results view for energy certifications. For each calculated certification it reads
' the output XML and writes a formatted block into the Syncfusion grid: geometry, thermal needs,
' primary-energy indices and a picture of the compliance image. It also collects a slim summary of
' each certification. The summaries are paged into user controls on the results panel and saved to
' a JSON results file, or reloaded from that file when the loop produced none. Grid rows are
' written at the shared counter NRiga_Grid90 right after each Grid90_aggiungiRiga call. Filling
' runs between BeginUpdate and EndUpdate and ends with a refresh and Grid90_Salva.
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing.Imaging
Imports System.Linq
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports System.Runtime.InteropServices
Imports TERMOLOG.Computi
Imports System.Security.Cryptography
Imports System.IO
Imports TERMOLOG.Strumenti

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "NUOVO 2013 Eliminare al momento dell'unione"
    ''' <summary>
    ''' Fills Grid90 and rebuilds the paged results panel. An empty SoloQuestaGUID takes every
    ''' certification in lista_CertificazioniCalcolate_2016; otherwise only the one whose
    ''' GUID_Certificazione matches is drawn and shown. When zoneRisc is Nothing the heating and
    ''' cooling durations are neither recomputed nor displayed. GUID_scenario, empty by default, is
    ''' passed unchanged to every certification output that is loaded.
    ''' </summary>
    Private Sub Grid90_Mostra_Certificazione_PrincipaliRisultati_2013_Legge90_Cened(ByVal Grid90 As Syncfusion.Windows.Forms.Grid.GridControl,
        ByVal SoloQuestaGUID As String,
        ByVal zoneRisc As Archivi.Edificio.clCollezione_ZoneRiscaldate,
        Optional ByVal GUID_scenario As String = "")
        ' With Resume Next, any statement that raises an error is skipped and execution goes on at
        ' the next line. A failing load, a missing file or a grid call that throws therefore
        ' leaves that part of the output unwritten instead of stopping the other certifications or
        ' the final save.
        On Error Resume Next

        ' Zebra-striping flag. When it is True the current row gets a grey background, and it is
        ' flipped after every data row. It is reset to True at the start of each section, so the
        ' first data row of a section is always grey and then rows alternate.
        Dim vettErrori As Boolean = True
        Dim txt As String = ""
        ' Holds each figure just before it is checked with isNumero and formatted, so every cell
        ' reads the value assigned immediately above it.
        Dim Valore As Double
        Dim File1 As String = ""
        Dim File2 As String = ""

        ' Suspends grid painting while hundreds of cell styles, borders and covered ranges are
        ' set. The matching EndUpdate comes after the legend block, so every path through the
        ' method reaches it.
        Grid90.BeginUpdate()
        ' The row counter restarts at 1 on each call. Every row written below uses NRiga_Grid90 as
        ' its index immediately after a Grid90_aggiungiRiga call.
        NRiga_Grid90 = 1

        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Compilo la griglia in funzione delle strutture (edificio o superficie)
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'Faccio un solo caricamento grafico

        Dim azzeramentoObbligatorio As ClGlobal.E_COSA_CALCOLO
        ' azzeramentoObbligatorio is declared without an explicit value and passed here. The same
        ' variable is then handed to every clCertificazione_OUTPUT constructor in the loop.
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(azzeramentoObbligatorio)

        'Pulisco il vecchio foglio e predispongo il nuovo
        Dim vecchi(CtrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.Count - 1) As Control
        ' The child controls are copied to an array before Clear. Disposing a control removes it
        ' from its parent, which would change the collection while it was being walked.
        ' Controls.Clear on its own does not dispose the removed controls, hence the explicit
        ' Dispose loop below.
        CtrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.CopyTo(vecchi, 0)
        CtrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.Clear()
        For Each vecchio As Control In vecchi
            ' Each old result control is disposed after it is detached, so its window handle and
            ' images are released before the new page of controls is added.
            vecchio.Dispose()
        Next
        ' The panel's own grid is hidden and the paged panel is shown. The grid passed in as
        ' Grid90 is still filled below and saved at the end.
        CtrHOME_Risultati1.ctrLegge90.Grid90.Visible = False
        CtrHOME_Risultati1.ctrLegge90.panelNuoviRisultati.Visible = True

        'Riempio le cose per il nuovo caricamento (anche nel caso di singola certificaizone)
        Dim listaUI As New clCollezioneRisultatiSlim
        ' The custom PictureBox cell model must be registered before any cell is given CellType
        ' "PictureBox" for the compliance image. The check registers it only once across repeated
        ' calls.
        If Not Grid90.CellModels.ContainsKey("PictureBox") Then
            RegisterCellModel.GridCellType(Grid90, CustomCellTypes.PictureBoxCellModel)
        End If


        ' Each entry is a certification identifier that is passed, together with FolderTemp, to
        ' the output reader. Entries are processed and drawn in list order.
        For Each it As String In lista_CertificazioniCalcolate_2016

            ' A fresh output object is built per certification and filled from its XML by
            ' CaricaDaXML. All figures shown below (surfaces, volumes, EP indices, efficiencies)
            ' are read from this object.
            Dim clC As New Archivi.clCertificazione_OUTPUT("", FolderTemp, it, False, False, False, False, GUID_scenario, azzeramentoObbligatorio, False)
            Call clC.CaricaDaXML()
            If clC IsNot Nothing Then

                ' When a single GUID is requested, every other certification is skipped before any
                ' row is added. Neither a grid block nor a slim summary is produced for them.
                If Not SoloQuestaGUID = "" Then
                    If Not clC.GUID_Certificazione = SoloQuestaGUID Then Continue For
                End If

                'aggiungo le andate a mare
                Dim andateAmare As Boolean = False

                If Not zoneRisc Is Nothing Then
                    ' Durations are computed and shown only when zone data was supplied,
                    ' AbilitaSalvataggioTXT returns True and the project is not SuperBonus.
                    ' Otherwise ggTotaliRiscaldamento and ggTotaliRaffrescamento keep whatever
                    ' values the loaded object already had.
                    andateAmare = AbilitaSalvataggioTXT() AndAlso Not progettoCorrente.SuperBonus

                    If andateAmare Then
                        ' The bounds start at opposite extremes (first days at MaxValue, last days
                        ' at MinValue), so the first qualifying zone date always replaces them.
                        ' Any bound still at its sentinel after the loop means no zone supplied
                        ' that date.
                        Dim DomPrimo As Date = Date.MaxValue
                        Dim DomUltimo As Date = Date.MinValue
                        Dim EstPrimo As Date = Date.MaxValue
                        Dim EstUltimo As Date = Date.MinValue

                        For Each zR As Archivi.Edificio.clZonaRiscaldata_11300 In zoneRisc
                            ' A zone counts when it belongs to this certification's unit, or when the
                            ' certification is named "intero edificio" in any letter case; in that
                            ' case every zone contributes. If no zone matches, the bounds stay at
                            ' their sentinels and both durations come out 0.
                            If zR.GUID_UI = clC.GUID_Certificazione OrElse clC.Nome_Certificazione.ToLower.Equals("intero edificio") Then
                                ' Earliest heating start among matching zones. Only dates in
                                ' September or later count, and years up to 1900 are ignored,
                                ' which excludes default Date values such as year 1.
                                If zR.outINV.primoGiornoH.Month >= 9 AndAlso zR.outINV.primoGiornoH < DomPrimo AndAlso zR.outINV.primoGiornoH.Year > 1900 Then DomPrimo = zR.outINV.primoGiornoH
                                ' Latest heating end among matching zones. Only dates in May or
                                ' earlier count, with the same year filter as the start date.
                                If zR.outINV.ultimoGiornoH.Month <= 5 AndAlso zR.outINV.ultimoGiornoH > DomUltimo AndAlso zR.outINV.ultimoGiornoH.Year > 1900 Then DomUltimo = zR.outINV.ultimoGiornoH
                                ' Earliest and latest cooling days have no month filter, only the
                                ' year filter. They simply span the widest cooling period over the
                                ' matching zones.
                                If zR.outINV.primoGiornoC < EstPrimo AndAlso zR.outINV.primoGiornoC.Year > 1900 Then EstPrimo = zR.outINV.primoGiornoC
                                If zR.outINV.ultimoGiornoC > EstUltimo AndAlso zR.outINV.ultimoGiornoC.Year > 1900 Then EstUltimo = zR.outINV.ultimoGiornoC
                            End If
                        Next

                        'devo calcolarmi il numero giorni di riscaldamento e raffrescamento
                        If DomPrimo <> Date.MaxValue AndAlso DomUltimo <> Date.MinValue Then
                            ' The heating season wraps over the new year, so its length is the
                            ' year minus the gap between the end and the next start. With end 15
                            ' Apr and start 15 Oct of the same year, DateDiff gives 183 and the
                            ' result is 365 - 183 = 182 days.
                            clC.ggTotaliRiscaldamento = 365 - DateDiff(DateInterval.Day, DomUltimo, DomPrimo)
                        Else
                            ' If either heating bound is missing, heating is reported as 0 days.
                            clC.ggTotaliRiscaldamento = 0
                        End If
                        Dim ggTotaliRaffraescamento As Integer = 0
                        ' The cooling length is the plain gap between first and last day. For 1
                        ' Jun to 15 Sep of one year, DateDiff gives 106 days. It stays 0 when
                        ' either bound is missing.
                        If EstPrimo <> Date.MaxValue AndAlso EstUltimo <> Date.MinValue Then ggTotaliRaffraescamento = DateDiff(DateInterval.Day, EstPrimo, EstUltimo)
                        ' Heating plus cooling is capped at 365, and the excess is taken from
                        ' cooling. For 182 heating days and 200 cooling days the sum is 382, so
                        ' cooling becomes 365 - 182 = 183.
                        If clC.ggTotaliRiscaldamento + ggTotaliRaffraescamento > 365 Then ggTotaliRaffraescamento = 365 - clC.ggTotaliRiscaldamento
                        clC.ggTotaliRaffrescamento = ggTotaliRaffraescamento
                    End If
                End If

                Grid90_aggiungiRiga(Grid90)
                ' The chapter header joins the resource caption, the decree text for
                ' progettoCorrente.Decreto and the certification name. It spans columns 2 to
                ' cMinutiUpdateTicketRapidi and is tagged with the certification GUID.
                Griglia_Capitolo_DaColonnaAColonna(My.Resources.Classificazione_dell_edificio_ & Archivi.clDati.DECRETO_Da_Enum_a_String(progettoCorrente.Decreto, True) & " - " & clC.Nome_Certificazione, Grid90, NRiga_Grid90, 2, cMinutiUpdateTicketRapidi, clC.GUID_Certificazione)

                ''**** **** **** ****
                Grid90_aggiungiRiga(Grid90)
                ' A blank separator row over columns 2 to 13 follows the header.
                Griglia_RigaVuota(2, 13, Grid90, NRiga_Grid90)
                ''**** **** **** ****
                Grid90_aggiungiRiga(Grid90)

                Dim nr As Integer
                ' The grid row count is recorded here, before the geometry section. It becomes the
                ' top row of the merged compliance picture cell created after the indices.
                nr = Grid90.RowCount

                txt = My.Resources._Dati_geometrici
                ' Section title in black text across columns 2 to 13, closed by a dark-grey bottom
                ' line.
                Griglia_Titolo_ScrittaNera(2, 13, txt, Grid90, NRiga_Grid90, False)
                Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

                'Superficie utile riscaldata
                vettErrori = True

                ' Each geometry row is one covered range over columns 2 to 13, so the label, value
                ' and unit read as a single sentence across the block.
                Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                ' Value format "#,##0.00" gives grouped thousands and two decimals, for example
                ' 1234.5 becomes "1,234.50". The separators follow the current culture. The unit
                ' is appended as text.
                Grid90(NRiga_Grid90, 2).Text = My.Resources.Superficie_utile_riscaldata_Su & Format(clC.SNetta_H, "#,##0.00") & "   m²"
                Grid90(NRiga_Grid90, 2).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                ' Stripe only column 2: the covered range makes that cell the whole row, so
                ' greying it greys the visible row. The flag is then flipped for the next row.
                If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                vettErrori = Not vettErrori

                ' The cooled surface row, and the cooled volume row further on, appear only when
                ' the project flag does not mark the building as lacking a cooling system.
                ' Skipping them does not break the striping because the flag is toggled only
                ' inside the block.
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    'Superficie utile raffrescata
                    Grid90_aggiungiRiga(Grid90)
                    Grid90.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
                    Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                    Grid90(NRiga_Grid90, 2).Text = My.Resources.Superficie_utile_raffrescata_S & Format(clC.SNetta_C, "#,##0.00") & "   m²"
                    Grid90(NRiga_Grid90, 2).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                    Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                    If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                    vettErrori = Not vettErrori
                End If

                'Volume riscaldato
                Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                ' Same layout as the surface rows. The volume uses the heated gross volume and m³
                ' as unit.
                Grid90(NRiga_Grid90, 2).Text = My.Resources.Volume_lordo_riscaldato_V_H & Format(clC.VLordo_H, "#,##0.00") & "   m³"
                Grid90(NRiga_Grid90, 2).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                vettErrori = Not vettErrori

                If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    'Volume raffrescato
                    Grid90_aggiungiRiga(Grid90)
                    Grid90.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
                    Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                    Grid90(NRiga_Grid90, 2).Text = My.Resources.Volume_lordo_raffrescato_V_C & Format(clC.VLordo_C, "#,##0.00") & "   m³"
                    Grid90(NRiga_Grid90, 2).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                    Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                    If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                    vettErrori = Not vettErrori
                End If

                'Superficie disperdente
                Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
                ' The dispersing surface is the last geometry row. The dark bottom line below
                ' closes the section.
                Grid90(NRiga_Grid90, 2).Text = My.Resources.Superficie_disperdente_Sdisp & Format(clC.SLordaDisperdente, "#,##0.00") & "   m²"
                Grid90(NRiga_Grid90, 2).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                vettErrori = Not vettErrori

                'Riga finale scura della sèzione
                Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

                'A CAPO *****************************
                Grid90_aggiungiRiga(Grid90)
                ' Blank separator row, then the thermal-needs section title.
                Griglia_RigaVuota(2, 13, Grid90, NRiga_Grid90)
                ''**** **** **** ****
                Grid90_aggiungiRiga(Grid90)
                txt = My.Resources._Fabbisogni_di_energia_termica
                Griglia_Titolo_ScrittaNera(2, 13, txt, Grid90, NRiga_Grid90, False)
                Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

                'EPquotaH annuale
                vettErrori = True
                ' From here on, rows use separate cells instead of one covered range. Column 2 is
                ' an image, then label, value and unit triples, with light right borders after
                ' each unit and dark borders at columns 2 and 13 framing the block.
                Grid90_aggiungiRiga(Grid90)

                Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                ' Column 2 becomes an image cell showing entry 0 of the grid's image list, zoomed
                ' to fit. Each indicator row uses its own index into that list.
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                Grid90(NRiga_Grid90, 2).ImageIndex = 0
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.ZoomToFit
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                ' The EPH,nd label sits in column 3, its value in column 4 and its unit in column
                ' 5.
                Grid90(NRiga_Grid90, 3).Text = "EPH,nd"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                Valore = clC.Ep_invol_H
                ' Each value follows one rule: a non-numeric value shows "?", a demo build shows
                ' "demo", and anything else is formatted with two decimals.
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                ' When durations are enabled, the heating day count goes into columns 6 to 8 in
                ' italics. It is formatted "#,##0", so 182 shows as "182". The value comes from
                ' the computation above.
                If andateAmare Then
                    Grid90(NRiga_Grid90, 6).Text = My.Resources.Durata
                    Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                    Grid90(NRiga_Grid90, 6).Font.Italic = True
                    Valore = clC.ggTotaliRiscaldamento
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, 7).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, 7).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0"))
                    End If
                    Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 7).Font.Italic = True
                    Grid90(NRiga_Grid90, 8).Text = My.Resources.giorni
                    Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                    Grid90(NRiga_Grid90, 8).Font.Italic = True
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)
                End If

                ' Dark right border on column 13 closes the row frame. Striping then greys the
                ' full span 2 to 13, because this row is not a covered range.
                Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
                If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                vettErrori = Not vettErrori
                'EPquotaC annuale
                Grid90_aggiungiRiga(Grid90)
                Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                ' The cooling needs row has the same layout as the heating row, with the next
                ' image in the list.
                Grid90(NRiga_Grid90, 2).ImageIndex = 1
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.ZoomToFit
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90(NRiga_Grid90, 3).Text = "EPC,nd"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                Valore = clC.Ep_invol_C
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    ' Only the EPC,nd value is also passed to MettiAiutoPerEpcndNullo, with the
                    ' grid, the value and its cell position (row NRiga_Grid90, column 4). This
                    ' happens only when the value is numeric.
                    MettiAiutoPerEpcndNullo(Grid90, Valore, NRiga_Grid90, 4, True)
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                If andateAmare Then
                    Grid90(NRiga_Grid90, 6).Text = My.Resources.Durata
                    Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                    Grid90(NRiga_Grid90, 6).Font.Italic = True
                    ' The cooling duration uses the value capped earlier, so heating and cooling
                    ' together never exceed 365 days here.
                    Valore = clC.ggTotaliRaffrescamento
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, 7).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, 7).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0"))
                    End If
                    Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 7).Font.Italic = True
                    Grid90(NRiga_Grid90, 8).Text = My.Resources.giorni
                    Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                    Grid90(NRiga_Grid90, 8).Font.Italic = True
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)
                End If

                Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
                If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                vettErrori = Not vettErrori
                'EPquotaW
                Grid90_aggiungiRiga(Grid90)
                Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                Grid90(NRiga_Grid90, 2).ImageIndex = 2
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.ZoomToFit
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                ' The domestic hot water row has no duration columns. After it, a dark bottom line
                ' closes the thermal-needs section.
                Valore = clC.Ep_invol_W
                Grid90(NRiga_Grid90, 3).Text = "EPW,nd"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
                If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                vettErrori = Not vettErrori
                Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

                ''''''''''''''''''''
                Grid90_aggiungiRiga(Grid90)
                Griglia_RigaVuota(2, 13, Grid90, NRiga_Grid90)

                Grid90_aggiungiRiga(Grid90)
                txt = My.Resources._Fabbisogni_di_energia_primari
                Griglia_Titolo_ScrittaNera(2, 13, txt, Grid90, NRiga_Grid90, False)
                Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                ' Striping restarts for the primary-energy section, so its first data row is grey
                ' regardless of how the previous section ended.
                vettErrori = True
                'EPquotaH,ren
                Grid90_aggiungiRiga(Grid90)
                Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                Grid90(NRiga_Grid90, 2).ImageIndex = 0
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.ZoomToFit
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                ' Primary-energy rows fill four groups: renewable in columns 3 to 5, non-renewable
                ' in 6 to 8, total in 9, nrUIRisultati and 11, and an efficiency in 12 and 13.
                Grid90(NRiga_Grid90, 3).Text = "EPH,ren"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                Valore = clC.Ep_H_ren
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                ' The non-renewable value and its label use columns 6 and 7, with the unit in
                ' column 8.
                Valore = clC.Ep_H_nren
                Grid90(NRiga_Grid90, 6).Text = "EPH,nren"
                Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, 7).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 7).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Center
                Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

                Valore = clC.Ep_H_tot
                Grid90(NRiga_Grid90, 9).Text = "EPH,tot"
                Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not isNumero(Valore) Then
                    ' The total value is written at column nrUIRisultati, placed between the label
                    ' in column 9 and the unit in column 11.
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
                Else
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Center

                Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)
                ' For a Lombardia project running certification only, the efficiency shown is the
                ' non-renewable one; otherwise it is the total one. The same choice is repeated
                ' for the cooling and hot-water rows.
                If ClGlobal.prog.IsLombardia AndAlso ClGlobal.prog.SoloCERTIFICAZIONE Then
                    Valore = clC.Eta_g_H_nren
                Else
                    Valore = clC.Eta_g_H_tot
                End If
                Grid90(NRiga_Grid90, 12).Text = "ηH"
                Grid90(NRiga_Grid90, 12).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, 13).Text = "?"
                Else
                    ' Efficiencies use three decimals, so 0.8765 shows as "0.877".
                    Grid90(NRiga_Grid90, 13).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.000"))
                End If
                Grid90(NRiga_Grid90, 13).HorizontalAlignment = GridHorizontalAlignment.Center

                If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                vettErrori = Not vettErrori
                Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)

                ' The cooling primary-energy row follows the same cooling-system flag as the
                ' cooled surface and volume rows.
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    'EPquotaC,ren
                    Grid90_aggiungiRiga(Grid90)
                    Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                    Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                    Grid90(NRiga_Grid90, 2).ImageIndex = 1
                    Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.ZoomToFit
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                    Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                    Grid90(NRiga_Grid90, 3).Text = "EPC,ren"
                    Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                    Valore = clC.Ep_C_ren
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, 4).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, 4).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                    Valore = clC.Ep_C_nren
                    Grid90(NRiga_Grid90, 6).Text = "EPC,nren"
                    Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, 7).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, 7).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

                    Valore = clC.Ep_C_tot
                    Grid90(NRiga_Grid90, 9).Text = "EPC,tot"
                    Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)

                    If ClGlobal.prog.IsLombardia AndAlso ClGlobal.prog.SoloCERTIFICAZIONE Then
                        Valore = clC.Eta_g_C_nren
                    Else
                        Valore = clC.Eta_g_C_tot
                    End If
                    Grid90(NRiga_Grid90, 12).Text = "ηC"
                    Grid90(NRiga_Grid90, 12).HorizontalAlignment = GridHorizontalAlignment.Left
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, 13).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, 13).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.000"))
                    End If
                    Grid90(NRiga_Grid90, 13).HorizontalAlignment = GridHorizontalAlignment.Center

                    If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                    vettErrori = Not vettErrori
                    Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
                End If

                'EPquotaW,ren
                Grid90_aggiungiRiga(Grid90)
                ' The hot-water primary-energy row is always drawn, even when the cooling,
                ' ventilation, lighting or transport rows are skipped.
                Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                Grid90(NRiga_Grid90, 2).ImageIndex = 2
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.ZoomToFit
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90(NRiga_Grid90, 3).Text = "EPW,ren"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                Valore = clC.Ep_W_ren
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                Valore = clC.Ep_W_nren
                Grid90(NRiga_Grid90, 6).Text = "EPW,nren"
                Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, 7).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 7).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Center
                Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)
                Valore = clC.Ep_W_tot
                Grid90(NRiga_Grid90, 9).Text = "EPW,tot"
                Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
                Else
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Center
                Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)
                If ClGlobal.prog.IsLombardia AndAlso ClGlobal.prog.SoloCERTIFICAZIONE Then
                    Valore = clC.Eta_g_W_nren
                Else
                    Valore = clC.Eta_g_W_tot
                End If
                Grid90(NRiga_Grid90, 12).Text = "ηW"
                Grid90(NRiga_Grid90, 12).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, 13).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 13).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.000"))
                End If
                Grid90(NRiga_Grid90, 13).HorizontalAlignment = GridHorizontalAlignment.Center
                If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                vettErrori = Not vettErrori
                Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)

                ' The ventilation row appears unless the project flag marks the building as
                ' without ventilation. Like the lighting and transport rows, it has no efficiency
                ' column, so columns 12 and 13 stay empty.
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                    'EPquotav,ren
                    Grid90_aggiungiRiga(Grid90)
                    Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                    Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                    Grid90(NRiga_Grid90, 2).ImageIndex = 3
                    Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.ZoomToFit
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                    Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                    Grid90(NRiga_Grid90, 3).Text = "EPV,ren"
                    Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                    Valore = clC.Ep_V_ren
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, 4).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, 4).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                    Valore = clC.Ep_V_nren
                    Grid90(NRiga_Grid90, 6).Text = "EPV,nren"
                    Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, 7).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, 7).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

                    Valore = clC.Ep_V_tot
                    Grid90(NRiga_Grid90, 9).Text = "EPV,tot"
                    Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)

                    If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                    vettErrori = Not vettErrori
                    Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)

                End If

                ' The lighting row depends on its own project flag and keeps the same column
                ' layout and striping as ventilation.
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                    'EPquotal,ren
                    Grid90_aggiungiRiga(Grid90)
                    Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                    Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                    Grid90(NRiga_Grid90, 2).ImageIndex = 4
                    Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.ZoomToFit
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                    Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                    Grid90(NRiga_Grid90, 3).Text = "EPL,ren"
                    Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                    Valore = clC.Ep_L_ren
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, 4).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, 4).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                    Valore = clC.Ep_L_nren
                    Grid90(NRiga_Grid90, 6).Text = "EPL,nren"
                    Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, 7).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, 7).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

                    Valore = clC.Ep_L_tot
                    Grid90(NRiga_Grid90, 9).Text = "EPL,tot"
                    Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)

                    If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                    vettErrori = Not vettErrori
                    Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
                End If

                ' The transport row depends on its own project flag and also ends by flipping the
                ' stripe flag and closing the right border.
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                    'EPquotat,ren
                    Grid90_aggiungiRiga(Grid90)
                    Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                    Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                    Grid90(NRiga_Grid90, 2).ImageIndex = 5
                    Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.ZoomToFit
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                    Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                    Grid90(NRiga_Grid90, 3).Text = "EPT,ren"
                    Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                    Valore = clC.Ep_T_ren
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, 4).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, 4).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                    Valore = clC.Ep_T_nren
                    Grid90(NRiga_Grid90, 6).Text = "EPT,nren"
                    Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, 7).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, 7).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

                    Valore = clC.Ep_T_tot
                    Grid90(NRiga_Grid90, 9).Text = "EPT,tot"
                    Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                    If Not isNumero(Valore) Then
                        Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
                    Else
                        Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                    End If
                    Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Center
                    Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
                    Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
                    Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)

                    If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                    vettErrori = Not vettErrori
                    Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
                End If

                'EPquotagl,ren
                Grid90_aggiungiRiga(Grid90)
                ' The global EP row has no image in column 2, only the borders. It shows the
                ' renewable, non-renewable and total global indices.
                Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90(NRiga_Grid90, 3).Text = "EPgl,ren"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                Valore = clC.Ep_gl_ren
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)
                Valore = clC.Ep_gl_nren
                Grid90(NRiga_Grid90, 6).Text = "EPgl,nren"
                Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, 7).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 7).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Center
                Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

                Valore = clC.Ep_gl_tot
                Grid90(NRiga_Grid90, 9).Text = "EPgl,tot"
                Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not isNumero(Valore) Then
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
                Else
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(VersioneDEMO, "demo", Format(Valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Center
                Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)

                If vettErrori Then Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                vettErrori = Not vettErrori

                Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)

                'riga finale scura
                Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

                ' The row count after the last indicator row is the bottom of the merged picture
                ' cell. Rows nr to nrRNorme in column cMinutiUpdateTicketRapidi are joined into
                ' one cell.
                Dim nrRNorme As Integer = Grid90.RowCount

                ' The compliance image path is built from FolderTemp and the certification GUID.
                File1 = Archivi.clDati.NomeImmagineCertificazione_RispettoAlDecreto_Legge90_conLimiti(FolderTemp, clC.GUID_Certificazione)

                'ATTENZIONE
                If Not File.Exists(File1) Then
                    ' If the computed image is not on disk, the fixed "not calculated" image is
                    ' shown instead, so the picture cell always gets a file.
                    File1 = Archivi.clDati.NomeImmagineCertificazione_RispettoAlDecreto_NONCALCOLATO_Legge90()
                End If

                ' The working copy keeps the source file's extension under a fixed name in the
                ' system temp folder. Any previous copy is deleted first, because FileCopy onto an
                ' existing file would fail.
                File2 = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "tempCER" & IO.Path.GetExtension(File1))
                If File.Exists(File2) Then File.Delete(File2)
                FileCopy(File1, File2) 'Per non avere noie con il riferimento al nome del file
                ' The picture cell spans from the row recorded before the geometry section down to
                ' the last indicator row, within the single column cMinutiUpdateTicketRapidi.
                Dim rowMinImg As Integer = nr
                Dim ColMinImg As Integer = cMinutiUpdateTicketRapidi
                Dim rowImg2 As Integer = nrRNorme
                Dim ColImg2 As Integer = cMinutiUpdateTicketRapidi
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(rowMinImg, ColMinImg, rowImg2, ColImg2)) 'Sembra che gli indici 0 siano troppi...?
                ' bordoGrigio sets all borders on the top-left cell of the merged range, which is
                ' the cell whose style draws the covered range.
                Grid90.Item(rowMinImg, ColMinImg).Borders.All = bordoGrigio
                ' The image is loaded from the temp copy. The second argument is passed as given
                ' to Strumenti.Immagini.CaricaImmagineInFrame2.
                Dim OImmaginerisp As Image = Strumenti.Immagini.CaricaImmagineInFrame2(File2, 500)
                Dim stileCella As GridStyleInfo = Grid90(rowMinImg, ColMinImg)
                With stileCella
                    ' Switching the cell type to the model registered earlier lets
                    ' PictureBoxStyleProperties set the image and zoom mode on this cell style.
                    .CellType = "PictureBox"
                    Dim style As PictureBoxStyleProperties
                    style = New PictureBoxStyleProperties(stileCella)
                    ' The grid gets its own clone, so disposing OImmaginerisp later does not
                    ' affect the image it draws.
                    style.Image = DirectCast(OImmaginerisp.Clone, Image)
                    style.SizeMode = PictureBoxSizeMode.Zoom
                End With
                ' The GridStyleInfo taken from the indexer is disposed once its PictureBox
                ' properties are set.
                DirectCast(stileCella, Syncfusion.Styles.StyleInfoBase).Dispose()

                'qui ricarica una dati slim al volo !!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!

                listaUI.Add(ctrRisultati_paginato_singolaUI.generaDatiSlim(clC, False, OImmaginerisp.Clone))

                ' The original is disposed only after both clones exist. The temp copy is deleted
                ' afterwards, and repeated runs reuse the same temp name.
                OImmaginerisp.Dispose()
                If File.Exists(File2) Then File.Delete(File2)

                ' A blank row and one more added row separate this certification's block from the
                ' next.
                Grid90_aggiungiRiga(Grid90)
                Griglia_RigaVuota(2, 13, Grid90, NRiga_Grid90)
                ''**** **** **** ****
                Grid90_aggiungiRiga(Grid90)
            End If

        Next

        'salvo le UIslim!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!
        Dim fileRisultati As String = fileRisultati_GrigliaCalcolo_JSON(False)
        ' When no certification produced a summary (empty list, or every entry filtered out or
        ' failed), the previously saved summaries are loaded from the JSON file, so the panel
        ' still shows the last results.
        If listaUI.Count = 0 Then listaUI.carica(fileRisultati)
        ' Paging always restarts on the first page. soloUnaUI tells the results control whether a
        ' single GUID was requested before its page indicator is updated.
        CtrHOME_Risultati1.ctrLegge90.paginaAttuale = 0
        CtrHOME_Risultati1.ctrLegge90.numRisultati = listaUI.Count
        CtrHOME_Risultati1.ctrLegge90.soloUnaUI = Not SoloQuestaGUID = ""
        CtrHOME_Risultati1.ctrLegge90.aggiornaNumPagina()
        ' Page bounds come from uiPerPagina and the current page. With uiPerPagina = 10 and page
        ' 0, indices 0 to 9 are shown.
        Dim inizio As Integer = CtrHOME_Risultati1.ctrLegge90.uiPerPagina * CtrHOME_Risultati1.ctrLegge90.paginaAttuale
        Dim fine As Integer = inizio + CtrHOME_Risultati1.ctrLegge90.uiPerPagina - 1
        ' For a single requested GUID, the bounds cover the whole list and the GUID test inside
        ' the loop picks the matching summary.
        If Not SoloQuestaGUID = "" Then
            inizio = 0
            fine = listaUI.Count - 1
        End If


        For i As Integer = inizio To fine
            ' A page that is not full, for example 4 summaries with bounds 0 to 9, stops once the
            ' index passes the last summary.
            If i > listaUI.Count - 1 Then Exit For 'potrebbe accadere se l'ultima è una calcolata
            ' When a single GUID is requested, only summaries with that GUID get a control. This
            ' matters when the list was reloaded from the JSON file and holds every certification.
            If Not SoloQuestaGUID = "" AndAlso listaUI(i).GUID <> SoloQuestaGUID Then Continue For
            Dim ui As New ctrRisultati_paginato_singolaUI
            ' Top-docked controls are laid out from the back of the z-order to the front.
            ' BringToFront on each new control places it below the previous ones, so controls
            ' appear top to bottom in list order.
            ui.Dock = DockStyle.Top
            ui.newLoad(listaUI(i))
            CtrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.Add(ui)
            ui.BringToFront()
        Next
        'salvo le UIslim!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!
        If listaUI.Count > 0 Then
            ' The old JSON file is deleted and the current list is written back. This also
            ' rewrites the list that was just reloaded from the same file.
            If File.Exists(fileRisultati) Then File.Delete(fileRisultati)
            listaUI.salva(fileRisultati)
        End If

        Const creaLegenda As Boolean = False
        ' The legend is built only when creaLegenda is True and the project is not SuperBonus. It
        ' is appended below all certification blocks.
        If creaLegenda And Not progettoCorrente.SuperBonus Then
            Grid90_aggiungiRiga(Grid90)
            txt = "  Legenda"
            Griglia_Titolo_ScrittaNera(2, 13, txt, Grid90, NRiga_Grid90, False)
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)

            ' ''''''''''''' EPH

            Grid90_aggiungiRiga(Grid90)
            ' The first legend row is remembered, so the alignment loop at the end of the block
            ' can left-align every legend row.
            Dim rowIniziale As Integer = NRiga_Grid90
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            ' Each legend row is split into two covered ranges, columns 2 to 8 and 9 to 13,
            ' holding two resource descriptions side by side.
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
            Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPH_nd_indice_di_prestazione_t0

            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = My.Resources.EPC_nd_indice_di_prestazione_t0


            ''''''''''''' EPC
            ''''''''''''' EPW - soloUI

            Grid90_aggiungiRiga(Grid90)
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
            Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPW_nd_indice_di_prestazione_t0
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = ""

            Grid90_aggiungiRiga(Grid90)
            ' Rows spanning 2 to 13 with no text act as spacers between the legend groups.
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
            Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

            Grid90_aggiungiRiga(Grid90)
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
            Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPH_ren_indice_di_prestazione_
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = My.Resources.EPH_nren_indice_di_prestazione
            Grid90_aggiungiRiga(Grid90)
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
            Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPH_tot_indice_di_prestazione_

            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = "η" & My.Resources.H_efficienza_media_stagionale_

            ' The cooling legend rows follow the same cooling-system flag as the cooling rows in
            ' the certification blocks.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then

                'EPC
                'EPquotaC,NREN
                Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)


                Grid90_aggiungiRiga(Grid90)
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
                Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPC_ren_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
                Grid90(NRiga_Grid90, 9).Text = My.Resources.EPC_nren_indice_di_prestazione
                Grid90_aggiungiRiga(Grid90)
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
                Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPC_tot_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
                Grid90(NRiga_Grid90, 9).Text = "η" & My.Resources.C_efficienza_media_stagionale_
            End If

            'EPquotaW,REN
            Grid90_aggiungiRiga(Grid90)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
            Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)


            Grid90_aggiungiRiga(Grid90)
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
            Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPW_ren_indice_di_prestazione_
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = My.Resources.EPW_nren_indice_di_prestazione
            Grid90_aggiungiRiga(Grid90)
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
            Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPW_tot_indice_di_prestazione_
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = "η" & My.Resources.W_efficienza_media_stagionale_

            ' The ventilation and lighting legend rows use the same project flags as their
            ' indicator rows, so the legend only lists indices that can appear above.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                'EPquotaV,REN
                Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

                Grid90_aggiungiRiga(Grid90)
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
                Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPV_ren_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
                Grid90(NRiga_Grid90, 9).Text = My.Resources.EPV_nren_indice_di_prestazione
                Grid90_aggiungiRiga(Grid90)
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
                Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPV_tot_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            End If

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                'EPquotaL,REN
                Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

                Grid90_aggiungiRiga(Grid90)
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
                Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPL_ren_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
                Grid90(NRiga_Grid90, 9).Text = My.Resources.EPL_nren_indice_di_prestazione
                Grid90_aggiungiRiga(Grid90)
                Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
                Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPL_tot_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
                Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            End If

            ''''''''''''' EPL
            ''''''''''''' EPT

            Grid90_aggiungiRiga(Grid90)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
            Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)


            ''''''''''''' EPgl
            ''''''''''''' EPW - soloUI

            Grid90_aggiungiRiga(Grid90)
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
            Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPgl_ren_indice_di_prestazione 'Legenda
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = My.Resources.EPgl_nren_indice_di_prestazion
            Grid90_aggiungiRiga(Grid90)
            Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8)) 'End 13 indica la colonna 3+
            Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPgl_tot_indice_di_prestazione0
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13)) 'End 13 indica la colonna 3+
            Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = ""

            ' Every legend row from rowIniziale to the last written row is left-aligned in columns
            ' 2 and 9, which are the anchor cells of the two covered ranges.
            For i As Integer = rowIniziale To NRiga_Grid90
                'cambio l'allineamento orizzontale a tutte le legende
                Grid90(i, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                Grid90(i, 2).HorizontalAlignment = GridHorizontalAlignment.Left
            Next
        End If
        ' Ends the batch started at the top, so the grid applies and paints all pending changes.
        Grid90.EndUpdate()

        Grid90.Refresh()
        ' Refresh plus DoEvents lets the grid repaint before Grid90_Salva runs on the completed
        ' grid.
        Application.DoEvents()

        ' ''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''
        'SALVA GRIGLIA PER APPRENDIMENTI ULTERIORI
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''
        Grid90_Salva()


    End Sub

#End Region

End Class
