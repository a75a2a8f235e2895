' Writes a monthly energy-balance table for each heated zone of the computed envelope into the
' Excel report sheet, as part of the clXLS_Involucro class. The one method finds a text
' placeholder and works out the corners of a 16-by-3 template block from it. For each zone in
' involucroCalcolato.ZoneRiscaldate_INV it then writes a title, one inserted row per month
' accepted by MeseOK, a bold totals row and a blank separator row. The shared boolRISC flag
' chooses heating or cooling results for every value column. Cursor state lives in class fields
' (nCol, nRiga, Cella, the source-range corners), and these are set before XLS_CopiaRange is
' called for each zone after the first.
Imports DevComponents.DotNetBar
Imports System.Windows.Forms
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Imports TERMOLOG.WordProcessor

Imports TERMOLOG.Strumenti.Stampa

Imports TERMOLOG.Computi.Termico


Partial Public Class clXLS_Involucro
    Inherits clXLS_Base



    ''' <summary>
    ''' Fills the sheet block marked by the placeholder text. The sheet grows by inserted rows, so
    ''' later content moves down by one row per written month plus two rows per zone.
    ''' </summary>
    Private Sub XLS_ContributiTermici_EnergiaDispersa()
        ' Any runtime error skips to the next statement instead of ending the method, so a missing
        ' placeholder, zone or style leaves cells unwritten without raising anything.
        On Error Resume Next

        ' Sixteen columns is exactly the number of cells written on each month row. Three is the
        ' height of the header block, so month rows begin three rows below the placeholder.
        nColonneRange = 16
        nRigheRange = 3


        Dim rangeLog As Syncfusion.XlsIO.IRange
        ' Text search for the placeholder. Its row and column become the anchor for the title and
        ' for the month rows.
        rangeLog = sheet.FindFirst("[LogEnergiaDispersa]", Syncfusion.XlsIO.ExcelFindType.Text)
        nCol_LOG = rangeLog.Column
        nRiga_LOG = rangeLog.Row

        Cella = StampaGenerica.XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        ' Blanks the placeholder cell so the marker text does not stay in the report. The zone
        ' title later overwrites this cell.
        sheet.Range(Cella).Text = ""

        ' Chr(64 + n) maps column 1 to "A", 2 to "B" and so on. A placeholder in column 1, row 5
        ' gives "A5". This mapping covers single letters only, so it holds up to column 26.
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString

        ' Same example: column 1 + 15 = 16 gives "P", and row 5 + 2 = 7, so the corner is "P7".
        ' This needs nCol_LOG of 11 or less to stay within single letters.
        ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + (nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

        Dim nC As Integer = 0
        ' nC counts the zones already written. The first zone uses the block already present in
        ' the sheet.
        For Each zR In involucroCalcolato.ZoneRiscaldate_INV
            'COPIO IL RANGE
            If (nC > 0) Then
                ' Runs only from the second zone onward, using the source-range corners set above.
                XLS_CopiaRange()
            End If

            Dim tempStr As String
            ' The title joins the building unit's name and the zone description with " - ".
            tempStr = Edificio.GetUnitàImmobiliare(zR.GUID_UI).Nome & " - " & zR.Descrizione

            ''---------------------------------
            ''Write del titolo della zona
            nCol = nCol_LOG
            ' The title goes to nCol_LOG/nRiga_LOG. Any change of block position for later zones
            ' must therefore come through those fields.
            nRiga = nRiga_LOG

            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            Me.sheet.Range(Cella).Text = tempStr

            ' With the placeholder on row 5, the first month row is row 8.
            nRiga += nRigheRange
            ' Chr(64 + 16) = "P". Row styles are applied from column A to P whatever column the
            ' placeholder is in.
            letteraFINE = Chr(64 + nColonneRange)
            For iM As Int16 = 0 To 11
                ' Months rejected by MeseOK get no row at all, so the table can hold fewer than
                ' twelve rows.
                If Not MeseOK(iM) Then Continue For

                nCol = nCol_LOG
                '----------------------------------------------
                'PER OGNI ANNO E CON < 12 MESI INSERISCO UN RIGA DI MEZZO
                sheet.InsertRow(nRiga, 1, Syncfusion.XlsIO.ExcelInsertOptions.FormatAsBefore)
                ' A fresh row is inserted for every month, so the rows written afterwards move
                ' downward instead of being overwritten. The row is then restyled across A to
                ' letteraFINE.
                Me.sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = Me.workbook.Styles("rigaBIANCAStyle")
                '----------------------------------------------
                'scrivo - mese
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                ' MonthName takes months 1 to 12, hence iM + 1. False asks for the full name, in
                ' the current culture.
                Me.sheet.Range(Cella).Text = MonthName(iM + 1, False)
                nCol += 1

                'scrivo - gg
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                ' Each value column below picks its heating or cooling source by boolRISC. The
                ' column order here must match the template header.
                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.ggMeseRiscaldamento(iM)
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.ggMeseRaffrescamento(iM)
                End If
                nCol += 1

                'scrivo - T int media mensile
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    ' The zone computes this value from the mode and that month's mean outdoor
                    ' temperature, which is the heating or the cooling series to match.
                    Me.sheet.Range(Cella).Number = zR.DeltaTeta_Mensile(boolRISC, zR.outINV.Temperatura_MediaMensile_Esterna_H(iM))
                Else
                    Me.sheet.Range(Cella).Number = zR.DeltaTeta_Mensile(boolRISC, zR.outINV.Temperatura_MediaMensile_Esterna_C(iM))
                End If
                nCol += 1

                'scrivo - Hd
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.Hd_Risc(iM)
                Else
                    ' In cooling mode this coefficient is a single value, so every month row shows
                    ' the same number. Heating uses a monthly array.
                    Me.sheet.Range(Cella).Number = zR.outINV.Hd_Raff
                End If
                nCol += 1

                'scrivo - Qd
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.Qd(iM)
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.Qd(iM)
                End If
                nCol += 1

                'scrivo - Hg
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                ' The same single value is written in both modes and in every month.
                Me.sheet.Range(Cella).Number = zR.outINV.Hg
                nCol += 1

                'scrivo - Qg
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.Qg(iM)
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.Qg(iM)
                End If
                nCol += 1

                'scrivo - Hu
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    ' Single values again, one for heating and one for cooling, repeated on each
                    ' month row.
                    Me.sheet.Range(Cella).Number = zR.outINV.Hu_Risc_2013
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.Hu_Raff_2013
                End If
                nCol += 1

                'scrivo - Qu
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.Qu(iM)
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.Qu(iM)
                End If
                nCol += 1

                'scrivo - Ha
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.Ha_risc(iM)
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.Ha_raff(iM)
                End If
                nCol += 1

                'scrivo - Qa
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.Qa(iM)
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.Qa(iM)
                End If

                nCol += 1

                'scrivo - Qr
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.Qr(iM)
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.Qr(iM)
                End If
                nCol += 1

                'scrivo - QH_tr
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                ' Heating reads QH_tr and cooling reads QC_tr. The column is shared and only the
                ' source changes.
                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.QH_tr(iM)
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.QC_tr(iM)
                End If
                nCol += 1

                'scrivo - Hv_SP
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                ' Unlike Hd and Hu, this coefficient is monthly in both modes.
                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.Hv_RIF_risc(iM)
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.Hv_RIF_raff(iM)
                End If
                nCol += 1

                'scrivo - QHoCv_SP
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.QHv_RIF(iM)
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.QCv_RIF(iM)
                End If
                nCol += 1

                'scrivo - QH_SP
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.QH_ht_RIF(iM)
                Else
                    Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.QC_ht_RIF(iM)
                End If
                ' After sixteen increments nCol has passed the block. It is reset to nCol_LOG at
                ' the start of the next month.
                nCol += 1
                '-----------------------------
                nRiga += 1
            Next iM

            'scrivo - riga dei totali
            '----------------------------------------------
            'inserisco UN RIGA DI MEZZO
            sheet.InsertRow(nRiga, 1, Syncfusion.XlsIO.ExcelInsertOptions.FormatAsBefore)
            ' The totals row is inserted after the last month row and uses the bold variant of the
            ' row style.
            Me.sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = Me.workbook.Styles("rigaBIANCABoldStyle")
            '----------------------------------------------
            'scrivo la descrizione del totale
            nCol = 1
            'scrivo - mese
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' The totals row starts at column 1, while month rows start at nCol_LOG. The two line
            ' up when the placeholder sits in column A.
            Me.sheet.Range(Cella).Text = "TOTALE"
            nCol += 1

            'scrivo - gg
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            If boolRISC Then
                ' Total days come from the zone's own totals, not from summing the rows written
                ' above. Skipped months therefore do not change this figure.
                Me.sheet.Range(Cella).Number = zR.outINV.ggTotaliRiscaldamento
            Else
                Me.sheet.Range(Cella).Number = zR.outINV.ggTotaliRaffrescamento
            End If
            nCol += 1


            'scrivo - T int media mensile
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' Temperature and the H coefficients get "-" on the totals row. Only day counts and Q
            ' energies have seasonal totals.
            Me.sheet.Range(Cella).Text = "-"
            nCol += 1

            'scrivo - Hd
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            Me.sheet.Range(Cella).Text = "-"
            nCol += 1

            'scrivo - Qd
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                ' Every Q column takes its seasonal value from the results object for the mode.
                ' The totals are not added up from the month cells.
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.Qd_Stagionale
            Else
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.Qd_Stagionale
            End If
            nCol += 1

            'scrivo - Hg
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            Me.sheet.Range(Cella).Text = "-"
            nCol += 1

            'scrivo - Qg
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            If boolRISC Then
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.Qg_Stagionale
            Else
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.Qg_Stagionale
            End If
            nCol += 1


            'scrivo - Hu
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            Me.sheet.Range(Cella).Text = "-"
            nCol += 1

            'scrivo - Qu
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.Qu_Stagionale
            Else
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.Qu_Stagionale
            End If
            nCol += 1

            'scrivo - Ha
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            Me.sheet.Range(Cella).Text = "-"
            nCol += 1

            'scrivo - Qa
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.Qa_Stagionale
            Else
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.Qa_Stagionale
            End If

            nCol += 1


            'scrivo - Qr
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            If boolRISC Then
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.Qr_Stagionale
            Else
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.Qr_Stagionale
            End If
            nCol += 1

            'scrivo - QH_tr
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            If boolRISC Then
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.QH_tr_Stagionale
            Else
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.QC_tr_Stagionale
            End If
            nCol += 1

            'scrivo - Hv_SP
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            Me.sheet.Range(Cella).Text = "-"
            nCol += 1

            'scrivo - QHoCv_SP
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.QHv_RIF_Stagionale
            Else
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.QCv_RIF_Stagionale
            End If
            nCol += 1

            'scrivo - QH_SP
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiH.QH_ht_RIF_Stagionale
            Else
                Me.sheet.Range(Cella).Number = zR.outINV.risultatiC.QC_ht_RIF_Stagionale
            End If
            nCol += 1
            '-----------------------------------------------
            'inserisco UNA riga di mezzo - TRA L'ULTIMA ANNO E IL CAMBIO PAGINA
            nRiga += 1
            ' A blank row in the "Normale" style separates this zone's table from what follows.
            ' The extra increment afterward leaves nRiga just past it.
            sheet.InsertRow(nRiga, 1, Syncfusion.XlsIO.ExcelInsertOptions.FormatAsBefore)
            Me.sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = Me.workbook.Styles("Normale")
            '------------------------------------------------
            nRiga += 1
            ' Any value above zero makes the next zone copy the template range before writing.
            nC += 1
        Next

    End Sub

End Class
