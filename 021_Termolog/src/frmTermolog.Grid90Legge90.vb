' Fills a Syncfusion results grid with one block for each calculated energy certificate, and
' rebuilds a paged panel of summary controls alongside it. For each certificate GUID in
' lista_CertificazioniCalcolate_2016 it loads a clCertificazione_OUTPUT from XML in FolderTemp. It
' then writes a chapter header, a geometric-data section, a thermal-needs section and a
' primary-energy section, and places the certificate's class image in a merged column strip beside
' them. Each certificate also yields a summary object kept in a clCollezioneRisultatiSlim; that
' collection is saved to, or reloaded from, a JSON results file and drawn one page at a time as
' ctrRisultati_paginato_singolaUI controls. Cells are always written at the shared row index
' NRiga_Grid90 right after a Grid90_aggiungiRiga call, so the layout depends on that helper and on
' the project flags that drop the cooling, ventilation, lighting and transport rows.
Imports Termolog.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.Archivi
Imports System.IO

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Appends the result blocks to the Grid90 passed in. A non-empty SoloQuestaGUID limits the
    ''' output to that one certificate, both in the grid and in the paged panel. daNrCert skips that
    ''' many certificates that pass the GUID filter before drawing starts: with five certificates
    ''' and daNrCert 2, only the third, fourth and fifth are drawn. The default of 0 draws all of
    ''' them.
    ''' </summary>
    Private Sub Grid90_Mostra_Certificazione_PrincipaliRisultati_2013_Legge90(ByVal Grid90 As Syncfusion.Windows.Forms.Grid.GridControl, Optional ByVal SoloQuestaGUID As String = "", Optional ByVal daNrCert As Integer = 0)
        ' Starts False, and it must be True together with SuperBonus for the legend block at the
        ' end to be drawn.
        Dim mettiGG As Boolean = False

        ' With this in force, a statement that raises an error is skipped and execution continues
        ' with the next one. Because of that, control still reaches EndUpdate and Grid90_Salva
        ' after a failure, even if a cell, image or file step did not complete.
        On Error Resume Next
        ' Banding toggle: a row is painted grey when it is True, and it flips after each data row.
        ' It is reset to True at the start of each section, so every section begins with a grey
        ' row.
        Dim b As Boolean = True
        Dim Titolo As String = ""
        Dim valore As Double
        Dim NomeImmagine As String = ""
        Dim s1 As String = ""

        ' Holds the row count taken just after the "Dati geometrici" title row is added. That row
        ' becomes the top of the merged image strip for the current certificate.
        Dim nrRigaIntero As Integer
        Dim nrColonna As Integer
        ' Holds the row count taken after the primary-energy section is closed. That row becomes
        ' the bottom of the merged image strip.
        Dim nrRigaAttuale As Integer
        Dim i As Integer = 0

        ' Suspends grid painting while hundreds of cells are styled. The matching EndUpdate is at
        ' the end of the method, so any new exit path must still reach it.
        Grid90.BeginUpdate()
        ' New rows are appended after whatever the grid already holds, because the grid is not
        ' cleared here. The row writes below then go to the index kept in NRiga_Grid90, which
        ' starts at the current row count.
        NRiga_Grid90 = Grid90.RowCount

        Dim E_Cosa As ClGlobal.E_COSA_CALCOLO
        ' E_Cosa is passed to this default-parameter routine. It is then handed unchanged to every
        ' clCertificazione_OUTPUT built in the loop.
        Call ClGlobal.OutputXML_IMPIANTO_ParametriDefault(E_Cosa)
        ' The old summary controls are first copied into an array, so the panel's Controls
        ' collection can be cleared and each control disposed afterwards. Disposing them while
        ' iterating the live collection would change that collection during enumeration.
        Dim vecchi(ctrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.Count - 1) As Control
        ctrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.CopyTo(vecchi, 0)
        ctrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.Clear()
        For Each vecchio As Control In vecchi
            vecchio.Dispose()
        Next
        ' The static grid inside ctrLegge90 is hidden and the panel that hosts the paged summary
        ' controls is shown. Those controls are added to panelFoglioRisultati further down.
        ctrHOME_Risultati1.ctrLegge90.Grid90.Visible = False
        ctrHOME_Risultati1.ctrLegge90.panelNuoviRisultati.Visible = True

        ' Collects one summary entry for each certificate drawn in the loop. Its count sets
        ' numRisultati and decides whether the JSON file is saved or read back.
        Dim xxx As New clCollezioneRisultatiSlim

        ' The custom "PictureBox" cell type is registered only once per grid. Setting a cell's
        ' CellType to "PictureBox" for the certificate image needs this registration to be in
        ' place.
        If Not Grid90.CellModels.ContainsKey("PictureBox") Then
            Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(
          Grid90, Syncfusion.GridHelperClasses.CustomCellTypes.PictureBox)
        End If

        Dim finalitàN As clCertificazione_OUTPUT

        Dim m_NomeFile As String
        Dim i_RigaDa, i_RigaA As Integer

        ' Walks the calculated certificate GUIDs in list order, and the grid blocks follow that
        ' order. The counter i is raised only for GUIDs that pass the SoloQuestaGUID filter, so
        ' daNrCert counts filtered certificates. When a single GUID is requested, any daNrCert of
        ' 1 or more skips it.
        For Each guidCert As String In lista_CertificazioniCalcolate_2016

            If SoloQuestaGUID <> "" Then
                If guidCert <> SoloQuestaGUID Then
                    Continue For
                End If
            End If

            i = i + 1
            If i <= daNrCert Then Continue For

            ' Builds the output object for this GUID from FolderTemp with the shared E_Cosa, then
            ' fills it from its XML through CaricaDaXML. All values shown below are read from this
            ' object.
            finalitàN = New clCertificazione_OUTPUT("", FolderTemp, guidCert, False, False, False, False, "", E_Cosa, False)
            Call finalitàN.CaricaDaXML()

            If finalitàN Is Nothing Then Continue For

            ' Opens the certificate's block with a chapter row. In SuperBonus mode the header
            ' names the decree of the last calculation; otherwise it uses progettoCorrente.Decreto
            ' together with the IsCalcolatoMotoreCENED2 flag. Either way the header is followed by
            ' the certificate name and spans from column 2 to the column held in
            ' cMinutiUpdateTicketRapidi, tagged with the certificate GUID.
            Call Grid90_aggiungiRiga(Grid90)

            If ClGlobal.prog.SuperBonus Then
                Call Griglia_Capitolo_DaColonnaAColonna("Calcolo dell’APE CONVENEVLARIX – Punto 12.1 Allegato A – Decreto 6/08/2020 – Eseguito con " & clDati.DECRETO_Da_Enum_a_String(progettoCorrente.DecretoUltimoCalcolo, True) & " - " & finalitàN.Nome_Certificazione, Grid90, NRiga_Grid90, 2, cMinutiUpdateTicketRapidi, finalitàN.GUID_Certificazione)
            Else
                Call Griglia_Capitolo_DaColonnaAColonna(My.Resources.Classificazione_dell_edificio_ & clDati.DECRETO_Da_Enum_a_String(progettoCorrente.Decreto, progettoCorrente.IsCalcolatoMotoreCENED2) & " - " & finalitàN.Nome_Certificazione, Grid90, NRiga_Grid90, 2, cMinutiUpdateTicketRapidi, finalitàN.GUID_Certificazione)
            End If

            ' True only when the building's heating is centralised and this certificate does not
            ' cover the whole building. In that case the EPH,nd and EPC,nd rows show Ep_invol_H
            ' and Ep_invol_C instead of their PRO_EFF counterparts.
            Dim centralizzato As Boolean = (ClGlobal.edificio.CENTRALIZZATO_Riscaldamento) AndAlso Not finalitàN.InteroEdificio
            ' The heating and cooling day counts are shown when heating is not centralised, or
            ' when it is centralised and the certificate name equals "intero edificio" with case
            ' ignored. For example, a centralised building shows the days only on a certificate
            ' named "Intero Edificio".
            Dim mettiGiorni As Boolean = (Not pEdificio.CENTRALIZZATO_Riscaldamento) OrElse (pEdificio.CENTRALIZZATO_Riscaldamento AndAlso finalitàN.Nome_Certificazione.ToLower.Equals("intero edificio"))


            ' SuperBonus mode always hides the day columns, whatever the heating arrangement is.
            If progettoCorrente.SuperBonus Then
                mettiGiorni = False
            End If

            Call Grid90_aggiungiRiga(Grid90)
            ' Blank spacer row across columns 2 to 13 between the chapter header and the first
            ' section.
            Call Griglia_RigaVuota(2, 13, Grid90, NRiga_Grid90)

            Call Grid90_aggiungiRiga(Grid90)
            ' Captured after the title row is added, so the image strip starts level with the
            ' "Dati geometrici" title.
            nrRigaIntero = Grid90.RowCount
            Titolo = My.Resources._Dati_geometrici '"Dati geometrici"
            Call Griglia_Titolo_ScrittaNera(2, 13, Titolo, Grid90, NRiga_Grid90, False)
            ' Dark rule under the section title across columns 2 to 13. Each section is framed the
            ' same way: a title, then rows with dark left and right edges, then a dark bottom
            ' rule.
            Call Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

            ' With cooling present, the five geometric rows come out grey, white, grey, white,
            ' grey. Without cooling only three rows are written, shaded grey, white, grey.
            b = True

            Call Grid90_aggiungiRiga(Grid90)
            ' Each geometric row is one merged cell from column 2 to 13 holding label, value and
            ' unit as a single string. That is why the borders and the grey fill below are set on
            ' column 2 only.
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)

            ' The value is formatted with "#,##0.00" in the current culture. For example, 1234.5
            ' becomes 1,234.50 with an English culture and 1.234,50 with an Italian one. Geometric
            ' values are never replaced by "demo" or "?".
            Grid90(NRiga_Grid90, 2).Text = My.Resources.Superficie_utile_riscaldata_Su & Format(finalitàN.SNetta_H, "#,##0.00") & "   m²"
            Grid90(NRiga_Grid90, 2).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
            b = Not b

            ' The cooled floor area row is written only when the project has a cooling system.
            ' When the row is skipped, the banding toggle is not flipped, so the shading stays
            ' alternating.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then

                Call Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)

                Grid90(NRiga_Grid90, 2).Text = My.Resources.Superficie_utile_raffrescata_S & Format(finalitàN.SNetta_C, "#,##0.00") & "   m²"
                Grid90(NRiga_Grid90, 2).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                b = Not b

            End If

            Call Grid90_aggiungiRiga(Grid90)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)


            ' Heated gross volume is always shown, in m³, with the same two-decimal format as the
            ' areas.
            Grid90(NRiga_Grid90, 2).Text = My.Resources.Volume_lordo_riscaldato_V_H & Format(finalitàN.VLordo_H, "#,##0.00") & "   m³"
            Grid90(NRiga_Grid90, 2).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
            b = Not b

            ' The cooled volume row follows the same cooling-system flag as the cooled area row.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then

                Call Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)

                Grid90(NRiga_Grid90, 2).Text = My.Resources.Volume_lordo_raffrescato_V_C & Format(finalitàN.VLordo_C, "#,##0.00") & "   m³"
                Grid90(NRiga_Grid90, 2).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                b = Not b

            End If

            ' The dispersing surface row adds no light bottom rule of its own, because the dark
            ' rule written right after it closes the section.
            Call Grid90_aggiungiRiga(Grid90)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
            Grid90(NRiga_Grid90, 2).Text = My.Resources.Superficie_disperdente_Sdisp & Format(finalitàN.SLordaDisperdente, "#,##0.00") & "   m²"
            Grid90(NRiga_Grid90, 2).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
            b = Not b

            Call Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaVuota(2, 13, Grid90, NRiga_Grid90)
            Call Grid90_aggiungiRiga(Grid90)
            ' Thermal-needs section: one row per service. Heating and domestic hot water are
            ' always present; ventilation, lighting and transport each depend on their own project
            ' flag.
            Titolo = My.Resources._Fabbisogni_di_energia_termica '"Fabbisogni di energia termica"
            Call Griglia_Titolo_ScrittaNera(2, 13, Titolo, Grid90, NRiga_Grid90, False)
            Call Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

            b = True

            ' Each service row has an image in column 2, a label in column 3, a value in column 4
            ' and a unit in column 5. Heating rows may also show days in columns 6 to 8. Column 13
            ' carries the dark right edge that closes the row frame.
            Call Grid90_aggiungiRiga(Grid90)

            Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
            ' Image list index 0 marks heating. Each service uses the same index in both the
            ' thermal-needs and primary-energy sections: 1 cooling, 2 domestic hot water, 3
            ' ventilation, 4 lighting, 5 transport.
            Grid90(NRiga_Grid90, 2).ImageIndex = 0
            Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

            Grid90(NRiga_Grid90, 3).Text = "EPH,nd"
            Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left


            ' The PRO_EFF value is used by default and replaced by the plain Ep_invol_H only in
            ' the centralised, partial-building case described by centralizzato.
            valore = finalitàN.Ep_invol_H_PRO_EFF
            If centralizzato Then valore = finalitàN.Ep_invol_H

            ' Every numeric cell follows the same three-way rule: "?" when isNumero rejects the
            ' value, "demo" in the demo version, otherwise the formatted number. IIf evaluates
            ' both branches, so Format runs even in demo mode; only the chosen string reaches the
            ' cell.
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, 4).Text = "?"
            Else
                Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
            End If

            Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)


            ' The day count is formatted with "#,##0", so fractions are rounded: 183.4 is shown as
            ' 183. Label, value and unit are italic so they stand apart from the energy figures in
            ' the same row.
            If mettiGiorni Then
                'durata riscaldamento
                Grid90(NRiga_Grid90, 6).Text = My.Resources.Durata
                Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                Grid90(NRiga_Grid90, 6).Font.Italic = True
                valore = finalitàN.ggTotaliRiscaldamento
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 7).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 7).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0"))
                End If
                Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 7).Font.Italic = True
                Grid90(NRiga_Grid90, 8).Text = My.Resources.giorni
                Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                Grid90(NRiga_Grid90, 8).Font.Italic = True
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)
            End If
            ' The dark right edge on column 13 is drawn whether or not the day columns were
            ' filled, so the row frame is always closed.
            Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
            ' The grey fill covers columns 2 to 13 here, unlike the geometric rows where a single
            ' merged cell is filled.
            If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            b = Not b

            Call Grid90_aggiungiRiga(Grid90)

            Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
            Grid90(NRiga_Grid90, 2).ImageIndex = 1
            Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

            Grid90(NRiga_Grid90, 3).Text = "EPC,nd"
            Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left

            ' Same centralised switch as heating: Ep_invol_C replaces Ep_invol_C_PRO_EFF only when
            ' centralizzato is True.
            valore = finalitàN.Ep_invol_C_PRO_EFF
            If centralizzato Then valore = finalitàN.Ep_invol_C
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, 4).Text = "?"
            Else
                Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                ' Called only on the numeric path, with the cooling value, the current row and
                ' column 9. A "?" value never reaches it.
                Call MettiAiutoPerEpcndNullo(Grid90, valore, NRiga_Grid90, 9, False)
            End If

            Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

            If mettiGiorni Then
                'durata  raffrescamento
                Grid90(NRiga_Grid90, 6).Text = My.Resources.Durata
                Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                Grid90(NRiga_Grid90, 6).Font.Italic = True
                ' The cooling days are read into valore, which is reused for the cell text, so the
                ' heating value shown above is no longer needed here.
                valore = finalitàN.ggTotaliRaffrescamento
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 7).Text = "?"
                Else
                    ' Keeps heating days plus cooling days within one year, and only when the
                    ' heating days are numeric. For example, 200 heating and 180 cooling days add
                    ' up to 380, which is above 365, so cooling is shown as 165. With 150 and 120
                    ' the total is 270, and 120 is shown unchanged.
                    If TERMOLOG.Strumenti.Programma.isNumero(finalitàN.ggTotaliRiscaldamento) Then
                        If valore + finalitàN.ggTotaliRiscaldamento > 365 Then
                            valore = 365 - finalitàN.ggTotaliRiscaldamento
                        End If
                    End If
                    Grid90(NRiga_Grid90, 7).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0"))
                End If
                Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 7).Font.Italic = True
                Grid90(NRiga_Grid90, 8).Text = My.Resources.giorni
                Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                Grid90(NRiga_Grid90, 8).Font.Italic = True
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)
            End If

            Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
            If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            b = Not b

            Call Grid90_aggiungiRiga(Grid90)

            Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
            Grid90(NRiga_Grid90, 2).ImageIndex = 2
            Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

            'fabb acqua calda sanitaria
            valore = finalitàN.Ep_invol_W
            Grid90(NRiga_Grid90, 3).Text = "EPW,nd"
            Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left

            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, 4).Text = "?"
            Else
                Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
            End If

            Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

            Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
            If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            b = Not b

            ' The ventilation row appears only when the project has a ventilation system. Lighting
            ' and transport below follow the same pattern with their own flags, and each skipped
            ' row leaves the banding toggle untouched.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                'fabb ventilazione
                Call Grid90_aggiungiRiga(Grid90)
                Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                Grid90(NRiga_Grid90, 2).ImageIndex = 3
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

                valore = finalitàN.Ep_invol_V
                Grid90(NRiga_Grid90, 3).Text = "EPV,nd"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)
                Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
                If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                b = Not b
            End If


            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                'fabb Illuminazione
                Call Grid90_aggiungiRiga(Grid90)
                Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                Grid90(NRiga_Grid90, 2).ImageIndex = 4
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

                valore = finalitàN.Ep_invol_L
                Grid90(NRiga_Grid90, 3).Text = "EPL,nd"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
                If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                b = Not b
            End If


            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                'fabb trasporto
                Call Grid90_aggiungiRiga(Grid90)
                Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                Grid90(NRiga_Grid90, 2).ImageIndex = 5
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

                valore = finalitàN.Ep_invol_T
                Grid90(NRiga_Grid90, 3).Text = "EPT,nd"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
                If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                b = Not b
            End If

            ' Closes the thermal-needs section with the dark bottom rule on the last row written,
            ' whichever service that turned out to be.
            Call Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaVuota(2, 13, Grid90, NRiga_Grid90)
            Call Grid90_aggiungiRiga(Grid90)
            Titolo = My.Resources._Fabbisogni_di_energia_primari
            Call Griglia_Titolo_ScrittaNera(2, 13, Titolo, Grid90, NRiga_Grid90, False)
            Call Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)


            'fabb primario
            b = True

            'fabb primario riscaldamento
            Call Grid90_aggiungiRiga(Grid90)

            Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
            Grid90(NRiga_Grid90, 2).ImageIndex = 0
            Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

            Grid90(NRiga_Grid90, 3).Text = "EPH,ren"
            Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left

            ' Primary-energy values are read directly from the certificate, with no centralised
            ' switch, unlike EPH,nd and EPC,nd above.
            valore = finalitàN.Ep_H_ren
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, 4).Text = "?"
            Else
                Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
            End If
            Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

            valore = finalitàN.Ep_H_nren
            Grid90(NRiga_Grid90, 6).Text = "EPH,nren"
            Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, 7).Text = "?"
            Else
                Grid90(NRiga_Grid90, 7).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
            End If
            Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

            valore = finalitàN.Ep_H_tot
            Grid90(NRiga_Grid90, 9).Text = "EPH,tot"
            Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                ' The total value is written to the column held in nrUIRisultati, between its
                ' label in column 9 and its unit in column 11. The same column is used for every
                ' total in this section.
                Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
            Else
                Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
            End If
            Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)

            ' Efficiencies use three decimals ("#,##0.000"), so 0.8567 is shown as 0.857, while
            ' energy figures use two.
            valore = finalitàN.Eta_g_H_tot
            Grid90(NRiga_Grid90, 12).Text = "ηH"
            Grid90(NRiga_Grid90, 12).HorizontalAlignment = GridHorizontalAlignment.Left
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, 13).Text = "?"
            Else
                Grid90(NRiga_Grid90, 13).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.000"))
            End If
            Grid90(NRiga_Grid90, 13).HorizontalAlignment = GridHorizontalAlignment.Right
            ' In this section the grey fill and the toggle come before the dark right edge. The
            ' outcome is the same as in the thermal section, because the fill and the border are
            ' separate style properties.
            If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            b = Not b
            Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)

            ' The cooling primary-energy row follows the same flag that removed the cooling area,
            ' volume and need rows.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then

                Call Grid90_aggiungiRiga(Grid90)

                Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                Grid90(NRiga_Grid90, 2).ImageIndex = 1
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

                Grid90(NRiga_Grid90, 3).Text = "EPC,ren"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left

                valore = finalitàN.Ep_C_ren
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                valore = finalitàN.Ep_C_nren
                Grid90(NRiga_Grid90, 6).Text = "EPC,nren"
                Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 7).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 7).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

                valore = finalitàN.Ep_C_tot
                Grid90(NRiga_Grid90, 9).Text = "EPC,tot"
                Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
                Else
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)

                valore = finalitàN.Eta_g_C_tot
                Grid90(NRiga_Grid90, 12).Text = "ηC"
                Grid90(NRiga_Grid90, 12).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 13).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 13).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.000"))
                End If
                Grid90(NRiga_Grid90, 13).HorizontalAlignment = GridHorizontalAlignment.Right
                If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                b = Not b
                Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)

            End If


            ' Domestic hot water primary energy is always written, like its thermal-need row.
            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
            Grid90(NRiga_Grid90, 2).ImageIndex = 2
            Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            'fabb primario ACS
            Grid90(NRiga_Grid90, 3).Text = "EPW,ren"
            Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left

            valore = finalitàN.Ep_W_ren
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, 4).Text = "?"
            Else
                Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
            End If
            Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

            valore = finalitàN.Ep_W_nren
            Grid90(NRiga_Grid90, 6).Text = "EPW,nren"
            Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, 7).Text = "?"
            Else
                Grid90(NRiga_Grid90, 7).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
            End If
            Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

            valore = finalitàN.Ep_W_tot
            Grid90(NRiga_Grid90, 9).Text = "EPW,tot"
            Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
            Else
                Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
            End If
            Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)

            valore = finalitàN.Eta_g_W_tot
            Grid90(NRiga_Grid90, 12).Text = "ηW"
            Grid90(NRiga_Grid90, 12).HorizontalAlignment = GridHorizontalAlignment.Left
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, 13).Text = "?"
            Else
                Grid90(NRiga_Grid90, 13).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.000"))
            End If
            Grid90(NRiga_Grid90, 13).HorizontalAlignment = GridHorizontalAlignment.Right
            If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            b = Not b
            Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)

            ' The ventilation primary row depends on the same flag as the EPV,nd row, so both
            ' sections list the same services.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                Call Grid90_aggiungiRiga(Grid90)
                Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                Grid90(NRiga_Grid90, 2).ImageIndex = 3
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                'fabb primario ventilazione
                Grid90(NRiga_Grid90, 3).Text = "EPV,ren"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                valore = finalitàN.Ep_V_ren
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                valore = finalitàN.Ep_V_nren
                Grid90(NRiga_Grid90, 6).Text = "EPV,nren"
                Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 7).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 7).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

                valore = finalitàN.Ep_V_tot
                Grid90(NRiga_Grid90, 9).Text = "EPV,tot"
                Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
                Else
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)


                valore = finalitàN.Eta_g_V_tot
                Grid90(NRiga_Grid90, 12).Text = "ηV"
                Grid90(NRiga_Grid90, 12).HorizontalAlignment = GridHorizontalAlignment.Left

                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 13).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 13).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.000"))
                End If
                Grid90(NRiga_Grid90, 13).HorizontalAlignment = GridHorizontalAlignment.Right

                If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                b = Not b

                Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)

            End If

            ' The lighting primary row is written only when the project has lighting.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                Call Grid90_aggiungiRiga(Grid90)
                Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                Grid90(NRiga_Grid90, 2).ImageIndex = 4
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                'fabb primario Illuminazione
                Grid90(NRiga_Grid90, 3).Text = "EPL,ren"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                valore = finalitàN.Ep_L_ren
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)


                valore = finalitàN.Ep_L_nren
                Grid90(NRiga_Grid90, 6).Text = "EPL,nren"
                Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 7).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 7).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

                valore = finalitàN.Ep_L_tot
                Grid90(NRiga_Grid90, 9).Text = "EPL,tot"
                Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
                Else
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)

                valore = finalitàN.Eta_g_L_tot
                Grid90(NRiga_Grid90, 12).Text = "ηL"
                Grid90(NRiga_Grid90, 12).HorizontalAlignment = GridHorizontalAlignment.Left

                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 13).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 13).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.000"))
                End If
                Grid90(NRiga_Grid90, 13).HorizontalAlignment = GridHorizontalAlignment.Right

                If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                b = Not b

                Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
            End If


            ' The transport primary row is written only when the project has transport.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                Call Grid90_aggiungiRiga(Grid90)
                Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
                Grid90(NRiga_Grid90, 2).CellType = GridCellTypeName.Image
                Grid90(NRiga_Grid90, 2).ImageIndex = 5
                Grid90(NRiga_Grid90, 2).ImageSizeMode = GridImageSizeMode.Squeeze
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                'fabb primario Trasporto
                Grid90(NRiga_Grid90, 3).Text = "EPT,ren"
                Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left
                valore = finalitàN.Ep_T_ren
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 4).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

                valore = finalitàN.Ep_T_nren
                Grid90(NRiga_Grid90, 6).Text = "EPT,nren"
                Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 7).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 7).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

                valore = finalitàN.Ep_T_tot
                Grid90(NRiga_Grid90, 9).Text = "EPT,tot"
                Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
                Else
                    Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
                End If
                Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Right
                Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
                Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)

                valore = finalitàN.Eta_g_T_tot
                Grid90(NRiga_Grid90, 12).Text = "ηT"
                Grid90(NRiga_Grid90, 12).HorizontalAlignment = GridHorizontalAlignment.Left

                If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                    Grid90(NRiga_Grid90, 13).Text = "?"
                Else
                    Grid90(NRiga_Grid90, 13).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.000"))
                End If
                Grid90(NRiga_Grid90, 13).HorizontalAlignment = GridHorizontalAlignment.Right

                If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                b = Not b

                Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)
            End If


            ' The global row has no service image and no efficiency cell; it lists only the ren,
            ' nren and tot values for the whole certificate.
            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaSinistra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)

            Grid90(NRiga_Grid90, 3).Text = "EPgl,ren"
            Grid90(NRiga_Grid90, 3).HorizontalAlignment = GridHorizontalAlignment.Left

            valore = finalitàN.Ep_gl_ren
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, 4).Text = "?"
            Else
                Grid90(NRiga_Grid90, 4).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
            End If
            Grid90(NRiga_Grid90, 4).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 5).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 5).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 5)

            valore = finalitàN.Ep_gl_nren
            Grid90(NRiga_Grid90, 6).Text = "EPgl,nren"
            Grid90(NRiga_Grid90, 6).HorizontalAlignment = GridHorizontalAlignment.Left
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, 7).Text = "?"
            Else
                Grid90(NRiga_Grid90, 7).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
            End If
            Grid90(NRiga_Grid90, 7).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 8).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 8).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 8)

            valore = finalitàN.Ep_gl_tot
            Grid90(NRiga_Grid90, 9).Text = "EPgl,tot"
            Grid90(NRiga_Grid90, 9).HorizontalAlignment = GridHorizontalAlignment.Left
            If Not (TERMOLOG.Strumenti.Programma.isNumero(valore)) Then
                Grid90(NRiga_Grid90, nrUIRisultati).Text = "?"
            Else
                Grid90(NRiga_Grid90, nrUIRisultati).Text = IIf(TERMOLOG.Strumenti.Programma.VersioneDEMO, "demo", Format(valore, "#,##0.00"))
            End If
            Grid90(NRiga_Grid90, nrUIRisultati).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid90(NRiga_Grid90, 11).Text = "kWh/m²"
            Grid90(NRiga_Grid90, 11).HorizontalAlignment = GridHorizontalAlignment.Left
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 11)


            If b Then Call Griglia_BackColor_Grigio_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            b = Not b
            Call Griglia_RigaDestra_GrigioScuro_Cella(Grid90, NRiga_Grid90, 13)


            ' Closes the primary-energy section. The row count taken right after it becomes the
            ' bottom of the image strip.
            Call Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            nrRigaAttuale = Grid90.RowCount

            ' Looks for this certificate's class image in FolderTemp by GUID. If that file does
            ' not exist, a generic not-calculated image is used instead.
            NomeImmagine = clDati.NomeImmagineCertificazione_RispettoAlDecreto_Legge90_conLimiti(FolderTemp, finalitàN.GUID_Certificazione)

            If Not File.Exists(NomeImmagine) Then
                NomeImmagine = clDati.NomeImmagineCertificazione_RispettoAlDecreto_NONCALCOLATO_Legge90()
            End If
            ' The chosen image is copied to a file named "tempCER" with the same extension in the
            ' system temp folder, and it is loaded from there. Any earlier copy is deleted first,
            ' so the load always reads the file just copied.
            s1 = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "tempCER" & System.IO.Path.GetExtension(NomeImmagine))

            If File.Exists(s1) Then File.Delete(s1)
            FileCopy(NomeImmagine, s1)

            ' The strip merges rows from the "Dati geometrici" title to the end of the
            ' primary-energy section. Both column ends are cMinutiUpdateTicketRapidi, so it is one
            ' column wide, and the same column as the right end of the chapter header.
            i_RigaDa = nrRigaIntero
            nrColonna = cMinutiUpdateTicketRapidi
            i_RigaA = nrRigaAttuale
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(i_RigaDa, nrColonna, i_RigaA, cMinutiUpdateTicketRapidi))

            ' Loads the temp copy through CaricaImmagineInFrame2, passing 500 as given.
            Dim img As Image = Termolog.Strumenti.Immagini.CaricaImmagineInFrame2(s1, 500)


            ' The picture is set on the top-left cell of the merged strip, which is the cell a
            ' covered range displays. The cell type must be the registered "PictureBox" model for
            ' PictureBoxStyleProperties to take effect.
            Dim style As Syncfusion.Windows.Forms.Grid.GridStyleInfo = Grid90(i_RigaDa, nrColonna)
            style.CellType = "PictureBox"
            Dim properties As Termolog.Strumenti.PictureBoxStyleProperties =
            New Termolog.Strumenti.PictureBoxStyleProperties(style)
            ' The grid receives its own clone, so disposing img right after does not affect the
            ' image that is displayed. Zoom keeps the aspect ratio inside the strip.
            properties.Image = CType(img.Clone, Image)
            properties.SizeMode = PictureBoxSizeMode.Zoom
            style.Dispose()

            ' The summary entry gets another clone of the image along with the certificate and the
            ' centralizzato flag. These entries later feed both the JSON file and the paged
            ' controls.
            xxx.Add(ctrRisultati_paginato_singolaUI.generaDatiSlim(finalitàN, centralizzato, img.Clone))
            img.Dispose()

            ' The temp copy is removed once the image has been loaded and cloned, so the next
            ' certificate starts from a fresh copy.
            If File.Exists(s1) Then File.Delete(s1)


            ' A blank spacer row and one more empty row separate this certificate's block from the
            ' next.
            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaVuota(2, 13, Grid90, NRiga_Grid90)

            Call Grid90_aggiungiRiga(Grid90)

            finalitàN = Nothing
            ' Once the requested certificate has been drawn, the loop stops rather than scanning
            ' the remaining GUIDs, since none of them can match.
            If SoloQuestaGUID <> "" Then
                If guidCert = SoloQuestaGUID Then
                    Exit For
                End If
            End If

        Next 'list certificazioni calcolate
        ' When no certificate was drawn, for example because the list was empty or daNrCert
        ' skipped them all, the summaries are read back from the JSON file, so the panel still
        ' shows earlier results.
        m_NomeFile = fileRisultati_GrigliaCalcolo_JSON(False)
        If xxx.Count = 0 Then
            xxx.carica(m_NomeFile)
        End If

        ' The panel is reset to its first page with the new count, and marked single-unit when a
        ' GUID filter was given, before its page indicator is refreshed.
        ctrHOME_Risultati1.ctrLegge90.paginaAttuale = 0
        ctrHOME_Risultati1.ctrLegge90.numRisultati = xxx.Count
        ctrHOME_Risultati1.ctrLegge90.soloUnaUI = (SoloQuestaGUID <> "")
        ctrHOME_Risultati1.ctrLegge90.aggiornaNumPagina()

        ' The range of entries shown is one page: nrDa is uiPerPagina times paginaAttuale. With
        ' page 0 and uiPerPagina 5, entries 0 to 4 are shown. With a GUID filter, the whole
        ' collection is scanned and only the matching entry is kept.
        Dim nrDa As Integer = ctrHOME_Risultati1.ctrLegge90.uiPerPagina * ctrHOME_Risultati1.ctrLegge90.paginaAttuale
        Dim nrA As Integer = nrDa + ctrHOME_Risultati1.ctrLegge90.uiPerPagina - 1

        If SoloQuestaGUID <> "" Then
            nrDa = 0
            nrA = xxx.Count - 1
        End If
        For iNr_xxx As Integer = nrDa To nrA
            ' Stops once the page runs past the last entry. For example, with 3 entries and a page
            ' of 5 only indices 0 to 2 are drawn.
            If iNr_xxx > xxx.Count - 1 Then Exit For
            If SoloQuestaGUID <> "" Then
                If xxx(iNr_xxx).GUID <> SoloQuestaGUID Then
                    Continue For
                End If
            End If
            Dim ui_NEW As New ctrRisultati_paginato_singolaUI
            ' Each control is docked to the top and then brought to the front. WinForms docks the
            ' frontmost control last, so each new control settles below the earlier ones and the
            ' panel reads in collection order.
            ui_NEW.Dock = DockStyle.Top
            ui_NEW.newLoad(xxx(iNr_xxx))
            ctrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.Add(ui_NEW)
            ui_NEW.BringToFront()
        Next
        ' Only a non-empty collection is written. The old file is deleted first, so the JSON
        ' always reflects the entries just built or reloaded.
        If xxx.Count > 0 Then
            If IO.File.Exists(m_NomeFile) Then IO.File.Delete(m_NomeFile)
            xxx.salva(m_NomeFile)
        End If
        ' Legend block: each entry row is split into two merged halves, columns 2 to 8 and columns
        ' 9 to 13, each holding one index description from the resources. Full-width blank rows
        ' separate the service groups.
        If (mettiGG) And (progettoCorrente.SuperBonus) Then
            Call Grid90_aggiungiRiga(Grid90)
            Titolo = My.Resources._Legenda '"Legenda"
            Call Griglia_Titolo_ScrittaNera(2, 13, Titolo, Grid90, NRiga_Grid90, False)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)


            Call Grid90_aggiungiRiga(Grid90)
            ' Remembers the first legend entry row, so every legend row down to the last one can
            ' be left-aligned at the end.
            Dim nrRigaDa As Integer = NRiga_Grid90
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
            Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPH_nd_indice_di_prestazione_t0
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = My.Resources.EPC_nd_indice_di_prestazione_t0

            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
            Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPW_nd_indice_di_prestazione_t0
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            ' The right half of this row is left empty, because the EPW,nd description has no
            ' partner in this pair.
            Grid90(NRiga_Grid90, 9).Text = ""

            Call Grid90_aggiungiRiga(Grid90)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
            Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
            Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPH_ren_indice_di_prestazione_
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = My.Resources.EPH_nren_indice_di_prestazione

            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
            Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPH_tot_indice_di_prestazione_
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = "η" & My.Resources.H_efficienza_media_stagionale_

            ' The cooling legend group appears only when the project has cooling, matching the
            ' rows shown in the sections above.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then

                Call Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)


                'fabb frigo
                Call Grid90_aggiungiRiga(Grid90)

                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPC_ren_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
                Grid90(NRiga_Grid90, 9).Text = My.Resources.EPC_nren_indice_di_prestazione

                Call Grid90_aggiungiRiga(Grid90)
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPC_tot_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)

                Grid90(NRiga_Grid90, 9).Text = "η" & My.Resources.C_efficienza_media_stagionale_


            End If

            Call Grid90_aggiungiRiga(Grid90)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
            Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

            'fabb ACS
            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
            Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPW_ren_indice_di_prestazione_
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = My.Resources.EPW_nren_indice_di_prestazione

            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
            Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPW_tot_indice_di_prestazione_
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = "η" & My.Resources.W_efficienza_media_stagionale_

            ' The ventilation legend group follows the same ventilation flag as the grid rows it
            ' describes.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then

                Call Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)


                'fabb Ventilazione
                Call Grid90_aggiungiRiga(Grid90)

                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPV_ren_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
                Grid90(NRiga_Grid90, 9).Text = My.Resources.EPV_nren_indice_di_prestazione


                Call Grid90_aggiungiRiga(Grid90)
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPV_tot_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
                Grid90(NRiga_Grid90, 9).Text = "η" & My.Resources.V_efficienza_media_stagionale_



            End If

            'fabb Ill
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then

                Call Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

                Call Grid90_aggiungiRiga(Grid90)

                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPL_ren_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
                Grid90(NRiga_Grid90, 9).Text = My.Resources.EPL_nren_indice_di_prestazione


                Call Grid90_aggiungiRiga(Grid90)
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPL_tot_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
                Grid90(NRiga_Grid90, 9).Text = "η" & My.Resources.L_efficienza_media_stagionale_

            End If

            ' The transport legend group appears only when the project has transport.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then


                Call Grid90_aggiungiRiga(Grid90)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)


                Call Grid90_aggiungiRiga(Grid90)

                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPT_ren_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
                Grid90(NRiga_Grid90, 9).Text = My.Resources.EPT_nren_indice_di_prestazione

                Call Grid90_aggiungiRiga(Grid90)
                Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
                Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)

                Grid90(NRiga_Grid90, 2).Text = My.Resources.EPT_tot_indice_di_prestazione_
                Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
                Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
                Grid90(NRiga_Grid90, 9).Text = "η" & My.Resources.T_efficienza_media_stagionale_




            End If

            Call Grid90_aggiungiRiga(Grid90)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 13))
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 2)
            Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)


            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
            Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPgl_ren_indice_di_prestazione
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            Grid90(NRiga_Grid90, 9).Text = My.Resources.EPgl_nren_indice_di_prestazion

            Call Grid90_aggiungiRiga(Grid90)
            Call Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(Grid90, NRiga_Grid90, 2, 13)
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 2, NRiga_Grid90, 8))
            Call Griglia_RigaSinistra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 2)
            Grid90(NRiga_Grid90, 2).Text = My.Resources.EPgl_tot_indice_di_prestazione0
            Grid90.CoveredRanges.Add(GridRangeInfo.Cells(NRiga_Grid90, 9, NRiga_Grid90, 13))
            Call Griglia_RigaDestra_GrigioChiaro_Cella(Grid90, NRiga_Grid90, 9)
            ' The right half of the last legend row is left empty.
            Grid90(NRiga_Grid90, 9).Text = ""
            ' Sets left alignment on both halves of every legend row, from the first entry to the
            ' last row written.
            For xy As Integer = nrRigaDa To NRiga_Grid90
                Grid90(xy, 9).HorizontalAlignment = GridHorizontalAlignment.Left
                Grid90(xy, 2).HorizontalAlignment = GridHorizontalAlignment.Left
            Next
        End If
        ' Ends the batch update begun at the start, repaints the grid, and lets pending window
        ' messages run before Grid90_Salva is called on the finished grid.
        Grid90.EndUpdate()
        Grid90.Refresh()
        Application.DoEvents()
        Call Grid90_Salva()
    End Sub


End Class
