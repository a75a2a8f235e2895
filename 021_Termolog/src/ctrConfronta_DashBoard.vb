''' <summary>
''' A user control that lays out a comparison grid of energy scenarios, with the cost and saving
''' cells shaded by a bar proportional to each value's share of the column total. The constructor
''' calls InitForm, which builds two fixed rows: captions with tooltips in row 0 and units in row 1.
''' The caller then assigns Scenari, SpesaBollette and the flags and calls New_Load, which appends
''' one data row per displayed scenario from row 2 onward. New_Load also recomputes the two private
''' totals that gridRisultati_CellDrawn reads as denominators for the bars.
''' </summary>
Public Class ctrConfronta_DashBoard

    Public Property Modificato As Boolean
    Public Property Diagnosi As Boolean
    Public Property Mostra_15459 As Boolean
    Public Property Scenari As Archivi.Certificazione.Scenari
    Public Property SpesaBollette As Double
    Private Property pMassimoCosto As Double
    Private Property pMassimoCostoDif As Double

    Public Sub New()

        ' Chiamata richiesta da progettazione
        InitializeComponent()
        InitForm()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub InitForm()

        Strumenti.Griglia.initGriglia(Me.gridRisultati, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Me.gridRisultati.Properties.RowHeaders = False
        ' Twenty columns are opened temporarily so the caption and unit cells and the bold loop
        ' can be addressed; the count is trimmed to the last used column once the header is built.
        Me.gridRisultati.ColCount = 20

        ' The columns are 1 description, 2 cost, 3 saving, 4 EPglnr, 5 class, 6 CO2 reduction, 7
        ' global cost, 8 TR, 9 IP, 10 TR att, 11 saving as a percentage of the bill, and 12 notes.
        Dim row As Integer = 0
        Dim col As Integer = 1
        Me.gridRisultati(row, col).Text = My.Resources.Codice_e_intervento
        col += 1
        Me.gridRisultati(row, col).Text = TagliaScritta(My.Resources.Costo)
        col += 1
        Me.gridRisultati(row, col).Text = TagliaScritta(My.Resources.Risparmio)
        col += 1
        Me.gridRisultati(row, col).Text = "EPglnr"
        col += 1
        Me.gridRisultati(row, col).Text = TagliaScritta(My.Resources.Classe)
        col += 1
        Me.gridRisultati(row, col).Text = TagliaScritta(My.Resources.Rid_CO2)
        col += 1
        Me.gridRisultati(row, col).Text = TagliaScritta(My.Resources.C_Globale)
        col += 1
        Me.gridRisultati(row, col).Text = "TR"
        col += 1
        Me.gridRisultati(row, col).Text = "IP"
        col += 1
        Me.gridRisultati(row, col).Text = "TR att"
        col += 1
        Me.gridRisultati(row, col).Text = "Risparmio"
        col += 1
        Me.gridRisultati(row, col).Text = My.Resources.Note
        ' Visibility is fixed from the values these flags hold when InitForm runs, which is inside
        ' the constructor. Column 5 (class) and column 11 (bill percentage) are never visible
        ' together.
        Me.gridRisultati.HideCols(5) = Not Me.Diagnosi
        Me.gridRisultati.HideCols(11) = Me.Diagnosi

        ' When Mostra_15459 is set, the global cost, IP and TR att columns are hidden.
        Me.gridRisultati.HideCols(7) = Me.Mostra_15459
        Me.gridRisultati.HideCols(9) = Me.Mostra_15459
        Me.gridRisultati.HideCols(10) = Me.Mostra_15459

        ''''''descrizioni
        col = 1
        Me.gridRisultati(row, col).CellTipText = My.Resources.Codice_e_descrizione_dello_sce
        col += 1
        Me.gridRisultati(row, col).CellTipText = Archivi.My.Resources.Costo_dell_intervento
        col += 1
        Me.gridRisultati(row, col).CellTipText = My.Resources.Risparmio_annuo_raggiungibile
        col += 1
        Me.gridRisultati(row, col).CellTipText = My.Resources.Epglnr
        col += 1
        Me.gridRisultati(row, col).CellTipText = My.Resources.Classe_energetica_raggiungibil
        col += 1
        Me.gridRisultati(row, col).CellTipText = My.Resources.Riduzione_percentuale_della_CO
        col += 1
        Me.gridRisultati(row, col).CellTipText = My.Resources.Costo_globale_dell_operazione
        col += 1
        Me.gridRisultati(row, col).CellTipText = My.Resources.Tempo_di_ritorno_semplice_dell

        col += 1
        Me.gridRisultati(row, col).CellTipText = My.Resources.Indice_di_profitto

        col += 1
        Me.gridRisultati(row, col).CellTipText = My.Resources.Tempo_di_ritorno_attualizzato_
        col += 1
        Me.gridRisultati(row, col).CellTipText = My.Resources.Risparmio_annuo_raggiungibile

        ''''''unità di misura
        row += 1
        col = 1
        ' Each statement writes a unit and then advances, so col ends at 12, the notes column.
        ' That value later becomes the final column count.
        Me.gridRisultati(row, col).Text = "" : col += 1
        Me.gridRisultati(row, col).Text = "€" : col += 1
        Me.gridRisultati(row, col).Text = "€" : col += 1
        Me.gridRisultati(row, col).Text = "kWh/m²" : col += 1
        Me.gridRisultati(row, col).Text = "" : col += 1
        Me.gridRisultati(row, col).Text = "%" : col += 1
        Me.gridRisultati(row, col).Text = "€" : col += 1
        Me.gridRisultati(row, col).Text = "" : col += 1
        Me.gridRisultati(row, col).Text = "" : col += 1
        Me.gridRisultati(row, col).Text = "" : col += 1
        Me.gridRisultati(row, col).Text = "%" : col += 1
        Me.gridRisultati(row, col).Text = ""

        Me.gridRisultati.RowStyles(row).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridRisultati.RowStyles(row).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        Me.gridRisultati(row, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        For c As Integer = 1 To Me.gridRisultati.ColCount
            Me.gridRisultati(row, c).Font.Bold = True
            Me.gridRisultati(row, c).TextColor = Color.Gray
        Next

        LTabella()
        ' Only columns 1 to 12 are kept. The later width sum therefore covers exactly the used
        ' columns.
        Me.gridRisultati.ColCount = col
        ' Row count 1 leaves only the caption row 0 and the units row 1. New_Load relies on this
        ' and starts its data rows at 2.
        Me.gridRisultati.RowCount = 1
        Me.gridRisultati.Width = Me.gridRisultati.ColWidths.GetTotal(1, Me.gridRisultati.ColCount)

    End Sub

    ''' <summary>
    ''' Cuts a caption at its first "[". For example, "Costo [x]" becomes "Costo ". Text without a
    ''' bracket is returned unchanged.
    ''' </summary>
    Private Function TagliaScritta(scritta As String) As String
        On Error Resume Next

        If scritta.Contains("[") Then
            scritta = scritta.Substring(0, scritta.IndexOf("["))
        End If
        Return scritta
    End Function

    ''' <summary>
    ''' Column widths are reapplied here after building the header and after every reload. Only
    ''' columns 1 to 11 are sized, so column 12 keeps the grid's default width.
    ''' </summary>
    Private Sub LTabella()
        On Error Resume Next

        Me.gridRisultati.ColWidths(1) = 200
        Me.gridRisultati.ColWidths(2) = 80
        Me.gridRisultati.ColWidths(3) = 80
        Me.gridRisultati.ColWidths(4) = 80
        Me.gridRisultati.ColWidths(5) = 60
        Me.gridRisultati.ColWidths(6) = 80
        Me.gridRisultati.ColWidths(7) = 80
        Me.gridRisultati.ColWidths(8) = 50
        Me.gridRisultati.ColWidths(9) = 50
        Me.gridRisultati.ColWidths(10) = 50
        Me.gridRisultati.ColWidths(11) = 80
    End Sub

    ''' <summary>
    ''' Returns "intervento migliorativo" when the program is certification-only, and "scenario"
    ''' otherwise. With maiuscolo the first letter is raised, so "scenario" becomes "Scenario".
    ''' </summary>
    Private Function nomeScenarioIntervento(ByVal maiuscolo As Boolean) As String
        On Error Resume Next

        Dim risultato As String
        If Archivi.ClGlobal.prog.SoloCERTIFICAZIONE Then
            risultato = "intervento migliorativo"
        Else
            risultato = "scenario"
        End If
        If maiuscolo Then
            risultato = risultato.Substring(0, 1).ToUpper() + risultato.Substring(1, risultato.Length - 1)
        End If
        Return risultato
    End Function

    ''' <summary>
    ''' Must run after Scenari and SpesaBollette are assigned. It resets the rows and both totals,
    ''' so calling it again rebuilds the grid from scratch rather than adding to it.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        Me.gridRisultati.RowCount = 1
        Me.pMassimoCosto = 0
        Me.pMassimoCostoDif = 0
        Dim row As Integer = 2
        Dim col As Integer = 1
        ' RowCount grows by one for every scenario, including skipped ones, while row advances
        ' only when a scenario is actually written.
        For i As Integer = 0 To Me.Scenari.Count - 1
            Me.gridRisultati.RowCount += 1
            Me.gridRisultati.RowStyles(Me.gridRisultati.RowCount).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            ' Scenarios precalculated only for the VAN figure are shown just when Mostra_15459 is
            ' set.
            If Not Mostra_15459 AndAlso Scenari(i).PrecalcolatoPerVAN Then Continue For
            With Scenari(i)
                ' A scenario is listed only when its Dinamico flag matches the program's
                ' isDinamico mode.
                If (Not Archivi.ClGlobal.prog.isDinamico AndAlso Not .Dinamico) OrElse (Archivi.ClGlobal.prog.isDinamico AndAlso .Dinamico) Then
                    col = 1
                    Me.gridRisultati.RowStyles(row).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                    Me.gridRisultati.RowStyles(row).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
                    Me.gridRisultati(row, col).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
                    Me.gridRisultati(row, col).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                    Me.gridRisultati(row, col).Text = .Descrizione
                    ' The Tag on the description cell keeps the scenario's index in Scenari, so a
                    ' row can be traced back to its source item.
                    Me.gridRisultati(row, col).Tag = i

                    col += 1
                    ' Precalculated scenarios leave columns 2 to 6 blank and add nothing to the
                    ' totals. This means their rows get no bars.
                    If .PrecalcolatoPerVAN Then
                        Me.gridRisultati(row, col).Text = "" : col += 1
                        Me.gridRisultati(row, col).Text = "" : col += 1
                        Me.gridRisultati(row, col).Text = "" : col += 1
                        Me.gridRisultati(row, col).Text = "" : col += 1
                        Me.gridRisultati(row, col).Text = "" : col += 1
                    Else

                        ' The raw numbers are stored in Tag because the displayed text is rounded
                        ' and formatted. CellDrawn reads Tag to size the bar.
                        Me.gridRisultati(row, col).Text = .Costo.ToString("N0") : Me.gridRisultati(row, col).Tag = .Costo : col += 1
                        Me.gridRisultati(row, col).Text = .CostoDif.ToString("N0") : Me.gridRisultati(row, col).Tag = .CostoDif : col += 1
                        Me.gridRisultati(row, col).Text = .EpglNRen2.ToString("N2") : col += 1
                        If .ClasseGLOBALE2 <> "" Then
                            Me.gridRisultati(row, col).Text = .ClasseGLOBALE2
                        End If
                        col += 1
                        Dim reduz As Double
                        If .CO2_1 <> 0 Then
                            ' This gives the signed percentage change of CO2. For example, CO2_1 =
                            ' 100 and CO2_2 = 80 give -20.00. A zero baseline shows 0 instead of
                            ' dividing by zero.
                            reduz = (.CO2_2 - .CO2_1) / .CO2_1 * 100
                        Else
                            reduz = 0
                        End If
                        Me.gridRisultati(row, col).Text = reduz.ToString("N2") : col += 1
                        ' These running totals become the bar denominators. Each bar therefore
                        ' shows the scenario's share of the sum over all displayed,
                        ' non-precalculated scenarios.
                        Me.pMassimoCosto += .Costo
                        Me.pMassimoCostoDif += .CostoDif
                    End If


                    ' VAN fills the global cost column, and it is shown for precalculated
                    ' scenarios too.
                    Me.gridRisultati(row, col).Text = .VAN.ToString("N1") : col += 1
                    If .PrecalcolatoPerVAN Then
                        Me.gridRisultati(row, col).Text = "-" : col += 1
                    Else
                        Me.gridRisultati(row, col).Text = .TempoAmmortamento_numerico.ToString("N1") : col += 1
                    End If
                    Me.gridRisultati(row, col).Text = .IP.ToString("N1") : col += 1
                    ' The discounted payback time is printed only when the economic evaluation
                    ' reports it as reached; otherwise the cell shows "N.R.".
                    If .ValutazioneEconomica.DatiOutput.TempoRitornoRaggiunto Then
                        Me.gridRisultati(row, col).Text = .TempoRitorno.ToString("N1") : col += 1
                    Else
                        Me.gridRisultati(row, col).Text = "N.R." : col += 1
                    End If

                    Dim reduc As Double = 0
                    ' Example: CostoDif 300 with SpesaBollette 1200 gives 25.00. A zero bill or a
                    ' precalculated scenario leaves 0.
                    If SpesaBollette <> 0 AndAlso Not .PrecalcolatoPerVAN Then reduc = .CostoDif / SpesaBollette * 100
                    Me.gridRisultati(row, col).Text = reduc.ToString("N2") : col += 1

                    Me.gridRisultati(row, col).Text = .Note
                    row += 1
                End If
            End With
        Next
        LTabella()


        Strumenti.Griglia.IntestazioneColonne(Me.gridRisultati, 0)
        ' The width is resized to the sum of the column widths, so the control shows the grid
        ' without horizontal slack.
        Me.gridRisultati.Width = Me.gridRisultati.ColWidths.GetTotal(1, Me.gridRisultati.ColCount)
        Me.lblBolletta.Text = String.Format("Bolletta energetica dell'edificio: {0} €/anno", SpesaBollette.ToString("N2"))
        Me.lblBolletta.Visible = True
    End Sub

    Private Sub Mostra()

    End Sub


    Private Sub Registra()

    End Sub


    Private Sub gridRisultati_DrawCellBackground(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridDrawCellBackgroundEventArgs) Handles gridRisultati.DrawCellBackground

    End Sub

    Private Sub gridRisultati_DrawCell(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridDrawCellEventArgs) Handles gridRisultati.DrawCell

    End Sub

    ''' <summary>
    ''' Runs after each cell is painted. Only the cost and saving cells of data rows carry a Tag
    ''' beyond column 1, so only they get a translucent green bar over their left side.
    ''' </summary>
    Private Sub gridRisultati_CellDrawn(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridDrawCellEventArgs) Handles gridRisultati.CellDrawn
        On Error Resume Next

        Dim rettangolo As Rectangle

        If (e.ColIndex) > 1 AndAlso Not gridRisultati(e.RowIndex, e.ColIndex).Tag Is Nothing Then
            Dim current As Double = CDbl(gridRisultati(e.RowIndex, e.ColIndex).Tag)
            If current > 0 Then
                Dim massimo As Double
                ' Column 2 is measured against the total cost. Any other tagged column, in
                ' practice column 3, is measured against the total saving.
                If e.ColIndex = 2 Then
                    massimo = Me.pMassimoCosto
                Else
                    massimo = pMassimoCostoDif
                End If

                ' A zero total would make the width division meaningless, so no bar is drawn.
                If massimo = 0 Then Exit Sub
                ' Example: a cost of 2000 against a total of 8000 in an 80-pixel cell gives a
                ' 20-pixel bar.
                Dim wid As Single = CSng(e.Bounds.Width * current / massimo)

                rettangolo = New Rectangle(e.Bounds.Left, e.Bounds.Top, CInt(wid), e.Bounds.Height)
                Dim sfondo As New SolidBrush(Color.FromArgb(150, 219, 232, 219))
                e.Graphics.FillRectangle(sfondo, rettangolo)
                sfondo.Dispose()

            End If
        End If
    End Sub
End Class
