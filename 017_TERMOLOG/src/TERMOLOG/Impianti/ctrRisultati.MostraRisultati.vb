' Fills the results panel of a heating system from the already computed plant (pImpianto) and
' building (pEdificio). It first shows or hides the panel, radiator, fan-coil and manifold sheets
' according to which element types the plant contains. Outside DEMO mode it sums nominal and
' ventilation power, reads pump data from the generator, and rebuilds the radiator, fan-coil and
' radiant-panel grids level by level, one header row per level followed by one row per element.
' Last, it lists the objects whose flow velocity falls outside the allowed range. The method only
' reads calculated values, so the plant calculation must already have run.
Imports TERMOLOG.Archivi
Imports Termolog.WordProcessor
Imports System.Linq
Imports TXTextControl
Imports Termolog.Strumenti
Imports Syncfusion.Windows.Forms

Namespace TERMOLOG.Impianti

    Partial Public Class ctrRisultati
        Inherits System.Windows.Forms.UserControl

#Region " Risultati "
        Public Sub MostraRisultati()

            ' Any runtime error jumps to the next statement. A failing step, such as a room lookup
            ' that finds nothing, leaves that cell or field as it was and the rest of the method
            ' still runs.
            On Error Resume Next
            Dim i As Integer
            Dim eVisibile As Boolean

            ' Each of the four blocks uses the same presence flag for the sheet, its panel, the
            ' tree node and a "1"/"0" Tag. A plant with no panels hides all four of its panel
            ' views at once.
            eVisibile = pImpianto.HaElemento(clClasseBase.E_TIPO_OGGETTO.PANNELLO)
            foglioPann.Visible = eVisibile
            PanelPannelli.Visible = eVisibile
            PanelPAN.Tag = IIf(eVisibile = True, "1", "0")
            Node3.Visible = eVisibile

            eVisibile = pImpianto.HaElemento(clClasseBase.E_TIPO_OGGETTO.RADIATORE)
            foglioRad.Visible = eVisibile
            PanelRadiatori.Visible = eVisibile
            PanelRAD.Tag = IIf(eVisibile = True, "1", "0")
            Node2.Visible = eVisibile

            eVisibile = pImpianto.HaElemento(clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE)
            foglioVentil.Visible = eVisibile
            PanelVentilo.Visible = eVisibile
            PanelVENT.Tag = IIf(eVisibile = True, "1", "0")
            Node4.Visible = eVisibile

            eVisibile = pImpianto.HaElemento(clClasseBase.E_TIPO_OGGETTO.COLLETTORE)
            foglioColl.Visible = eVisibile
            PanelCollettori.Visible = eVisibile
            PanelBIL.Tag = IIf(eVisibile = True, "1", "0")
            Node5.Visible = eVisibile

            ' Only the radiator, panel and fan-coil nodes get a count in their second cell; the
            ' manifold node (Node5) is shown or hidden but gets no count.
            Node2.Cells(1).Text = pImpianto.ContaElemento(clClasseBase.E_TIPO_OGGETTO.RADIATORE).ToString()
            Node3.Cells(1).Text = pImpianto.ContaElemento(clClasseBase.E_TIPO_OGGETTO.PANNELLO).ToString()
            Node4.Cells(1).Text = pImpianto.ContaElemento(clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE).ToString()

            Dim dictRad As SortedList(Of String, List(Of clRadiatore))
            Dim dictVeni As SortedList(Of String, List(Of clVentilconvettore))
            Dim dictPann As SortedList(Of String, List(Of clPannello))
            Dim pRad As clRadiatore
            Dim pVen As clVentilconvettore
            Dim pPan As clPannello
            Dim locale As String
            Dim WattRadiatori As Double
            Dim WattVentilazione As Double

            Dim lCalcSup As Double
            Dim lCalcInf As Double
            Dim lCalcLat As Double
            Dim lCent As Double

            ''''
            '
            '	SCALDANTI
            '
            ''''

            'ottengo la lista dei radiatori e ventilconvettori, e la lista dei pannelli
            If DEMO Then

                ' In DEMO mode every numeric result is replaced by the text "DEMO" and no
                ' calculated value is read.
                txtPotenzaTermica.Text = "DEMO"
                txtPv.Text = "DEMO"
                txtPTot.Text = "DEMO"
                txtVasoEspansione.Text = "DEMO"
                txtPrevalenzaPompa.Text = "DEMO"
                txtPortataPompa.Text = "DEMO"

                ' The panel sheet is cut to a single placeholder row, with zeros in columns 2 to
                ' 5.
                foglioPann.RowCount = 1
                foglioPann(foglioPann.RowCount, 1).Text = "DEMO"
                foglioPann(foglioPann.RowCount, 2).CellValue = 0
                foglioPann(foglioPann.RowCount, 3).CellValue = 0
                foglioPann(foglioPann.RowCount, 4).CellValue = 0
                foglioPann(foglioPann.RowCount, 5).CellValue = 0

                ListView1.Items.Clear()
                lblVelocitaTubi.Text = ""

                txtVelocitaMAX.Text = "DEMO"
                txtVelocitaMIN.Text = "DEMO"

            Else

                ' Outside DEMO the expansion vessel size is shown with thousands separators and
                ' two decimals, e.g. 1234.5 becomes "1,234.50".
                txtVasoEspansione.Text = Format(pImpianto.VasoCalcolato, "#,##0.00")


                ' Emptying the grids first means every call rebuilds the rows from scratch instead
                ' of appending to the previous results.
                foglioPann.RowCount = 0
                foglioRad.RowCount = 0

                ' These lists group radiators, fan-coils and panels by the GUID of their room. A
                ' room key is created the first time one of its elements is met.
                dictRad = New SortedList(Of String, List(Of clRadiatore))
                dictVeni = New SortedList(Of String, List(Of clVentilconvettore))
                dictPann = New SortedList(Of String, List(Of clPannello))
                WattRadiatori = 0

                'raccolgo per locale radiatori, ventilconvettori e pannelli
                For i = 1 To pImpianto.collOggetti.Count
                    ' Pump head and flow come from the generator's calculation. If more than one
                    ' object is a generator, the last one in the collection sets the text.
                    If pImpianto.collOggetti(i - 1).isGeneratore Then
                        txtPrevalenzaPompa.Text = Format(pImpianto.collOggetti(i - 1).istanzaCalcolo.PerditaTot, "#,##0.0")
                        txtPortataPompa.Text = Format(pImpianto.collOggetti(i - 1).istanzaCalcolo.Portata, "#,##0.0")
                    End If
                    If pImpianto.collOggetti(i - 1).isRadiatore Then
                        pRad = pImpianto.collOggetti(i - 1)
                        locale = pRad.GUID_Locale
                        If Not dictRad.ContainsKey(locale) Then
                            dictRad.Add(locale, New List(Of clRadiatore))
                        End If
                        dictRad(locale).Add(pRad)

                        ' Each emitter's power is split in two: the share without ventilation goes
                        ' into WattRadiatori and the ventilation share into WattVentilazione. Watt
                        ' 1200 with WattVentilazione 200 adds 1000 and 200.
                        WattRadiatori += pRad.Watt - pRad.WattVentilazione
                        WattVentilazione += pRad.WattVentilazione
                    End If
                    If pImpianto.collOggetti(i - 1).isVentilConvettore Then
                        pVen = pImpianto.collOggetti(i - 1)
                        locale = pVen.GUID_Locale
                        If Not dictVeni.ContainsKey(locale) Then
                            dictVeni.Add(locale, New List(Of clVentilconvettore))
                        End If
                        dictVeni(locale).Add(pVen)

                        WattRadiatori += pVen.Watt - pVen.WattVentilazione
                        WattVentilazione += pVen.WattVentilazione
                    End If
                    If pImpianto.collOggetti(i - 1).isPannello Then
                        pPan = pImpianto.collOggetti(i - 1)
                        locale = pPan.GUID_Locale
                        If Not dictPann.ContainsKey(locale) Then dictPann.Add(locale, New List(Of clPannello))
                        dictPann(locale).Add(pPan)

                        WattRadiatori += pPan.Watt - pPan.WattVentilazione
                        WattVentilazione += pPan.WattVentilazione
                    End If
                Next

                ' When the rooms have no ventilation load, the heating and ventilation boxes show
                ' "-" and the total equals the emitter sum alone. Otherwise the total is the sum
                ' of both, e.g. 1000 + 200 = "1,200.0".
                If pImpianto.collLocali.WattTotaliVentilazione = 0 Then
                    txtPotenzaTermica.Text = "-"
                    txtPv.Text = "-"
                    txtPTot.Text = WattRadiatori.ToString("N1")
                Else
                    txtPotenzaTermica.Text = WattRadiatori.ToString("N1")
                    txtPv.Text = WattVentilazione.ToString("N1")
                    txtPTot.Text = (WattRadiatori + WattVentilazione).ToString("N1")
                End If


                ''''
                '
                ' Scrittura dati Radiatori su foglione
                '
                ''''
                foglioRad.BeginUpdate()
                ' BeginUpdate keeps the grid from repainting while the rows are added. EndUpdate
                ' and Refresh further down show the finished radiator sheet in one pass.
                foglioRad.RowCount = 0
                foglioRad.DisplayHorizontalLines = True
                foglioRad.DisplayVerticalLines = False

                Dim eta As Single
                ' Levels are walked in building order, so rows are grouped by level and not by
                ' room.
                For livello = 0 To pEdificio.Livelli.Count - 1

                    With foglioRad
                        Dim lstRadLivello As List(Of clRadiatore) = pImpianto.collOggetti.GetRadiatori(False, pEdificio.Livelli(livello).Nome)
                        ' A level without radiators is skipped, so it gets no header row.
                        If lstRadLivello.Count = 0 Then Continue For

                        ' The header row holds only the level name in column 1. It is marked apart
                        ' from element rows by a dashed bottom border, the chLivello height and
                        ' bottom alignment.
                        .RowCount += 1
                        foglioRad.Item(foglioRad.RowCount, 1).Text = pEdificio.Livelli(livello).Nome
                        foglioRad.RowStyles(foglioRad.RowCount).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Grid.GridBorderStyle.DashDotDot, Color.Gray, Grid.GridBorderWeight.Medium)
                        foglioRad.RowHeights(foglioRad.RowCount) = chLivello
                        foglioRad.RowStyles(foglioRad.RowCount).VerticalAlignment = Grid.GridVerticalAlignment.Bottom

                        For Each pRadLivello As clRadiatore In lstRadLivello

                            ' Columns 10 to 13 show the values that lCent, lCalcLat, lCalcInf and
                            ' lCalcSup hold after this call, which is given the plant height.
                            pRadLivello.GetCoefficienti(lCent, lCalcLat, lCalcInf, lCalcSup, pImpianto.Altezza)

                            ' A radiator with no room GUID is labelled "non assegnato"; otherwise
                            ' the room's name is looked up in the plant's room list.
                            .RowCount += 1
                            If pRadLivello.GUID_Locale = "" Then
                                foglioRad(foglioRad.RowCount, 1).Text = "non assegnato"
                            Else
                                foglioRad(foglioRad.RowCount, 1).Text = pImpianto.collLocali.Find(pRadLivello.GUID_Locale).NomeLocale
                            End If
                            foglioRad(foglioRad.RowCount, 2).CellValue = pRadLivello.codice
                            foglioRad(foglioRad.RowCount, 3).CellValue = pRadLivello.numElementi.ToString("N0")      'cnt (numer elementi)
                            foglioRad(foglioRad.RowCount, 4).CellValue = pRadLivello.Percentuale.ToString("N0")     'DfRel (percentuale fattorale di correzione)
                            foglioRad(foglioRad.RowCount, 5).CellValue = pRadLivello.Maggiorazione.ToString("N0")   'DfAdd (maggiorazione)
                            foglioRad(foglioRad.RowCount, 6).CellValue = pRadLivello.Watt.ToString("N0")           'W (potenza nominale)
                            foglioRad(foglioRad.RowCount, 7).CellValue = pRadLivello.WattGenerati.ToString("N0") 'W_add (potenza generata)
                            ' eta is generated power as a percentage of nominal power, and 0 when
                            ' the nominal power is 0, which avoids dividing by zero. Watt 1000
                            ' with WattGenerati 1150 gives 115.
                            eta = If(pRadLivello.Watt = 0, 0, 100 * pRadLivello.WattGenerati / pRadLivello.Watt) '(potenza generata / potenza nominale= 100% + maggiorazione
                            foglioRad(foglioRad.RowCount, 8).CellValue = eta.ToString("0") 'W_add/Watt  = 100% + maggiorazione
                            'rendimento
                            If eta > 0 AndAlso eta < 100 Then
                                foglioRad(foglioRad.RowCount, 8).TextColor = warn
                            ElseIf eta > 0 AndAlso eta > 200 Then
                                foglioRad(foglioRad.RowCount, 8).TextColor = hot
                            End If
                            foglioRad(foglioRad.RowCount, 8).Font.Bold = True
                            'x algoritmo nuovo:
                            foglioRad(foglioRad.RowCount, 9).CellValue = pRadLivello.Larghezza.ToString("N0")    'Lw (larghezza totale)

                            foglioRad(foglioRad.RowCount, 10).CellValue = lCent.ToString("N3")      'cent (passo)
                            foglioRad(foglioRad.RowCount, 11).CellValue = lCalcInf.ToString("N3")   'L (lunghezza di calcolo inferire)
                            foglioRad(foglioRad.RowCount, 12).CellValue = lCalcLat.ToString("N3")   'L (lunghezza di calcolo laterali)
                            foglioRad(foglioRad.RowCount, 13).CellValue = lCalcSup.ToString("N3")   'L (lunghezza di calcolo superiore)
                            foglioRad(foglioRad.RowCount, 14).CellValue = pRadLivello.istanzaCalcolo.Portata.ToString("N1") 'portata
                            foglioRad(foglioRad.RowCount, 15).CellValue = pRadLivello.istanzaCalcolo.PerditaUnitaria.ToString("N1") 'DP (perdita di carico riferita al singolo elemento)
                            foglioRad(foglioRad.RowCount, 16).CellValue = pRadLivello.istanzaDisegno.Tf.ToString("N0") 'tf (temp. mandata)
                            foglioRad(foglioRad.RowCount, 17).CellValue = pRadLivello.istanzaDisegno.DeltaTemp.ToString("N0") 'DT (delta temp.)
                            ' The radiator GUID sits in the Tag of the first cell, so a row can be
                            ' traced back to its object.
                            foglioRad(foglioRad.RowCount, 1).Tag = pRadLivello.GUID

                            ' The icon in the element-count cell shows whether the pitch is
                            ' imposed (image 0) or calculated (image 1).
                            If pRadLivello.ImponiPasso Then
                                foglioRad(foglioRad.RowCount, 3).ImageIndex = 0
                            Else
                                foglioRad(foglioRad.RowCount, 3).ImageIndex = 1
                            End If

                            ' The three power columns get a light grey background so they stand
                            ' out from the hydraulic data.
                            foglioRad(foglioRad.RowCount, 6).BackColor = Color.FromArgb(240, 240, 240)
                            foglioRad(foglioRad.RowCount, 7).BackColor = Color.FromArgb(240, 240, 240)
                            foglioRad(foglioRad.RowCount, 8).BackColor = Color.FromArgb(240, 240, 240)

                            ' Larghezza is compared with LMax times 1000, so LMax 1.5 gives a
                            ' limit of 1500. The check runs only when both values are positive and
                            ' the element asks for this warning.
                            If pRadLivello.AvvisaSeLMax Then
                                If pRadLivello.LMax > 0 AndAlso pRadLivello.Larghezza > 0 AndAlso pRadLivello.Larghezza > 1000 * pRadLivello.LMax Then
                                    foglioRad(foglioRad.RowCount, 18).CellValue = My.Resources.Fuori_misura_max
                                    foglioRad.RowStyles(foglioRad.RowCount).BackColor = Color.Yellow
                                End If
                            End If

                            ' The too-many-elements warning also writes to column 18. If both
                            ' checks fail, this message overwrites the width one, and the row
                            ' stays yellow.
                            If pRadLivello.AvvisaSeNumMax Then
                                If pRadLivello.numElementi > pRadLivello.NumElementiMax AndAlso pRadLivello.numElementi > 0 AndAlso pRadLivello.NumElementiMax > 0 Then
                                    foglioRad(foglioRad.RowCount, 18).CellValue = My.Resources.Troppi_elementi
                                    foglioRad.RowStyles(foglioRad.RowCount).BackColor = Color.Yellow
                                End If
                            End If
                        Next

                    End With
                Next

                foglioRad.EndUpdate()
                foglioRad.Refresh()


                ''''
                '
                ' Scrittura dati Ventilconvettori su foglione
                '
                ''''
                foglioVentil.RowCount = 0
                foglioVentil.DisplayHorizontalLines = True
                foglioVentil.DisplayVerticalLines = False

                ' The fan-coil sheet is built with the same level and header layout as the
                ' radiator sheet, but without BeginUpdate/EndUpdate.
                For livello = 0 To pEdificio.Livelli.Count - 1

                    With foglioVentil

                        Dim lstVeniLivello As List(Of clVentilconvettore) = pImpianto.collOggetti.GetVentilConvettori(False, pEdificio.Livelli(livello).Nome)
                        If lstVeniLivello.Count = 0 Then Continue For

                        .RowCount += 1
                        foglioVentil(foglioVentil.RowCount, 1).Text = pEdificio.Livelli(livello).Nome
                        foglioVentil.RowStyles(foglioVentil.RowCount).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Grid.GridBorderStyle.DashDotDot, Color.Gray, Grid.GridBorderWeight.Medium)
                        ' In the header row, cells from column 2 to the last column are merged, so
                        ' only the level name shows in that row.
                        foglioVentil.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(foglioVentil.RowCount, 2, foglioVentil.RowCount, foglioVentil.ColCount))
                        foglioVentil.RowHeights(foglioVentil.RowCount) = chLivello
                        foglioVentil.RowStyles(foglioVentil.RowCount).VerticalAlignment = Grid.GridVerticalAlignment.Bottom


                        For Each pVentiLivello As clVentilconvettore In lstVeniLivello
                            .RowCount += 1
                            If pVentiLivello.GUID_Locale = "" Then
                                foglioVentil(foglioVentil.RowCount, 1).Text = "non assegnato"
                            Else
                                foglioVentil(foglioVentil.RowCount, 1).Text = pImpianto.collLocali.Find(pVentiLivello.GUID_Locale).NomeLocale
                            End If
                            foglioVentil(foglioVentil.RowCount, 2).CellValue = pVentiLivello.codice
                            foglioVentil(foglioVentil.RowCount, 2).HorizontalAlignment = Grid.GridHorizontalAlignment.Center
                            ' Count, percentage and increment are stored as raw values here, not
                            ' as formatted text as on the radiator sheet.
                            foglioVentil(foglioVentil.RowCount, 3).CellValue = pVentiLivello.numElementi
                            foglioVentil(foglioVentil.RowCount, 4).CellValue = pVentiLivello.Percentuale
                            foglioVentil(foglioVentil.RowCount, 5).CellValue = pVentiLivello.Maggiorazione
                            foglioVentil(foglioVentil.RowCount, 6).CellValue = pVentiLivello.Watt.ToString("#,##0")
                            foglioVentil(foglioVentil.RowCount, 7).CellValue = pVentiLivello.WattGenerati.ToString("#,##0")
                            ' Same generated-to-nominal percentage and colour bands as for
                            ' radiators: 0 when Watt is 0, warn below 100, hot above 200.
                            eta = If(pVentiLivello.Watt = 0, 0, 100 * pVentiLivello.WattGenerati / pVentiLivello.Watt) '(potenza generata / potenza nominale= 100% + maggiorazione
                            foglioVentil(foglioVentil.RowCount, 8).CellValue = eta.ToString("0") 'W_add/Watt  = 100% + maggiorazione
                            'rendimento
                            If eta > 0 AndAlso eta < 100 Then
                                foglioVentil(foglioVentil.RowCount, 8).TextColor = warn
                            ElseIf eta > 0 AndAlso eta > 200 Then
                                foglioVentil(foglioVentil.RowCount, 8).TextColor = hot
                            End If
                            foglioVentil(foglioVentil.RowCount, 8).Font.Bold = True

                            foglioVentil(foglioVentil.RowCount, 9).CellValue = pVentiLivello.istanzaCalcolo.Portata.ToString("N1")
                            foglioVentil(foglioVentil.RowCount, 10).CellValue = pVentiLivello.istanzaCalcolo.PerditaTot.ToString("N1")
                            foglioVentil(foglioVentil.RowCount, 11).CellValue = pVentiLivello.istanzaDisegno.Tf.ToString("N1")
                            foglioVentil(foglioVentil.RowCount, 12).CellValue = pVentiLivello.istanzaDisegno.DeltaTemp.ToString("N1")

                            foglioVentil(foglioVentil.RowCount, 6).BackColor = Color.FromArgb(240, 240, 240)
                            foglioVentil(foglioVentil.RowCount, 7).BackColor = Color.FromArgb(240, 240, 240)
                            foglioVentil(foglioVentil.RowCount, 8).BackColor = Color.FromArgb(240, 240, 240)

                            ' On this sheet the count icon depends on whether numElementi is zero,
                            ' not on an imposed pitch.
                            If pVentiLivello.numElementi = 0 Then
                                foglioVentil(foglioVentil.RowCount, 3).ImageIndex = 0
                            Else
                                foglioVentil(foglioVentil.RowCount, 3).ImageIndex = 1
                            End If

                            ' The width and count checks match the radiator ones, but the message
                            ' goes to column 13. A count warning overwrites a width warning.
                            If pVentiLivello.AvvisaSeLMax Then
                                If pVentiLivello.Larghezza > 1000 * pVentiLivello.LMax And pVentiLivello.LMax > 0 And pVentiLivello.Larghezza > 0 Then
                                    foglioVentil(foglioVentil.RowCount, 13).CellValue = My.Resources.Fuori_misura_max
                                    foglioVentil.RowStyles(foglioVentil.RowCount).BackColor = Color.Yellow
                                End If
                            End If
                            If pVentiLivello.AvvisaSeNumMax Then
                                If pVentiLivello.numElementi > pVentiLivello.NumElementiMax And pVentiLivello.numElementi > 0 And pVentiLivello.NumElementiMax > 0 Then
                                    foglioVentil(foglioVentil.RowCount, 13).CellValue = My.Resources.Troppi_elementi
                                    foglioVentil.RowStyles(foglioVentil.RowCount).BackColor = Color.Yellow
                                End If
                            End If

                        Next
                    End With
                Next

                ''''
                '
                ' Scrittura dati pannelli radianti su foglione
                '
                ''''
                foglioPann.RowCount = 0
                foglioPann.DisplayHorizontalLines = True
                foglioPann.DisplayVerticalLines = False

                ' Panels use the same per-level layout, but the header row is merged across every
                ' column, including column 1.
                For livello = 0 To pEdificio.Livelli.Count - 1

                    With foglioPann

                        Dim lstPanLivello As List(Of clPannello) = pImpianto.collOggetti.GetPannelli(False, pEdificio.Livelli(livello).Nome)
                        If lstPanLivello.Count = 0 Then Continue For

                        .RowCount += 1
                        foglioPann(foglioPann.RowCount, 1).Text = pEdificio.Livelli(livello).Nome
                        foglioPann.RowStyles(foglioPann.RowCount).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Grid.GridBorderStyle.DashDotDot, Color.Gray, Grid.GridBorderWeight.Medium)
                        foglioPann.RowHeights(foglioPann.RowCount) = chLivello
                        foglioPann.RowStyles(foglioPann.RowCount).VerticalAlignment = Grid.GridVerticalAlignment.Bottom
                        ' Merging starts at column 1, so the level name fills the whole header
                        ' row.
                        foglioPann.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(foglioPann.RowCount, 1, foglioPann.RowCount, foglioPann.ColCount))

                        For Each pPanInLivello As clPannello In lstPanLivello
                            .RowCount += 1

                            ' The pipe length shown in column 6 is the panel's own calculation
                            ' length plus that of every supply line. 80 m with supply lines of 3.5
                            ' m and 4 m gives 87.5.
                            Dim lunghezzaTotAdduzioni As Single = 0
                            For a As Integer = 0 To pPanInLivello.CollAdduzioni.Count - 1
                                lunghezzaTotAdduzioni += pPanInLivello.CollAdduzioni.Item(a).istanzaCalcolo.LunghezzaDiCalcolo
                            Next

                            If pPanInLivello.GUID_Locale = "" Then
                                foglioPann(foglioPann.RowCount, 1).Text = "non assegnato"
                            Else
                                foglioPann(foglioPann.RowCount, 1).Text = pImpianto.collLocali.Find(pPanInLivello.GUID_Locale).NomeLocale
                            End If
                            ' Room name and the notes in column 19 are kept on one line and cut
                            ' with an ellipsis, so long texts do not grow the row.
                            foglioPann(foglioPann.RowCount, 1).WrapText = False
                            foglioPann(foglioPann.RowCount, 1).Trimming = StringTrimming.EllipsisWord


                            foglioPann(foglioPann.RowCount, 2).CellValue = pPanInLivello.codice
                            foglioPann(foglioPann.RowCount, 2).HorizontalAlignment = Grid.GridHorizontalAlignment.Center
                            foglioPann(foglioPann.RowCount, 3).CellValue = pPanInLivello.AreaPannello.ToString("N2")
                            foglioPann(foglioPann.RowCount, 4).CellValue = pPanInLivello.Percentuale
                            foglioPann(foglioPann.RowCount, 5).CellValue = pPanInLivello.Maggiorazione
                            foglioPann(foglioPann.RowCount, 6).CellValue = (pPanInLivello.istanzaCalcolo.LunghezzaDiCalcolo + lunghezzaTotAdduzioni).ToString("N1") 'metri di tubazione
                            foglioPann(foglioPann.RowCount, 7).CellValue = pPanInLivello.Tp.ToString("N1")
                            ' The floor temperature check runs only when TMax is positive. Tp 30.5
                            ' with TMax 29 turns cell 7 yellow, writes the message to column 19
                            ' and shows it as the cell's tooltip.
                            If pPanInLivello.Tp > pPanInLivello.TMax AndAlso pPanInLivello.TMax > 0 Then
                                foglioPann(foglioPann.RowCount, 7).CellValue = pPanInLivello.Tp.ToString("N1")
                                foglioPann(foglioPann.RowCount, 7).BackColor = Color.Yellow
                                foglioPann(foglioPann.RowCount, 19).Text = "Temp. pavimento eccessiva: " & pPanInLivello.Tp.ToString("N1") & ">Tmax:" & pPanInLivello.TMax.ToString("N1")
                                foglioPann(foglioPann.RowCount, 7).CellTipText = foglioPann(foglioPann.RowCount, 19).Text
                            End If

                            foglioPann(foglioPann.RowCount, 8).CellValue = pPanInLivello.PassoDiCalcolo.ToString("N1")

                            foglioPann(foglioPann.RowCount, 9).CellValue = pPanInLivello.Q.ToString("N1")
                            foglioPann(foglioPann.RowCount, 10).CellValue = pPanInLivello.qPannello.ToString("N1")

                            ' The ratio qPannello/Q is turned into a percentage; for Q = 0 the
                            ' result is set to 0 on the next line. qPannello 90 over Q 120 shows
                            ' "75 %".
                            Dim eta2 As Single = 100 * CSng(pPanInLivello.qPannello / pPanInLivello.Q)
                            If pPanInLivello.Q = 0 Then eta2 = 0
                            foglioPann(foglioPann.RowCount, 11).CellValue = eta2.ToString("#,##0") & " %"
                            foglioPann(foglioPann.RowCount, 12).CellValue = pPanInLivello.Wadd.ToString("N0")

                            foglioPann(foglioPann.RowCount, 13).CellValue = pPanInLivello.istanzaCalcolo.Portata.ToString("N1")
                            foglioPann(foglioPann.RowCount, 14).CellValue = pPanInLivello.istanzaCalcolo.PerditaTot.ToString("N1")
                            foglioPann(foglioPann.RowCount, 15).CellValue = pPanInLivello.istanzaCalcolo.Velocita.ToString("N2")
                            foglioPann(foglioPann.RowCount, 16).CellValue = pPanInLivello.istanzaDisegno.Tf.ToString("N1")
                            foglioPann(foglioPann.RowCount, 17).CellValue = pPanInLivello.istanzaDisegno.DeltaTemp.ToString("N1")
                            ' Column 18 is the gap between the panel's total generated power and
                            ' its own generated power.
                            foglioPann(foglioPann.RowCount, 18).CellValue = (pPanInLivello.WattGeneratiTotali - pPanInLivello.WattGenerati).ToString("N1")

                            foglioPann(foglioPann.RowCount, 9).BackColor = Color.FromArgb(240, 240, 240)
                            foglioPann(foglioPann.RowCount, 10).BackColor = Color.FromArgb(240, 240, 240)
                            foglioPann(foglioPann.RowCount, 11).BackColor = Color.FromArgb(240, 240, 240)

                            ' As on the radiator sheet, the icon next to the pitch shows whether
                            ' it is imposed (0) or calculated (1).
                            If pPanInLivello.ImponiPasso Then
                                foglioPann(foglioPann.RowCount, 8).ImageIndex = 0
                            Else
                                foglioPann(foglioPann.RowCount, 8).ImageIndex = 1
                            End If
                            Dim sbNote As New System.Text.StringBuilder
                            If eta2 > 0 AndAlso eta2 < 100 Then  'non più warn in quanto in applicazione di ARS338 del 29-08-22 il calcolo Qrif 
                                'è effettuato al netto della potenza eccedente e va applicato ai calcoli di portata e perdita un coefficiente correttivo
                                'di adduzione. Pertanto lasciamo solo un info.
                                If pPanInLivello.LambdaM < 0.1 Then 'caso di serpentina immersa in strato isolante
                                    sbNote.Append("pannello immerso in strato isolante! ")
                                Else
                                    sbNote.Append("pannello sottodimensionato. ")
                                End If
                            End If
                            ' Zero flow and zero load each add their own note, and the panel's own
                            ' Note text is appended at the end, so a row can carry several notes.
                            If pPanInLivello.istanzaCalcolo.Portata = 0 Then sbNote.Append("Portata nulla: pannello senza carico o non connesso alla rete. ")
                            If pPanInLivello.Q = 0 Then sbNote.Append("pannello senza carico. ")
                            sbNote.Append(pPanInLivello.Note)

                            ' An empty column 19 means no temperature warning was written, so the
                            ' notes fill it. Otherwise they are added after " - ", e.g. "Temp.
                            ' pavimento eccessiva: ... - pannello senza carico. ".
                            If foglioPann(foglioPann.RowCount, 19).Text = "" Then
                                foglioPann(foglioPann.RowCount, 19).CellValue = sbNote.ToString()
                            Else
                                If sbNote.ToString() <> "" Then foglioPann(foglioPann.RowCount, 19).CellValue &= " - " & sbNote.ToString()
                            End If
                            foglioPann(foglioPann.RowCount, 19).WrapText = False
                            foglioPann(foglioPann.RowCount, 19).Trimming = StringTrimming.EllipsisWord
                        Next
                    End With
                Next

                ' The velocity list is rebuilt from scratch on each call; the label text holds the
                ' allowed minimum and maximum with two decimals.
                ListView1.Items.Clear()

                lblVelocitaTubi.Visible = pImpianto.VerificaV
                ListView1.Visible = pImpianto.VerificaV
                lblVelocitaTubi.Text = My.Resources.Verifica_velocità_min & Format(pImpianto.VelocitaMin, "0.00") & " ; max " & Format(pImpianto.VelocitaMax, "0.00") & " m/s)"
                If pImpianto.nWarning_VelocitaTubi > 0 Then

                    ' Sorting works in place on the plant's array. Velocities above the maximum
                    ' are stored negated, so after sorting the too-high ones come first, the most
                    ' extreme first.
                    Array.Sort(pImpianto.VelocitaOggetti_VelocitaTubi)   'dalla più negativa alla più positiva

                    Dim IndiciValoriMax As New List(Of Integer)
                    Dim IndiciDiVMax As New List(Of Integer)
                    Dim velJ As Double
                    'in IndiciValoriMax metto in ordine gli indici degli oggetti negli array IndiciOggetti_VelocitaTubi,VelocitaOggetti_VelocitaTubi
                    'con velocita' sbagliate e in IndiciDiVMax metto la relativa posizione nel evntuale foglio excel.
                    For i = 0 To pImpianto.nWarning_VelocitaTubi
                        Dim VelI As Double = pImpianto.VelocitaOggetti_VelocitaTubi(i)
                        For j = 1 To pImpianto.nWarning_VelocitaTubi
                            'cerco l'ennesimo valore uguale per scoprire la posizione degli ennesimi uguali
                            Dim IndObj As Integer = pImpianto.IndiciOggetti_VelocitaTubi(j)
                            velJ = pImpianto.collOggetti(IndObj).istanzaCalcolo.Velocita
                            If velJ > pImpianto.VelocitaMax Then velJ = -velJ
                            If Math.Abs(VelI - velJ) < 0.00001 AndAlso Not IndiciValoriMax.Contains(IndObj) Then
                                IndiciValoriMax.Add(IndObj)
                                IndiciDiVMax.Add(i)
                                Exit For
                            End If
                        Next
                    Next

                    'DictIndObj : chiave = tipoOggetto, valore = elenco ordinato degli indici della tipologia negli oggetti con velocita' sbagliate
                    Dim dictIndObj As New Dictionary(Of Integer, List(Of Integer))
                    ' The matched indices are grouped by object type, keeping their sorted order
                    ' within each type, so tubes, supply lines and fan-coils are listed in
                    ' separate runs.
                    For i = 0 To IndiciValoriMax.Count - 1
                        If Not dictIndObj.ContainsKey(CInt(pImpianto.collOggetti(IndiciValoriMax(i)).TipoOggetto)) Then dictIndObj.Add(CInt(pImpianto.collOggetti(IndiciValoriMax(i)).TipoOggetto), New List(Of Integer))
                        dictIndObj(CInt(pImpianto.collOggetti(IndiciValoriMax(i)).TipoOggetto)).Add(IndiciValoriMax(i))
                    Next

                    'qui v e' virtualmente negativa
                    Dim portataSup As String = String.Format("Velocità troppo alta, v > vmax = {0} m/s", pImpianto.VelocitaMax.ToString("N2"))
                    'qui v e' negativa in valore assoluto
                    Dim portataInf As String = String.Format("Velocità troppo bassa, v < vmin = {0} m/s", pImpianto.VelocitaMin.ToString("N2"))

                    For Each kvp As KeyValuePair(Of Integer, List(Of Integer)) In dictIndObj
                        For i = 0 To kvp.Value.Count - 1
                            Dim IndObj As Integer = kvp.Value(i)
                            Dim newRow As New ListViewItem
                            ' The row label depends on the object: tubes show code, text and
                            ' Diametro, supply lines show code, text and De in mm, fan-coils show
                            ' code and text. Any other type gets no label text.
                            If pImpianto.collOggetti(IndObj).isTubo Then
                                newRow.Text = String.Format("{0} - {1} - Ø = {2}", DirectCast(pImpianto.collOggetti(IndObj).codice, Object), DirectCast(pImpianto.collOggetti(IndObj), clTubo).ToString(), DirectCast(pImpianto.collOggetti(IndObj), clTubo).Diametro)
                            ElseIf pImpianto.collOggetti(IndObj).isAdduzione Then
                                newRow.Text = String.Format("{0} - {1} - Ø = {2} mm", DirectCast(pImpianto.collOggetti(IndObj).codice, Object), DirectCast(pImpianto.collOggetti(IndObj), clAdduzione).ToString(), DirectCast(pImpianto.collOggetti(IndObj), clAdduzione).De)
                            ElseIf pImpianto.collOggetti(IndObj).isVentilConvettore Then
                                newRow.Text = String.Format("{0} - {1}", DirectCast(pImpianto.collOggetti(IndObj).codice, Object), DirectCast(pImpianto.collOggetti(IndObj), clVentilconvettore).ToString())
                            End If
                            velJ = pImpianto.collOggetti(IndObj).istanzaCalcolo.Velocita
                            ' The velocity is negated again exactly as in the matching loop, so
                            ' its sign tells which limit was crossed, while the column shows its
                            ' absolute value.
                            If velJ > pImpianto.VelocitaMax Then velJ = -velJ 'rimetto a posto il segno che ho modificato nel calcolo in macross
                            newRow.SubItems.Add(Format(Math.Abs(velJ), "0.00"))
                            ' With VelocitaMax 1.0, a velocity of 1.3 becomes -1.3 and gets the
                            ' too-high message. With VelocitaMin 0.2, 0.1 stays positive and gets
                            ' the too-low one. A zero limit turns its check off.
                            If velJ < 0 AndAlso Math.Abs(velJ) > pImpianto.VelocitaMax AndAlso pImpianto.VelocitaMax > 0 Then
                                newRow.SubItems.Add(portataSup)
                            ElseIf velJ > 0 AndAlso velJ < pImpianto.VelocitaMin AndAlso pImpianto.VelocitaMin > 0 Then
                                newRow.SubItems.Add(portataInf)
                            End If
                            ' The Tag keeps the object's index in collOggetti, so a selected row
                            ' can be traced back to its object.
                            newRow.Tag = IndObj
                            ListView1.Items.Add(newRow)
                        Next
                    Next

                End If
                ' The highest and lowest velocities found by the calculation are shown whether or
                ' not any warning exists.
                txtVelocitaMAX.Text = Format(pImpianto.VelocitaMaxCalcolata, "0.00")
                txtVelocitaMIN.Text = Format(pImpianto.VelocitaMinCalcolata, "0.00")
            End If

            ' These lines run after both the DEMO and normal branches. Label and list visibility
            ' end up depending only on the warning count, replacing what was set from VerificaV
            ' above.
            PanelRisultati.Visible = True
            lblVelocitaTubi.Visible = pImpianto.nWarning_VelocitaTubi > 0
            ListView1.Visible = pImpianto.nWarning_VelocitaTubi > 0

        End Sub

#End Region

    End Class

End Namespace
