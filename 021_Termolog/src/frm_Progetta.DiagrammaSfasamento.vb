' Shows the results of a periodic thermal calculation on the project form and works out a limit
' transmittance from the form's current selections. Sfasamento_DisegnaDiagramma takes a finished
' Sfasamento_Calcolo and draws its 24 hourly temperatures as three chart lines. It saves the chart
' as a JPEG and fills a 14-row summary grid and a 24-row hourly table. It also copies the results
' into the form's p_ fields and the p_datiOra list. Calcolo_CalcolaULimiteRispettoAllaForm maps
' the form's combo boxes onto an ULimiteStruttura, asks it for the limit and scales the result.
' Both methods run under On Error Resume Next, so a failing statement is skipped and the rest
' still runs.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Chart
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

#Region "Proprietà ora"
#End Region


    ''' <summary>
    ''' Expects Sfasa to hold 24 entries in Risultati.RisultatiGiorno, indexed 0 to 23. Chart,
    ''' image, summary grid and hourly table are rebuilt in that order. The p_ fields and p_datiOra
    ''' are overwritten on each call, so they reflect the most recent calculation.
    ''' </summary>
    Private Sub Sfasamento_DisegnaDiagramma(Sfasa As Archivi.Sfasamento.Sfasamento_Calcolo)
        ' Any runtime error resumes at the next statement, so a missing hour or a null result
        ' leaves parts of the chart or grids unfilled instead of aborting.
        On Error Resume Next
        ' 1) GENERAZIONE GRAFICO
        If p_Struttura.Materiali.Count = 0 Then Exit Sub


        ' Removing the old series first keeps repeated calls from stacking lines on the chart.
        ChartControl1.Series.Clear()

        ' The three series become indexes 0, 1 and 2 in the order they are added below, and the
        ' styling code addresses them by those indexes.
        Dim serie1 As New ChartSeries("T aria esterna", ChartSeriesType.Line)
        Dim serie2 As New ChartSeries("T Sup esterna", ChartSeriesType.Line)
        Dim serie3 As New ChartSeries("T Sup interna", ChartSeriesType.Line)

        Dim Ymin As Double, Ymax As Double
        Dim s As MinMaxInfo

        For i = 0 To 23
            ' Formatting to "0.0" and parsing back rounds each point to one decimal, for example
            ' 23.47 becomes 23.5. Both steps use the current culture, so the round trip keeps the
            ' same decimal separator.
            serie1.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TEsterna.ToString("0.0")))
            serie2.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TSupEsterna.ToString("0.0")))
            serie3.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TSupInterna.ToString("0.0")))
        Next
        ChartControl1.Series.Add(serie1)
        ChartControl1.Series.Add(serie2)
        ChartControl1.Series.Add(serie3)


        ' The colours are semi-transparent (alpha 180): red for outside air (0), green for the
        ' outer surface (1) and blue for the inner surface (2). Fill and border use the same
        ' colour so the legend matches the 3-pixel lines.
        ChartControl1.Series.Item(2).Style.Interior = New Syncfusion.Drawing.BrushInfo(Color.FromArgb(180, 0, 0, 255))
        ChartControl1.Series.Item(1).Style.Interior = New Syncfusion.Drawing.BrushInfo(Color.FromArgb(180, 0, 255, 0))
        ChartControl1.Series.Item(0).Style.Interior = New Syncfusion.Drawing.BrushInfo(Color.FromArgb(180, 255, 0, 0))

        ChartControl1.Series.Item(0).Style.Border.Width = 3
        ChartControl1.Series.Item(1).Style.Border.Width = 3
        ChartControl1.Series.Item(2).Style.Border.Width = 3
        ChartControl1.Series.Item(2).Style.Border.Color = Color.FromArgb(180, 0, 0, 255)
        ChartControl1.Series.Item(1).Style.Border.Color = Color.FromArgb(180, 0, 255, 0)
        ChartControl1.Series.Item(0).Style.Border.Color = Color.FromArgb(180, 255, 0, 0)

        Sfasa.GetMaxMinTPerGrafico(Ymax, Ymin)

        ' On Doubles, \ rounds each operand to a whole number and then divides with truncation
        ' toward zero. The bounds snap to an even number and are widened by 2. For example, Ymax
        ' 31.7 gives 32, then 34, and Ymin -3.4 gives -3, then -2, then -4. The result is finally
        ' clamped to the range -20 to 80.
        Ymin = 2 * (Ymin \ 2)
        Ymax = 2 * (Ymax \ 2)
        Ymin -= 2
        Ymax += 2
        Ymax = Math.Min(80, Ymax)
        Ymin = Math.Max(-20, Ymin)

        ' The range uses interval 1, while the labels below are written by hand every 2 units.
        ' Because Ymin is even, each label falls on an even value.
        s = New MinMaxInfo(Ymin, Ymax, 1)
        ChartControl1.PrimaryYAxis.SetRange(s)

        ' Custom labels replace the automatic ones, so only the values added in this loop appear
        ' on the Y axis.
        ChartControl1.PrimaryYAxis.Labels.Clear()
        For i As Integer = Ymin To Ymax Step 2
            ChartControl1.PrimaryYAxis.Labels.Add(New ChartAxisLabel(CStr(i), Color.Black, Strumenti.Programma.fontNuovoPiccolo, i, "", ChartValueType.Custom))
        Next


        ' Redraw and Refresh come before SaveImage so the saved file shows the new series and
        ' axis.
        ChartControl1.Visible = True
        ChartControl1.Redraw(True)
        ChartControl1.Refresh()


        Dim cartella As String

        ' Archive work writes the image into the archive print folder. Otherwise it goes into the
        ' form's temporary folder.
        If Me.LavoroSuArchivioGenerale = True Then
            cartella = Strumenti.Programma.Folder_StampeArchivio()
        Else
            cartella = Me.FolderTemp
        End If

        ' The name depends only on IDStruttura, so each structure keeps a single chart file,
        ' rewritten each time the diagram is drawn.
        Dim FileGrafico As String = IO.Path.Combine(cartella, Me.IDStruttura & "_Sfasa.jpg")
        ChartControl1.SaveImage(FileGrafico)

        'REPORT:


        'CAMPI DI INTESTAZIONE
        Dim R As Integer = 1

        'Attenzione. il valore dello sfasamento va memorizzato in p_sfasamento, il quale viene poi salvato in DB da salva_Altri_Dati_In_Struttura

        Strumenti.Griglia.initGriglia(foglioSfasamento, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        ' Static cells display text without entering edit mode.
        foglioSfasamento.ColStyles(1).CellType = "Static"
        foglioSfasamento.ColStyles(2).CellType = "Static"
        foglioSfasamento.ColStyles(3).CellType = "Static"
        foglioSfasamento.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Left

        ' Fourteen rows match exactly the rows written below, one per R value from 1 to 14. The
        ' last row is not followed by an increment.
        foglioSfasamento.ColCount = 3
        foglioSfasamento.RowCount = 14
        foglioSfasamento.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        foglioSfasamento.ColWidths(2) = 80
        foglioSfasamento.ColWidths(3) = 80
        ' Columns 2 and 3 are fixed at 80 pixels. Column 1 takes the rest of the grid width, less
        ' the vertical scrollbar and 2 pixels.
        foglioSfasamento.ColWidths(1) = foglioSfasamento.Width - 80 - 80 - SystemInformation.VerticalScrollBarWidth - 2

        foglioSfasamento(R, 1).Text = My.Resources.Resources.Trasmittanza_struttura
        foglioSfasamento(R, 2).Text = Format(p_k, Strumenti.Formattazione.FormatU)
        foglioSfasamento(R, 3).Text = "W/m²K"
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources.Resistenza_termica0
        ' With Doubles, a zero p_k gives infinity rather than an exception.
        foglioSfasamento(R, 2).Text = Format(1 / p_k, Strumenti.Formattazione.FormatR)
        foglioSfasamento(R, 3).Text = "m²K/W"
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources.Spessore
        ' The value is divided by 10 and labelled in cm.
        foglioSfasamento(R, 2).Text = CStr(p_spessore / 10)
        foglioSfasamento(R, 3).Text = "cm"
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources.Sfasamento_temporale
        ' Each computed row follows the same pattern. A NaN result appends the error text to the
        ' label, shows "-" and turns the row yellow. The striping loop later skips those rows so
        ' the yellow stays.
        If Double.IsNaN(Sfasa.Risultati.Sfasamento) Then
            foglioSfasamento(R, 1).Text &= My.Resources.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(R, 2).Text = "-"
            foglioSfasamento.RowStyles(R).BackColor = Color.Yellow
        Else
            foglioSfasamento(R, 2).Text = CStr(Sfasa.Risultati.SfasamentoOre)
        End If
        foglioSfasamento(R, 3).Text = ""
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources.Attenuazione_calcolata
        If Double.IsNaN(Sfasa.Risultati.Attenuazione) Then
            foglioSfasamento(R, 1).Text &= My.Resources.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(R, 2).Text = "-"
            foglioSfasamento.RowStyles(R).BackColor = Color.Yellow
        Else
            foglioSfasamento(R, 2).Text = Format(Sfasa.Risultati.Attenuazione, "0.0000")
        End If
        foglioSfasamento(R, 3).Text = ""
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources.Capacità_termica_interna_C1
        If Double.IsNaN(Sfasa.Risultati.CapacitaTermica1) Then
            foglioSfasamento(R, 1).Text &= My.Resources.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(R, 2).Text = "-"
            foglioSfasamento.RowStyles(R).BackColor = Color.Yellow
        Else
            foglioSfasamento(R, 2).Text = Format(Sfasa.Risultati.CapacitaTermica1, "0.0000")
        End If
        foglioSfasamento(R, 3).Text = "kJ/(m²K)"
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources.Capacità_termica_esterna_C2
        If Double.IsNaN(Sfasa.Risultati.CapacitaTermica2) Then
            foglioSfasamento(R, 1).Text &= My.Resources.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(R, 2).Text = "-"
            foglioSfasamento.RowStyles(R).BackColor = Color.Yellow
        Else
            foglioSfasamento(R, 2).Text = Format(Sfasa.Risultati.CapacitaTermica2, "0.0000")
        End If
        foglioSfasamento(R, 3).Text = "kJ/(m²K)"
        R += 1

        ' A heading row with empty value and unit cells. The Modulo and Sfasamento rows that
        ' follow belong to Y11, and the same layout repeats for Y22 further down.
        foglioSfasamento(R, 1).Text = My.Resources.Resources.Ammettenza_interna
        foglioSfasamento(R, 2).Text = ""
        foglioSfasamento(R, 3).Text = ""
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources._Modulo
        If Double.IsNaN(Sfasa.Risultati.Y11.Modulo()) Then
            foglioSfasamento(R, 1).Text &= My.Resources.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(R, 2).Text = "-"
            foglioSfasamento.RowStyles(R).BackColor = Color.Yellow
        Else
            foglioSfasamento(R, 2).Text = Format(Sfasa.Risultati.Y11.Modulo(), "0.0000")
        End If
        foglioSfasamento(R, 3).Text = "W/m²K"
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources._Sfasamento
        If Double.IsNaN(Sfasa.Risultati.Y11.Sfasamento) Then
            foglioSfasamento(R, 1).Text &= My.Resources.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(R, 2).Text = "-"
            foglioSfasamento.RowStyles(R).BackColor = Color.Yellow
        Else
            foglioSfasamento(R, 2).Text = Format(Sfasa.Risultati.Y11.Sfasamento, "0.0000")
        End If
        foglioSfasamento(R, 3).Text = "h"
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources.Ammettenza_termica_esterna
        foglioSfasamento(R, 2).Text = ""
        foglioSfasamento(R, 3).Text = ""
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources._Modulo
        If Double.IsNaN(Sfasa.Risultati.Y22.Modulo()) Then
            foglioSfasamento(R, 1).Text &= My.Resources.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(R, 2).Text = "-"
            foglioSfasamento.RowStyles(R).BackColor = Color.Yellow
        Else
            foglioSfasamento(R, 2).Text = Format(Sfasa.Risultati.Y22.Modulo(), "0.0000")
        End If
        foglioSfasamento(R, 3).Text = "W/m²K"
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources._Sfasamento
        If Double.IsNaN(Sfasa.Risultati.Y22.Sfasamento) Then
            foglioSfasamento(R, 1).Text &= My.Resources.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(R, 2).Text = "-"
            foglioSfasamento.RowStyles(R).BackColor = Color.Yellow
        Else
            foglioSfasamento(R, 2).Text = Format(Sfasa.Risultati.Y22.Sfasamento, "0.0000")
        End If
        foglioSfasamento(R, 3).Text = "h"
        R += 1

        foglioSfasamento(R, 1).Text = My.Resources.Resources.Trasmittanza_periodica_Y
        If Double.IsNaN(Sfasa.Risultati.Y12.Modulo()) Then
            foglioSfasamento(R, 1).Text &= My.Resources.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(R, 2).Text = "-"
            foglioSfasamento.RowStyles(R).BackColor = Color.Yellow
        Else
            ' Uses two decimals ("N2"), unlike the other computed rows, which use four.
            foglioSfasamento(R, 2).Text = Format(Sfasa.Risultati.Y12.Modulo(), "N2")
        End If
        foglioSfasamento(R, 3).Text = "W/m²K"



        ' Results are copied even when they are NaN, so later readers of these fields must handle
        ' NaN themselves.
        p_sfasamento = Sfasa.Risultati.Sfasamento
        p_attenuazione = Sfasa.Risultati.Attenuazione
        p_CapacitaTermica1 = Sfasa.Risultati.CapacitaTermica1
        p_CapacitaTermica2 = Sfasa.Risultati.CapacitaTermica2
        p_Y11_Modulo = Sfasa.Risultati.Y11.Modulo()
        p_Y11_Sfasamento = Sfasa.Risultati.Y11.Sfasamento
        p_Y22_Modulo = Sfasa.Risultati.Y22.Modulo()
        p_Y22_Sfasamento = Sfasa.Risultati.Y22.Sfasamento
        p_Y12_Modulo = Sfasa.Risultati.Y12.Modulo()

        foglioSfasamento.ListBoxSelectionMode = SelectionMode.One

        foglioSfasamento.Model.Options.DefaultGridBorderStyle = GridBorderStyle.Office2007Custom


        ' Left borders on columns 1 and 2, a right border on column 3 and a top border on row 1
        ' frame the table with the dark border.
        foglioSfasamento.ColStyles(1).Borders.Left = bordoscuro
        foglioSfasamento.ColStyles(2).Borders.Left = bordoscuro
        foglioSfasamento.ColStyles(3).Borders.Right = bordoscuro
        foglioSfasamento.RowStyles(1).Borders.Top = bordoscuro
        foglioSfasamento.ControllerOptions = GridControllerOptions.ClickCells
        foglioSfasamento.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center
        Dim pari As Boolean
        ' pari flips before the "-" check, so error rows still use up a stripe. Odd rows are
        ' WhiteSmoke and even rows White, whatever their content.
        For riga As Integer = 1 To foglioSfasamento.RowCount
            pari = Not (pari)
            If foglioSfasamento(riga, 2).Text = "-" Then Continue For
            If pari Then
                foglioSfasamento.RowStyles(riga).BackColor = Color.WhiteSmoke
            Else
                foglioSfasamento.RowStyles(riga).BackColor = Color.White
            End If
        Next
        'RIEMPIMENTO TABELLA T OUT

        Strumenti.Griglia.initGriglia(foglioTabellaT, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        ' The grid is cleared after initialisation so no values from an earlier calculation
        ' remain.
        Strumenti.Griglia.PulisciGriglia(foglioTabellaT)
        Strumenti.Griglia.GrigliaDefaultAlignRight(foglioTabellaT)

        foglioTabellaT.ListBoxSelectionMode = SelectionMode.One
        foglioTabellaT.HScrollBehavior = GridScrollbarMode.Disabled
        foglioTabellaT.ControllerOptions = GridControllerOptions.ClickCells

        ' Row 0 is the header. Rows 1 to 24 hold hours 0 to 23, so hour i is written to row i + 1.
        foglioTabellaT.ColCount = 5
        foglioTabellaT.RowCount = 24

        foglioTabellaT.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Right

        foglioTabellaT.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        foglioTabellaT.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        foglioTabellaT.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Right
        foglioTabellaT.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Right

        foglioTabellaT.ColWidths.SetSize(2, 70)
        foglioTabellaT.ColWidths.SetSize(3, 70)
        foglioTabellaT.ColWidths.SetSize(4, 70)
        foglioTabellaT.ColWidths.SetSize(5, 70)
        ' Four value columns are fixed at 70 pixels. The hour column gets what remains after the
        ' scrollbar and a 2-pixel margin.
        foglioTabellaT.ColWidths.SetSize(1, foglioTabellaT.Width - (70 * 4) - SystemInformation.VerticalScrollBarWidth - 2)

        foglioTabellaT(0, 1).Text = My.Resources.Resources.Ora
        foglioTabellaT(0, 2).Text = My.Resources.Resources.T_EstMax
        foglioTabellaT(0, 3).Text = My.Resources.Resources.Irragg
        foglioTabellaT(0, 4).Text = My.Resources.Resources.T_SupEst
        foglioTabellaT(0, 5).Text = My.Resources.Resources.T_SupInt

        For n As Integer = 1 To foglioTabellaT.ColCount
            foglioTabellaT(0, n).Font.Bold = True
            foglioTabellaT(0, n).TextColor = Color.Gray
        Next

        foglioTabellaT.RowHeights(0) = 21

        ' p_datiOra is rebuilt from scratch, so after the loop it holds exactly 24 entries in hour
        ' order.
        p_datiOra.Clear()

        Dim pariT As Boolean
        For i = 0 To 23

            ' The grid shows the Ora value stored in the results, while the copy in p_datiOra
            ' below takes its hour from the loop index i.
            foglioTabellaT(i + 1, 1).Text = CStr(Sfasa.Risultati.RisultatiGiorno(i).Ora)

            foglioTabellaT(i + 1, 2).Text = Format(Sfasa.Risultati.RisultatiGiorno(i).TEsterna, "0.00")
            foglioTabellaT(i + 1, 3).Text = Format(Sfasa.Risultati.RisultatiGiorno(i).Irraggiamento, "0.00")
            foglioTabellaT(i + 1, 4).Text = Format(Sfasa.Risultati.RisultatiGiorno(i).TSupEsterna, "0.00")
            foglioTabellaT(i + 1, 5).Text = Format(Sfasa.Risultati.RisultatiGiorno(i).TSupInterna, "0.00")

            ' Only odd rows are painted WhiteSmoke here. Even rows keep whatever background the
            ' grid already gives them.
            pariT = Not (pariT)
            If pariT Then foglioTabellaT.RowStyles(i + 1).BackColor = Color.WhiteSmoke

            Dim obj As New Archivi.Sfasamento.Sfasamento_Risultati.RisultatoDiUnOra
            obj.Ora = i
            obj.Irraggiamento = Sfasa.Risultati.RisultatiGiorno(i).Irraggiamento
            obj.TEsterna = Sfasa.Risultati.RisultatiGiorno(i).TEsterna
            obj.TSupEsterna = Sfasa.Risultati.RisultatiGiorno(i).TSupEsterna
            obj.TSupInterna = Sfasa.Risultati.RisultatiGiorno(i).TSupInterna
            p_datiOra.Add(obj)

            foglioTabellaT(i + 1, 1).Borders.Left = bordoscuro
            foglioTabellaT(i + 1, 5).Borders.Right = bordoscuro
            ' Every data cell is made Static so the table is read-only to clicks.
            For cc = 1 To 5
                foglioTabellaT(i + 1, cc).CellType = "Static"
            Next
        Next


        foglioTabellaT(0, 1).Borders.Left = bordoscuro


    End Sub


    ''' <summary>
    ''' Returns the limit transmittance for the structure described by the form's current combo
    ''' values. It relies on the function-name return variable, so an error before the value is set
    ''' leaves the result at 0, and 0 stays 0 through the later scaling.
    ''' </summary>
    Private Function Calcolo_CalcolaULimiteRispettoAllaForm() As Double

        Dim Categoria As Archivi.ULimiteStruttura.Enum_CategoriaStruttura
        On Error Resume Next
        Dim UL As New Archivi.ULimiteStruttura(Me.FolderTemp)

        ' The match is on exact combo text. Any other text leaves Categoria at the enum's default
        ' value.
        Select Case cmbTipo.Text
            Case "Vetro"
                Categoria = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Vetro_Legge192
            Case "Parete"
                ' A "Parete" whose arrangement is horizontal or inclined is treated as Copertura.
                ' Only vertical (or any other arrangement text) maps to Opaca_verticale. The
                ' comparison ignores case.
                If cmbDisposizione.Text.ToLower() = "orizzontale" Or cmbDisposizione.Text.ToLower() = "inclinata" Then
                    Categoria = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                Else
                    Categoria = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                End If
            Case "Pavimento"
                Categoria = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.PAVIMENTO
            Case "Soffitto"
                Categoria = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
            Case "Copertura"
                Categoria = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
            Case "Porta"
                Categoria = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.PORTA
            Case "Cassonetto"
                Categoria = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.CASSONETTO
        End Select
        UL.CategoriaStruttura = Categoria

        ' The direction combo's text is converted into the library's enum for the heat-loss side.
        UL.Verso = Archivi.ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text)

        ' Archive mode needs a year, a common zone index and a limits file chosen by name. Project
        ' mode takes the context from progettoCorrente and its DataDIA. A non-numeric year makes
        ' CInt fail, and under On Error Resume Next the archive call then runs with a default
        ' date.
        If LavoroSuArchivioGenerale = True Then

            Dim D As Date
            ' Mid-June of the selected year is the reference date.
            D = DateSerial(CInt(cmbAnno.Text), 6, 15)

            UL.E_UnaStruttura_Archivio(D, p_IndiceZonaComune, Archivi.LimitiENormative.GETNomeXML_DaTesto(cmbLimiti.Text))
        Else
            UL.E_UnaStruttura_Relazione(progettoCorrente, progettoCorrente.DataDIA, "")
        End If


        ' The base limit is computed first. The adjustments below are applied to this value in
        ' order.
        Calcolo_CalcolaULimiteRispettoAllaForm = UL.CalcolaULimite_Struttura(Archivi.ClGlobal.E_COSA_CALCOLO.CALCOLO_NORMALE)

        ' Insulation choices 2 and 3 raise the limit by 30 percent, for example 0.30 becomes 0.39.
        If CmbIsolamento.SelectedIndex = 2 OrElse CmbIsolamento.SelectedIndex = 3 Then
            Calcolo_CalcolaULimiteRispettoAllaForm *= 1.3
        End If

        ' When the pavement panel is enabled and the btrg box holds a number, the limit is divided
        ' by it. For example, 0.39 with btrg 0.5 becomes 0.78. Non-numeric text leaves the value
        ' unchanged.
        If PanelPavimento_btrg.Enabled Then
            If IsNumeric(txtBtrg_11300.Text) Then
                Calcolo_CalcolaULimiteRispettoAllaForm /= CDbl(txtBtrg_11300.Text)
            End If
        End If

        UL = Nothing

    End Function

End Class
