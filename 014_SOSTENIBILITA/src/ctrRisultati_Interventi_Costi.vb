''' <summary>
''' Builds and shows a cost table for sustainability interventions. Calcola gathers envelope works
''' from the project's pre-intervention results and plant items from its post-intervention results
''' into TabellaH. Each item is priced either at a fixed built-in rate or at the project's custom
''' rate, depending on the matching Auto flag. New_Load runs Calcola, turns each cost into a
''' percentage share of the total, appends a total row and binds the list to the grid, whose fourth
''' column is painted as a bar proportional to that share. The header toggle collapses or expands
''' the control.
''' </summary>
Public Class ctrRisultati_Interventi_Costi
    Public Modificato As Boolean
    Public Event VaiACosti(sender As Object, e As EventArgs)
    Public TabellaH As cl_tabellaCosti

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    Private Sub initForm()
        On Error Resume Next

        ' Sizes the panel to fit 13 rows plus the column header. For example, a row height of 22
        ' and a header of 23 give 13*22+23 = 309.
        PanelGriglia.Height = (12 + 1) * DataGridViewX1.RowTemplate.Height + DataGridViewX1.ColumnHeadersHeight
    End Sub

    Public Sub Registra()
        ' Saving only clears the modified flag; no data is written here.
        Modificato = False
    End Sub

    Private pEsci As Boolean
    Private Sub Calcola()
        On Error Resume Next

        ' TabellaH is rebuilt on every call, so rows from an earlier run are never carried over.
        TabellaH = New cl_tabellaCosti
        Dim Dizionario As Dictionary(Of String, ProgettoSostenibilita.clSostenibilita_Intervento) = Nothing
        Dim Prefisso As String = ""
        ' Walks the five envelope dictionaries in turn; only numDizio 1 (dizioSerramenti) can also
        ' produce a schermatura row.
        For numDizio As Integer = 1 To 5
            Select Case numDizio
                Case 1
                    Dizionario = frmMain.ilProgetto.RisultatiAnte.dizioSerramenti
                    Prefisso = ""
                Case 2
                    Dizionario = frmMain.ilProgetto.RisultatiAnte.dizioPareti
                    Prefisso = "Parete"
                Case 3
                    Dizionario = frmMain.ilProgetto.RisultatiAnte.dizioPavimenti
                    Prefisso = "Pavimento"
                Case 4
                    Dizionario = frmMain.ilProgetto.RisultatiAnte.dizioSoffitti
                    Prefisso = "Soffitto"
                Case 5
                    Dizionario = frmMain.ilProgetto.RisultatiAnte.dizioCoperture
                    Prefisso = "Copertura"
            End Select

            ' Missing or empty dictionaries contribute no rows.
            If Dizionario Is Nothing OrElse Dizionario.Count <= 0 Then Continue For
            For Each Chiave In Dizionario
                Dim intervento As ProgettoSostenibilita.clSostenibilita_Intervento = Chiave.Value
                Dim riga As New cl_tabella_Riga_Costo
                ' One entry can yield several rows: cappotto, ventilated wall, green roof and, for
                ' dizioSerramenti, schermatura. A row object created but never passed to Add does
                ' not appear in the table.
                If intervento.cappotto Or intervento.pareteVentilata Then
                    ' cappotto
                    If intervento.cappotto Then TabellaH.Add(riga)
                    Prefisso = intervento.Descrizione
                    ' The label joins the entry description with the insulation material, as
                    ' description plus ": cappotto di " plus isolamento.
                    If intervento.cappotto Then riga.intervento = Prefisso & String.Format(": cappotto di {0}", intervento.isolamento)
                    If intervento.cappotto Then riga.costo = intervento.Costo

                    ' parete ventilata
                    If intervento.pareteVentilata Then
                        riga = New cl_tabella_Riga_Costo
                        riga.intervento = "Parete ventilata"
                        ' Cost is Dimensione times either the built-in rate of 150 when
                        ' Costo_VentilataAuto is set, or the project's Costo_Ventilata. For
                        ' example, a Dimensione of 40 at the automatic rate gives 6000.
                        riga.costo = intervento.Dimensione * IIf(frmMain.ilProgetto.Costo_VentilataAuto, 150.0, frmMain.ilProgetto.Costo_Ventilata)
                        TabellaH.Add(riga)
                    End If
                End If

                ' tetto verde
                If intervento.tettoVerde Then
                    riga = New cl_tabella_Riga_Costo
                    riga.intervento = "Tetto verde"
                    ' Priced like the ventilated wall, using Costo_TettoVerdeAuto with a built-in
                    ' 150 per unit of Dimensione, else Costo_TettoVerde.
                    riga.costo = intervento.Dimensione * IIf(frmMain.ilProgetto.Costo_TettoVerdeAuto, 150.0, frmMain.ilProgetto.Costo_TettoVerde)
                    TabellaH.Add(riga)
                End If

                If numDizio = 1 Then
                    ' schermatura
                    If intervento.schermatura Then
                        riga = New cl_tabella_Riga_Costo
                        TabellaH.Add(riga)
                        riga.intervento = intervento.Descrizione & ": " & intervento.schermatura_tipo
                        riga.costo = intervento.Costo
                    End If
                End If
            Next
        Next

        ' When Sostenibilita_TipoIntervento is 0, every plant item below is costed regardless of
        ' its Stato.
        Dim pGeneratore = frmMain.ilProgetto.Sostenibilita_TipoIntervento = 0
        For Each generatore In frmMain.ilProgetto.RisultatiPost.Generatori
            ' Generators qualify with any positive Stato, whereas the panels and colonnine below
            ' need Stato exactly 1.
            If generatore.Stato > 0 OrElse pGeneratore Then
                Dim riga As New cl_tabella_Riga_Costo
                If frmMain.ilProgetto.Costo_GeneratoreAuto Then
                    ' cerco valore automatico
                    Select Case generatore.Tipo
                        Case ProgettoSostenibilita.clSostenibilita_Generatore.IMPIANTI.GENERATORE_CALORE_CONDENSAZIONE
                            ' At or below 35 the per-unit rate is higher: a Potenza of 30 costs
                            ' 240*30 = 7200, a Potenza of 40 costs 216*40 = 8640.
                            If generatore.Potenza <= 35 Then
                                riga.costo = 240.0 * generatore.Potenza
                            Else
                                riga.costo = 216.0 * generatore.Potenza
                            End If
                        Case ProgettoSostenibilita.clSostenibilita_Generatore.IMPIANTI.POMPA_CALORE
                            ' pompa di calore con ventilconvettori o fancoil collegati
                            If generatore.Potenza <= 35 Then
                                riga.costo = 420.0 * generatore.Potenza
                            Else
                                riga.costo = 540.0 * generatore.Potenza
                            End If
                        Case ProgettoSostenibilita.clSostenibilita_Generatore.IMPIANTI.CALDAIA
                            riga.costo = 720.0 * generatore.Potenza
                        Case ProgettoSostenibilita.clSostenibilita_Generatore.IMPIANTI.CHILLER
                            riga.costo = 1560.0 * generatore.Potenza
                        Case ProgettoSostenibilita.clSostenibilita_Generatore.IMPIANTI.GENERATORE_BIOMASSA_LEGNO
                            riga.costo = 2280.0 * generatore.Potenza
                        Case ProgettoSostenibilita.clSostenibilita_Generatore.IMPIANTI.UNITA_TERMINALE_EMISSIONE_RISCALDMENTO_IN_AMBIENTE
                            ' Flat amount, independent of Potenza.
                            riga.costo = 1200
                        Case ProgettoSostenibilita.clSostenibilita_Generatore.IMPIANTI.UNITA_TERMINALE_EMISSIONE_RAFFRESCAMENTO_IN_AMBIENTE
                    End Select
                Else
                    ' cerco valore personalizzato
                    riga.costo = frmMain.ilProgetto.Costo_Generatore
                End If
                riga.intervento = generatore.DescrizioneVeloce
                riga.incidenza = 0
                TabellaH.Add(riga)
            End If
        Next

        For Each impianto In frmMain.ilProgetto.RisultatiPost.PannelliFv
            If impianto.Stato = 1 OrElse pGeneratore Then
                Dim riga As New cl_tabella_Riga_Costo
                riga.intervento = impianto.DescrizioneVeloce
                ' Scaled by Potenza, with a built-in rate of 2400 when Costo_FotovoltaicoAuto is
                ' set.
                riga.costo = IIf(frmMain.ilProgetto.Costo_FotovoltaicoAuto, 2400.0, frmMain.ilProgetto.Costo_Fotovoltaico) * impianto.Potenza
                riga.incidenza = 0
                TabellaH.Add(riga)
            End If
        Next

        For Each impianto In frmMain.ilProgetto.RisultatiPost.PannelliTh
            If impianto.Stato = 1 OrElse pGeneratore Then
                Dim riga As New cl_tabella_Riga_Costo
                riga.intervento = impianto.DescrizioneVeloce
                ' Scaled by Superficie rather than power, with a built-in rate of 1200.
                riga.costo = IIf(frmMain.ilProgetto.Costo_SolareTermicoAuto, 1200.0, frmMain.ilProgetto.Costo_SolareTermico) * impianto.Superficie
                riga.incidenza = 0
                TabellaH.Add(riga)
            End If
        Next

        For Each bene In frmMain.ilProgetto.RisultatiPost.Colonnine
            If bene.Stato = 1 OrElse pGeneratore Then
                Dim riga As New cl_tabella_Riga_Costo
                riga.intervento = bene.DescrizioneVeloce
                ' One flat amount per qualifying item, not scaled by any size.
                riga.costo = IIf(frmMain.ilProgetto.Costo_ColonnineAuto, 2000.0, frmMain.ilProgetto.Costo_Colonnine)
                riga.incidenza = 0
                TabellaH.Add(riga)
            End If
        Next

        For Each bene In frmMain.ilProgetto.RisultatiPost.Illuminazione
            If bene.relamping Then
                Dim riga As New cl_tabella_Riga_Costo
                riga.intervento = bene.DescrizioneVeloce
                ' Scaled by the number of units: 40 units at the automatic rate of 5 cost 200.
                riga.costo = IIf(frmMain.ilProgetto.Costo_RelampingAuto, 5.0, frmMain.ilProgetto.Costo_Relamping) * bene.numero
                riga.incidenza = 0
                TabellaH.Add(riga)
            End If
        Next

        ' Sums in Single precision. When the useful surface is positive, the label shows cost per
        ' unit of that surface: 12000 over 100 gives 120.00. Otherwise it shows the plain total.
        Dim ctot As Single = 0
        For Each voce As cl_tabella_Riga_Costo In TabellaH
            ctot += voce.costo
        Next

        If frmMain.ilProgetto.Sostenibilita_SupUtile > 0 Then
            ctot = ctot / frmMain.ilProgetto.Sostenibilita_SupUtile
        End If
        lblCosto.Text = ctot.ToString("N2")

    End Sub


    Public Sub New_Load()
        On Error Resume Next

        ' Calcola must run first because it replaces TabellaH; with On Error Resume Next, a
        ' failing statement there is skipped and the remaining rows are still built.
        Calcola()

        Dim dt As New cl_tabella_Riga_Costo
        Dim ct As Single
        Dim intervento As cl_tabella_Riga_Costo
        ' Recomputes the plain total instead of reading lblCosto, because the label may hold a
        ' per-surface figure.
        For Each intervento In TabellaH
            ct += intervento.costo
        Next

        If ct <> 0 Then
            For Each intervento In TabellaH
                ' Share of each row in percent, rounded to two decimals: costs 7200 and 2800 give
                ' 72 and 28. With a zero total the shares are left untouched.
                intervento.incidenza = Math.Round(100.0 * (intervento.costo / ct), 2)
            Next
        End If

        dt.intervento = "tot"
        dt.costo = ct
        dt.incidenza = 100

        ' The total row must stay last: both the italic styling and the bar painter treat the
        ' final row as the total.
        TabellaH.Add(dt)

        ' Resetting to Nothing first makes the grid drop the previous binding before binding the
        ' new list.
        DataGridViewX1.DataSource = Nothing
        DataGridViewX1.DataSource = TabellaH
        DataGridViewX1.RowHeadersVisible = False
        DataGridViewX1.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Fill weights give the description column 260 of 500 parts, about 52% of the width, and
        ' 16% to each other column.
        DataGridViewX1.Columns(0).FillWeight = 260
        DataGridViewX1.Columns(1).FillWeight = 80
        DataGridViewX1.Columns(2).FillWeight = 80
        DataGridViewX1.Columns(3).FillWeight = 80
        For Each c As DataGridViewColumn In DataGridViewX1.Columns
            c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            c.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Next
        DataGridViewX1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' Italic marks the total row appended above.
        DataGridViewX1.Rows(TabellaH.Count - 1).DefaultCellStyle.Font = New Font("segoe ui", 9, FontStyle.Italic)

        DataGridViewX1.Columns(0).HeaderText = "Intervento"
        DataGridViewX1.Columns(1).HeaderText = "€"
        DataGridViewX1.Columns(2).HeaderText = "%"
        DataGridViewX1.Columns(3).HeaderText = " "
        DataGridViewX1.Columns(1).DefaultCellStyle.Format = "N2"
        ' Percentages are shown with one decimal although they are rounded to two.
        DataGridViewX1.Columns(2).DefaultCellStyle.Format = "N1"

        DataGridViewX1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridViewX1.DefaultCellStyle.SelectionBackColor = Color.FromArgb(230, 230, 230)
        DataGridViewX1.DefaultCellStyle.Font = New Font("Segoe UI", 9)
        DataGridViewX1.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DataGridViewX1.ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(230, 230, 230)
        DataGridViewX1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewX1.ColumnHeadersDefaultCellStyle.Font = New Font("Segoe UI", 9)
        DataGridViewX1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(230, 230, 230)

        initForm()
        Modificato = False
        RicalcolaLayout()
    End Sub

    Public Sub RicalcolaLayout()
    End Sub

    ''' <summary>
    ''' Draws a bar in column 3 whose length follows the row's percentage in column 2. Other columns
    ''' get default painting, and the total row gets only its background plus default painting.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridViewX1.CellPainting

        On Error Resume Next
        ' Skips header cells, which have a negative row or column index.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return

        ' esci se non è la colonna %
        If e.ColumnIndex <> 3 Then Exit Sub

        ' disegno lo sfondo
        e.PaintBackground(e.CellBounds, True)

        ' esci se è l'ultima riga (deve essere mostrata vuota)
        If e.RowIndex = DataGridViewX1.Rows.Count - 1 Then Exit Sub

        ' spunto perché ci penso io a disegnare il contenuto della cella (percentuale rimpicciolita)
        e.Handled = True

        ' variabili
        Dim percentuale As Single
        Dim pMax As Single = 0
        Dim minimo As Single
        Dim widthTot As Single
        Dim margin As Single
        Dim height As Single

        ' ricavo il valore massimo per la dimensione del rettangolo "% max"
        For i = 0 To TabellaH.Count - 2
            ' Scans every row except the final total, whose 100 would otherwise set the scale.
            pMax = Math.Max(pMax, CDbl(DataGridViewX1.Rows(i).Cells(2).Value))
        Next
        ' Scaling by 1.3 keeps the longest bar at about 77% of the cell width. For example, shares
        ' 60, 30 and 10 give pMax 78, so the 60% row fills 60/78 of the width.
        pMax = pMax * 1.3

        ' imposto le dimensioni del rettangolo
        margin = 2

        ' Insets the bar 2 pixels top and bottom, less one more pixel: a cell 22 high gets a bar
        ' 17 high.
        height = e.CellBounds.Height() - (2 * margin) - 1

        ' When every share is zero, no bar is drawn and the cell keeps only its background.
        If pMax <> 0 Then
            ' faccio il disegno
            Dim backBrush As New SolidBrush(Color.FromArgb(148, 193, 31))
            percentuale = DataGridViewX1.Rows(e.RowIndex).Cells(2).Value
            minimo = e.CellBounds.Width() * percentuale / pMax

            ' The bar starts at the cell's left edge, and its width is converted to an integer for
            ' Rectangle.
            Dim RectangleValore As New Rectangle(e.CellBounds.X - 1, e.CellBounds.Y + margin, minimo, height)
            e.Graphics.FillRectangle(backBrush, RectangleValore)
            backBrush.Dispose()
        End If
    End Sub

    Private Sub CtrRisultati_Header1_Toggle(sender As Object, e As EventArgs) Handles CtrRisultati_Header1.Toggle
        On Error Resume Next

        ' Treats heights within 10 pixels of the header as collapsed. Expanding restores header
        ' plus grid plus info panel heights, and collapsing sets a fixed 29.
        If Height <= CtrRisultati_Header1.Height + 10 Then
            Height = CtrRisultati_Header1.Height + PanelGriglia.Height + PanelInfo.Height
        Else
            Height = 29
        End If
    End Sub

    Private Sub btnApri_Click(sender As Object, e As EventArgs)
        ' Handlers subscribed to VaiACosti receive this control as sender.
        RaiseEvent VaiACosti(Me, New EventArgs)
    End Sub
End Class
