' Fills the abacus grid with measured structures, grouped by building, property unit, zone and
' room, with one section for each checked filter button. Values come from the form's sommaPer...
' dictionaries, which map a group key to name/value pairs, and from the numeroPer... lookups; this
' method only reads them. pOrdine sets the sort inside each group and the arrow shown in the
' header, and pEsci stops the redraw. rigaNow tracks the next row to write, and row 0 is kept for
' the column headers, which are written last.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi

Partial Public Class frmDispersioni
    Inherits RensaTra.LogicalForm

    Private Sub Abaco_MostraValori()
        ' With errors resumed, a failed lookup or cell write skips only that statement, so the
        ' grid is still finished and shown.
        On Error Resume Next

        If grigliaAbaco Is Nothing Then Exit Sub
        If pEsci Then Exit Sub

        ' BeginUpdate suspends repainting while hundreds of cell writes happen, and EndUpdate at
        ' the end paints once.
        grigliaAbaco.BeginUpdate()

        'definisco alcuni stili per i bordi delle tabelle.
        Dim bordo As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(187, 194, 203))
        Dim bordoDoppio As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(144, 145, 146))

        ' Each group header merges columns 1 and 2, so old merges must be dropped first or they
        ' would cover rows that now hold structures.
        grigliaAbaco.CoveredRanges.Clear()
        grigliaAbaco.Font = New Font("segoe ui", 8)
        ' The row count restarts from zero and grows by one before each write, so it always
        ' matches the last filled row.
        grigliaAbaco.RowCount = 0

        'questo oggetto conterrà il totale complessivo delle strutture dell'edificio
        Dim tstrutture As Integer
        ' Starts at 1 because row 0 is the header row filled after all sections.
        Dim rigaNow As Integer = 1  'indice di riga dentro all'oggetto griglia.

        Dim collezioneValoriOrdinati As IEnumerable(Of KeyValuePair(Of String, Double)) = Nothing

        ' The four filter blocks are independent, so checking several appends their sections in
        ' this order: building, unit, zone, room.
        If btnFiltro_Edificio.Checked Then
            For Each kvp In sommaPerEdificio
                'riga descrizione dell'edificio.
                grigliaAbaco.RowCount += 1
                ' The group key is resolved to the building's name, and the count is the number of
                ' structures in that group.
                grigliaAbaco(rigaNow, 1).Text = ClGlobal.edificio.Edifici.Find(kvp.Key).Nome & String.Format(" [{0} strutture]", kvp.Value.Count)
                grigliaAbaco(rigaNow, 1).Font.Bold = True
                ' The merged cell lets the bold title span the name column and column 2, and it
                ' takes a stronger bottom border.
                grigliaAbaco.CoveredRanges.Add(GridRangeInfo.Cells(rigaNow, 1, rigaNow, 2))
                grigliaAbaco(rigaNow, 1).Borders.Bottom = bordoDoppio
                rigaNow += 1

                'inserisco l'ordinamento dei valori e assegno la collezione (questa volta di locali dell'edificio).
                Select Case pOrdine
                    ' The chosen order is applied freshly for each group, so sorting never mixes
                    ' rows across groups.
                    Case ESORT.nomeasc
                        collezioneValoriOrdinati = kvp.Value.OrderBy(Function(s) s.Key)
                    Case ESORT.nomedesc
                        collezioneValoriOrdinati = kvp.Value.OrderByDescending(Function(s) s.Key)
                    Case ESORT.valoreasc
                        collezioneValoriOrdinati = kvp.Value.OrderBy(Function(s) s.Value)
                    Case ESORT.valoredesc
                        collezioneValoriOrdinati = kvp.Value.OrderByDescending(Function(s) s.Value)
                End Select

                'popolo la griglia con gli oggetti creati in precedenza.
                For Each item In collezioneValoriOrdinati
                    ' Column 2 holds the count looked up by group key and then structure name, and
                    ' column 3 holds the summed measure.
                    grigliaAbaco.RowCount += 1
                    grigliaAbaco(rigaNow, 1).Text = String.Format("▪ {0}", item.Key)
                    grigliaAbaco(rigaNow, 2).CellValue = numeroPerEdificio(kvp.Key)(item.Key)
                    grigliaAbaco(rigaNow, 3).CellValue = item.Value
                    ' Counts one for each listed row, so a structure shown under two checked
                    ' filters is counted twice in the header total.
                    tstrutture += 1
                    rigaNow += 1
                Next
            Next
        End If

        If btnFiltro_UI.Checked Then
            For Each kvp In sommaPerUI
                'riga descrizione dell'unità immobiliare.
                grigliaAbaco.RowCount += 1
                ' Same layout as the building section, but the title comes from the property unit
                ' found by key.
                grigliaAbaco(rigaNow, 1).Text = ClGlobal.edificio.UnitàImmobiliari.Find(kvp.Key).Nome & String.Format(" [{0} strutture]", kvp.Value.Count)
                grigliaAbaco(rigaNow, 1).Font.Bold = True
                grigliaAbaco.CoveredRanges.Add(GridRangeInfo.Cells(rigaNow, 1, rigaNow, 2))
                grigliaAbaco(rigaNow, 1).Borders.Bottom = bordoDoppio
                rigaNow += 1

                'inserisco l'ordinamento dei valori e assegno la collezione.
                Select Case pOrdine
                    Case ESORT.nomeasc
                        collezioneValoriOrdinati = kvp.Value.OrderBy(Function(s) s.Key)
                    Case ESORT.nomedesc
                        collezioneValoriOrdinati = kvp.Value.OrderByDescending(Function(s) s.Key)
                    Case ESORT.valoreasc
                        collezioneValoriOrdinati = kvp.Value.OrderBy(Function(s) s.Value)
                    Case ESORT.valoredesc
                        collezioneValoriOrdinati = kvp.Value.OrderByDescending(Function(s) s.Value)
                End Select

                'popolo la griglia con gli oggetti creati in precedenza.
                For Each item In collezioneValoriOrdinati
                    grigliaAbaco.RowCount += 1
                    grigliaAbaco(rigaNow, 1).Text = String.Format("▪ {0}", item.Key)
                    grigliaAbaco(rigaNow, 2).CellValue = numeroPerUI(kvp.Key)(item.Key)
                    grigliaAbaco(rigaNow, 3).CellValue = item.Value
                    tstrutture += 1
                    rigaNow += 1
                Next
            Next
        End If

        If btnFiltro_Zone.Checked Then
            For Each kvp In sommaPerZona
                'riga descrizione della zona.
                grigliaAbaco.RowCount += 1
                ' Zone keys are already readable, so they are used directly as the title with no
                ' lookup.
                grigliaAbaco(rigaNow, 1).Text = kvp.Key & String.Format(" [{0} strutture]", kvp.Value.Count)
                grigliaAbaco(rigaNow, 1).Font.Bold = True
                grigliaAbaco.CoveredRanges.Add(GridRangeInfo.Cells(rigaNow, 1, rigaNow, 2))
                grigliaAbaco(rigaNow, 1).Borders.Bottom = bordoDoppio
                rigaNow += 1

                'inserisco l'ordinamento dei valori e assegno la collezione.
                Select Case pOrdine
                    Case ESORT.nomeasc
                        collezioneValoriOrdinati = kvp.Value.OrderBy(Function(s) s.Key)
                    Case ESORT.nomedesc
                        collezioneValoriOrdinati = kvp.Value.OrderByDescending(Function(s) s.Key)
                    Case ESORT.valoreasc
                        collezioneValoriOrdinati = kvp.Value.OrderBy(Function(s) s.Value)
                    Case ESORT.valoredesc
                        collezioneValoriOrdinati = kvp.Value.OrderByDescending(Function(s) s.Value)
                End Select

                'popolo la griglia con gli oggetti creati in precedenza.
                For Each item In collezioneValoriOrdinati
                    grigliaAbaco.RowCount += 1
                    grigliaAbaco(rigaNow, 1).Text = String.Format("▪ {0}", item.Key)
                    grigliaAbaco(rigaNow, 2).CellValue = numeroPerZona(kvp.Key)(item.Key)
                    grigliaAbaco(rigaNow, 3).CellValue = item.Value
                    tstrutture += 1
                    rigaNow += 1
                Next
            Next
        End If

        If btnFiltro_Locali.Checked Then
            For Each kvp In sommaPerLocale
                'riga descrizione del locale.
                grigliaAbaco.RowCount += 1
                ' Room keys are printed as they are, like zones.
                grigliaAbaco(rigaNow, 1).Text = kvp.Key & String.Format(" [{0} strutture]", kvp.Value.Count)
                grigliaAbaco(rigaNow, 1).Font.Bold = True
                grigliaAbaco.CoveredRanges.Add(GridRangeInfo.Cells(rigaNow, 1, rigaNow, 2))
                grigliaAbaco(rigaNow, 1).Borders.Bottom = bordoDoppio
                rigaNow += 1

                'inserisco l'ordinamento dei valori e assegno la collezione.
                Select Case pOrdine
                    Case ESORT.nomeasc
                        collezioneValoriOrdinati = kvp.Value.OrderBy(Function(s) s.Key)
                    Case ESORT.nomedesc
                        collezioneValoriOrdinati = kvp.Value.OrderByDescending(Function(s) s.Key)
                    Case ESORT.valoreasc
                        collezioneValoriOrdinati = kvp.Value.OrderBy(Function(s) s.Value)
                    Case ESORT.valoredesc
                        collezioneValoriOrdinati = kvp.Value.OrderByDescending(Function(s) s.Value)
                End Select

                'popolo la griglia con gli oggetti creati in precedenza.
                For Each item In collezioneValoriOrdinati
                    grigliaAbaco.RowCount += 1
                    grigliaAbaco(rigaNow, 1).Text = String.Format("▪ {0}", item.Key)
                    grigliaAbaco(rigaNow, 2).CellValue = numeroPerLocale(kvp.Key)(item.Key)
                    grigliaAbaco(rigaNow, 3).CellValue = item.Value
                    tstrutture += 1
                    rigaNow += 1
                Next
            Next
        End If

        'ho terminato la ricerca e genero le intestazioni.
        If rigaNow > 0 Then
            ' rigaNow is always one past the last written row, so this keeps exactly the filled
            ' rows; for example, one group with two structures gives header 1, items 2–3, rigaNow
            ' 4, RowCount 3.
            grigliaAbaco.RowCount = rigaNow - 1
        End If

        'creo il bordo sinistro.
        For i As Integer = 0 To grigliaAbaco.RowCount
            ' The loop runs to RowCount inclusive, so the header row and every data row get a left
            ' border, with a darker one on the header.
            If i = 0 Then    'prima riga della tabella
                grigliaAbaco(i, 1).Borders.Left = bordoDoppio
            Else
                grigliaAbaco(i, 1).Borders.Left = bordo
            End If
        Next

        ' N0 adds culture thousands separators, for example 1234 becomes "1,234" in an English
        ' culture.
        grigliaAbaco(0, 1).Text = $"Strutture [{tstrutture.ToString("N0")}]"
        grigliaAbaco(0, 3).Text = "Misura [m²/m]"

        'aggiungo le icone di ordinamento in caso serva.
        Select Case pOrdine
            ' Name sorts mark the Strutture column and value sorts mark the Misura column,
            ' matching the key the sort above used.
            Case ESORT.nomeasc
                grigliaAbaco(0, 1).Text &= " ↑"
            Case ESORT.nomedesc
                grigliaAbaco(0, 1).Text &= " ↓"
            Case ESORT.valoreasc
                grigliaAbaco(0, 3).Text &= " ↑"
            Case ESORT.valoredesc
                grigliaAbaco(0, 3).Text &= " ↓"
        End Select

        ' Paint happens only after EndUpdate; Visible and Refresh make sure the rebuilt grid shows
        ' at once.
        grigliaAbaco.EndUpdate()
        grigliaAbaco.Visible = True
        grigliaAbaco.Refresh()
    End Sub

End Class
