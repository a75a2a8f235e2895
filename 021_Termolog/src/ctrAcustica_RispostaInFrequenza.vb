' Provides a user control that edits decibel values per frequency band (100 to 3150 Hz, plus 4000
' Hz when FonoAssorbente), derives single-number ratings and correction terms from them, and draws
' the values as a chart. The host sets DatiAcustici, Massa, Solaio, nomeColonna1 and the other
' properties, then calls New_Load. New_Load fills the grid through Mostra, runs Calcolo and clears
' pEsci, after which edits and band changes trigger a recalculation and a redraw. Registra copies
' the grid back into DatiAcustici. The rating functions do not read the grid: they read the shared
' arrays vf and vfb, which FillArray15 and FillArray4 fill, and cmbTipoBande decides in every
' method whether only the octave rows (2, 5, 8, ...) or all rows are used.
Imports TERMOLOG.Archivi.Elementi

Public Class ctrAcustica_RispostaInFrequenza
    ''' <summary>
    ''' Left border drawn on column 0 and its header by InitGridBande.
    ''' </summary>
    Private pBordoSinistro As New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.FromArgb(147, 154, 163))
    ''' <summary>
    ''' Rebuilt from scratch on every Diagramma_Aggiorna call; Acustica_Disegna_Diagramma draws from
    ''' whatever this holds.
    ''' </summary>
    Private Property pDiagramma As Archivi.Elementi.Diagramma
    Public Event ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Starts True so the band-change handler, the recalculation after cell edits and
    ''' Diagramma_Aggiorna all return early while the constructor and Mostra fill the grid; only
    ''' New_Load sets it to False.
    ''' </summary>
    Private Property pEsci As Boolean = True
    ''' <summary>
    ''' Receives vv from Calcolaf, which is Double.MaxValue when no shifted curve was accepted.
    ''' </summary>
    Public Property SommaScarti As Double
    ''' <summary>
    ''' One slot per grid row (17 slots), index 0 = 100 Hz; filled by FillArray15 and read by the
    ''' third-octave branch of every rating function.
    ''' </summary>
    Private vf(16) As Double
    ''' <summary>
    ''' One slot per octave row (2, 5, 8, 11, 14, 17), so six slots cover the 17-row grid as well.
    ''' </summary>
    Private vfb(5) As Double
    ''' <summary>
    ''' Receives the final shifted reference curve from Calcolaf and Calcolaf_Ln.
    ''' </summary>
    Private cRiferimento(16) As Double
    Public Property Modificato As Boolean
    Public Property DatiAcustici As BaseAcustica
    Public Property Solaio As Boolean
    Public Property Massa As Double
    Public Property RWpartenza As Double
    Public Property LWPartenza As Double
    Public Property RWcalcolato As Double
    Public Property LnWcalcolato As Double
    Public Property nomeColonna1 As String
    Private pSoloGrafico As Boolean
    ''' <summary>
    ''' Setting it hides the coefficient panel and collapses the left split panel, leaving mainly
    ''' the chart, then redraws.
    ''' </summary>
    Public Property SoloGrafico As Boolean
        Get
            Return pSoloGrafico
        End Get
        Set(ByVal value As Boolean)
            pSoloGrafico = value
            Me.PanelCCtr.Visible = Not value
            Me.SplitContainer1.Panel1Collapsed = value
            Me.Diagramma_Aggiorna()
        End Set
    End Property
    Public Property FonoAssorbente As Boolean

    ''' <summary>
    ''' Index 1 of cmbTipoBande means third-octave bands and index 0 means octaves, in every method
    ''' here.
    ''' </summary>
    Public ReadOnly Property TerziDiOttava As Boolean
        Get
            Return Me.cmbTipoBande.SelectedIndex = 1
        End Get
    End Property
    ''' <summary>
    ''' The getter reads only PanelCCtr, which the SoloGrafico setter also hides, so Semplice also
    ''' reports True after SoloGrafico is set to True.
    ''' </summary>
    Public Property Semplice As Boolean
        Get
            Return Me.PanelCCtr.Visible = False
        End Get
        Set(ByVal value As Boolean)
            Me.PanelCCtr.Visible = Not value
            Me.PanelBande.Visible = Not value
            Me.btnCalcolaInFrequenza.Visible = Not value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub cmbTipoBande_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoBande.SelectedIndexChanged
        ' Skipped while the control is still being loaded, so InitForm and Mostra can set the
        ' index without a recalculation or a redraw.
        If pEsci = True Then Exit Sub
        ' Re-applies which rows are visible and editable for the new band type before redrawing.
        Me.InitGridBande()
        Me.Diagramma_Aggiorna()
        Me.Modificato = True
    End Sub

    Private Sub btnCalcolaInFrequenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalcolaInFrequenza.Click
        On Error Resume Next
        Dim ms As Double = Me.Massa

        ' Stops before any log of a zero or negative mass is taken, and before the confirmation
        ' that would overwrite column 1.
        If ms <= 0 Then
            MsgBox("La massa è nulla. Non posso calcolare il comportamento in frequenza", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If

        If MsgBox("Il calcolo cancellerà i valori presenti. Continuo?", vbQuestion + vbYesNo, "Attenzione") <> vbYes Then Exit Sub
        Me.CalcolaRispostaInFrequenza(False)
    End Sub

    Private Sub GridControl2_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridControl2.CurrentCellKeyPress
        On Error Resume Next
        ' Replaces a typed '.' or ',' with the program's decimal separator, and lets the key
        ' through unchanged when it already is that separator.
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True
                With CType(Me.GridControl2.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                    ' The separator is always appended at the end of the text, whatever the caret
                    ' position, and the caret then moves to the end.
                    .ControlText &= Strumenti.Programma.Sep_Dec
                    .TextBox.SelectionStart = .TextBox.TextLength
                    .TextBox.SelectionLength = 1
                End With
            End If
        End If
    End Sub

    Private Sub GridControl2_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl2.CurrentCellEditingComplete
        On Error Resume Next
        Dim griglia As Syncfusion.Windows.Forms.Grid.GridControl

        griglia = CType(sender, Syncfusion.Windows.Forms.Grid.GridControl)
        ' Copies the edited value down the selected range only for column 1 when a selection
        ' exists, or for column 2 in any case, so one entry can fill many bands.
        If (griglia.Selections.Count > 0 AndAlso griglia.CurrentCell.ColIndex = 1) Or griglia.CurrentCell.ColIndex = 2 Then
            Dim cell As Syncfusion.Windows.Forms.Grid.GridCurrentCell = griglia.CurrentCell
            If griglia.Selections.Ranges.ActiveRange.RangeType <> Syncfusion.Windows.Forms.Grid.GridRangeType.Empty Then
                Dim top As Integer = griglia.Selections.Ranges.ActiveRange.Top
                Dim bottom As Integer = griglia.Selections.Ranges.ActiveRange.Bottom
                For i As Integer = top To bottom Step 1
                    ' Rows in the active range take the renderer's value even when they are
                    ' hidden, for example the third-octave rows in octave mode.
                    CType(sender, Syncfusion.Windows.Forms.Grid.GridControl)(i, cell.ColIndex).CellValue = cell.Renderer.ControlValue
                Next
            End If
        End If

        ' The copy above runs even during loading; only the recalculation waits for pEsci to be
        ' False.
        If pEsci Then Exit Sub
        Me.Calcolo()
        Me.Diagramma_Aggiorna()
        Me.Modificato = True
    End Sub

    ''' <summary>
    ''' Fills column 1 of every row with a value estimated from Massa and the row's frequency. ms =
    ''' 20·log10(Massa) + 20·log10(f) − 42.5, and then r0 = ms − 10·log10(0.23·ms). Example: Massa
    ''' 200 at 500 Hz gives ms = 46.02 + 53.98 − 42.5 = 57.5, and r0 = 57.5 − 10·log10(13.225) ≈
    ''' 46.3.
    ''' </summary>
    Public Sub CalcolaRispostaInFrequenza(ByVal silente As Boolean)
        On Error Resume Next
        Dim r0(16) As Double
        Dim nXij As Double
        Dim r0ij As Double
        Dim ms As Double
        Dim i As Integer

        Me.GridControl2.BeginUpdate()
        For i = 1 To Me.GridControl2.RowCount
            nXij = Me.GridControl2(i, 0).Text
            ms = 20 * Math.Log10(Me.Massa) + 20 * Math.Log10(nXij) - 42.5
            ' Unless silente, the first band whose ms falls below 15 aborts the whole run; because
            ' results are written only in the second loop, column 1 is then left as it was.
            If Not silente AndAlso ms < 15 Then
                MsgBox("Attenzione, il valore di r0 alla frequenza di " & nXij.ToString("0") & " è inferiore a 15 dB. Il calcolo non proseguirà", MsgBoxStyle.Information, "Attenzione")
                Me.GridControl2.EndUpdate()
                Exit Sub
            End If
            r0ij = ms - 10 * Math.Log10(0.23 * ms)
            ' Rows are 1-based in the grid and 0-based in r0.
            r0(i - 1) = r0ij
        Next
        For i = 1 To Me.GridControl2.RowCount
            Me.GridControl2(i, 1).Text = r0(i - 1).ToString("0.0")
        Next
        ' In chart-only mode the ratings are not recomputed, so txtC, txtCtr and RWcalcolato keep
        ' their previous values.
        If Not Me.SoloGrafico Then
            Me.Calcolo()
        End If
        Me.Diagramma_Aggiorna()
        Me.GridControl2.EndUpdate()
        Me.Modificato = True
    End Sub
    Public Sub Aggiorna()
        On Error Resume Next
        ' Only chart-only mode recomputes here, with silente False, so the low-value message can
        ' still appear.
        If Me.SoloGrafico Then
            Me.CalcolaRispostaInFrequenza(False)
            Me.Diagramma_Aggiorna()
        End If
    End Sub
    Public Sub Reset()
        On Error Resume Next
        ' Octaves are selected before InitGrid, so the rebuilt grid shows only the octave rows;
        ' InitGrid also re-reads FonoAssorbente and Solaio for the row count and the Ln column.
        Me.cmbTipoBande.SelectedIndex = 0
        Me.InitGrid()
        ' Zeroes the values, the Ln column and both reference columns, but leaves the frequency
        ' labels written by InitGrid.
        For i As Integer = 1 To Me.GridControl2.RowCount
            Me.GridControl2(i, 1).Text = "0"
            Me.GridControl2(i, 2).Text = "0"
            Me.GridControl2(i, 3).Text = "0"
            Me.GridControl2(i, 4).Text = "0"
        Next
    End Sub

    Private Sub InitForm()
        On Error Resume Next
        ' A first Diagramma exists before any redraw, although Diagramma_Aggiorna replaces it each
        ' time.
        Me.pDiagramma = New Archivi.Elementi.Diagramma
        Me.ToolTip1.SetToolTip(Me.pctGrafico, "Diagramma del potere fonoisolante della struttura")
        Me.InitGrid()
        ' pEsci is still True here, so the selection handler does nothing and the grid keeps the
        ' layout InitGrid produced.
        Me.cmbTipoBande.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Must run after the host has set DatiAcustici, nomeColonna1 and Solaio; the final step
    ''' enables the edit and band handlers.
    ''' </summary>
    Public Sub New_Load()
        Me.Mostra()
        Me.Diagramma_Aggiorna()
        Me.pEsci = False
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        Dim RW(16) As Double
        Dim Ln(16) As Double
        Dim rif_rw(16) As Double
        Dim rif_ln(16) As Double
        Dim i As Integer

        ' The four arrays are taken from DatiAcustici; a missing DatiAcustici makes these reads
        ' fail, and On Error Resume Next then moves on with the default empty arrays.
        RW = Me.DatiAcustici.Rw_F
        Ln = Me.DatiAcustici.Ln_F
        rif_rw = Me.DatiAcustici.RwRef_F
        rif_ln = Me.DatiAcustici.LnRef_F

        ' Rewritten because InitGrid ran in the constructor, before nomeColonna1 and Solaio could be set.
        Me.GridControl2(0, 1).Text = String.Format("{0} [dB]", Me.nomeColonna1)
        ' Ln values are shown only for Solaio, in line with the Ln rating that Calcolo computes
        ' only then.
        Me.GridControl2.HideCols(2) = Not Me.Solaio
        For i = 1 To Me.GridControl2.RowCount
            Me.GridControl2(i, 1).Text = RW(i - 1).ToString
            Me.GridControl2(i, 2).Text = Ln(i - 1).ToString
            Me.GridControl2(i, 3).Text = rif_rw(i - 1).ToString
            Me.GridControl2(i, 4).Text = rif_ln(i - 1).ToString
        Next
        ' With pEsci still True the selection handler is skipped, hence the explicit InitGridBande
        ' call that follows.
        Me.cmbTipoBande.SelectedIndex = IIf(Me.DatiAcustici.Ottave = True, 0, 1)
        Me.InitGridBande()

        ' Runs before New_Load clears pEsci, so txtC, txtCtr and txtCl are filled as soon as the
        ' control loads.
        Me.Calcolo()

        Me.Diagramma_Aggiorna()
    End Sub

    Public Sub SalvaImmagine()
        On Error Resume Next
        Dim percorso As String

        ' Always writes the same file name, replacing an earlier image; nothing is saved if the
        ' chart has not been drawn yet.
        percorso = IO.Path.Combine(Strumenti.Programma.Folder_Immagini, "rw.bmp")
        Me.pctGrafico.Image.Save(percorso, Imaging.ImageFormat.Bmp)
    End Sub

    Public Sub Registra()
        On Error Resume Next
        ' Creates the data object on demand, so Registra can run before any data was loaded.
        If Me.DatiAcustici Is Nothing Then Me.DatiAcustici = New Archivi.Elementi.BaseAcustica

        Dim RW(16) As Double
        Dim Ln(16) As Double
        Dim rif_rw(16) As Double
        Dim rif_ln(16) As Double
        Dim i As Integer

        ' Starts from new arrays, so a non-numeric cell is stored as 0 instead of keeping the
        ' earlier stored value.
        For i = 1 To Me.GridControl2.RowCount
            Me.DatiAcustici.Rw_F(i - 1) = 0
            Me.DatiAcustici.Ln_F(i - 1) = 0
            If IsNumeric(Me.GridControl2(i, 1).Text) Then RW(i - 1) = Me.GridControl2(i, 1).Text
            If IsNumeric(Me.GridControl2(i, 2).Text) Then Ln(i - 1) = Me.GridControl2(i, 2).Text
            If IsNumeric(Me.GridControl2(i, 3).Text) Then rif_rw(i - 1) = Me.GridControl2(i, 3).Text
            If IsNumeric(Me.GridControl2(i, 4).Text) Then rif_ln(i - 1) = Me.GridControl2(i, 4).Text
        Next
        Me.DatiAcustici.Rw_F = RW
        Me.DatiAcustici.Ln_F = Ln
        Me.DatiAcustici.RwRef_F = rif_rw
        Me.DatiAcustici.LnRef_F = rif_ln
        ' The band type is stored as a flag, which Mostra turns back into the combo index.
        Me.DatiAcustici.Ottave = (Me.cmbTipoBande.SelectedIndex = 0)

        ' C and Ctr are saved only when their text is numeric; Cl is written whenever Solaio is
        ' set.
        If IsNumeric(txtC.Text) Then Me.DatiAcustici.C = txtC.Text
        If IsNumeric(txtCtr.Text) Then Me.DatiAcustici.Ctr = txtCtr.Text
        If Me.Solaio Then Me.DatiAcustici.Cl = Me.txtCl.Text

        ' Marks the data as saved; edits, band changes and CalcolaRispostaInFrequenza set it
        ' again.
        Me.Modificato = False
    End Sub

    Private Sub InitGrid()
        On Error Resume Next
        Strumenti.Griglia.initGriglia(Me.GridControl2, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        ' 17 rows add the 4000 Hz band. Rows, labels and hidden columns follow FonoAssorbente and
        ' Solaio as they are when this runs; later changes take effect only through Reset (the Ln
        ' column also through Mostra).
        Me.GridControl2.RowCount = IIf(Me.FonoAssorbente, 17, 16)
        ' Columns: 0 frequency, 1 the main value, 2 Ln, 3 and 4 reference values, which stay
        ' hidden and are filled by refreshRiferimento and refreshRiferimento4.
        Me.GridControl2.ColCount = 4
        Me.GridControl2.Item(0, 0).Text = "f [Hz]"
        Me.GridControl2.Item(0, 1).Text = String.Format("{0} [dB]", Me.nomeColonna1)
        Me.GridControl2.Item(0, 2).Text = "Ln [dB]"
        Me.GridControl2.ColStyles(0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.GridControl2.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.GridControl2.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.GridControl2.ColWidths(0) = 45
        Me.GridControl2.ColWidths(1) = 50
        Me.GridControl2.ColWidths(2) = 50
        Me.GridControl2.BackColor = Color.White
        Me.GridControl2.Properties.BackgroundColor = Color.White
        ' Row labels are the third-octave centre frequencies, and Diagramma_Aggiorna reads them
        ' back as x values; the octave mode uses rows 2, 5, 8, 11 and 14 (125 to 2000 Hz).
        Me.GridControl2.Item(1, 0).Text = "100"
        Me.GridControl2.Item(2, 0).Text = "125"
        Me.GridControl2.Item(3, 0).Text = "160"
        Me.GridControl2.Item(4, 0).Text = "200"
        Me.GridControl2.Item(5, 0).Text = "250"
        Me.GridControl2.Item(6, 0).Text = "315"
        Me.GridControl2.Item(7, 0).Text = "400"
        Me.GridControl2.Item(8, 0).Text = "500"
        Me.GridControl2.Item(9, 0).Text = "630"
        Me.GridControl2.Item(10, 0).Text = "800"
        Me.GridControl2.Item(11, 0).Text = "1000"
        Me.GridControl2.Item(12, 0).Text = "1250"
        Me.GridControl2.Item(13, 0).Text = "1600"
        Me.GridControl2.Item(14, 0).Text = "2000"
        Me.GridControl2.Item(15, 0).Text = "2500"
        Me.GridControl2.Item(16, 0).Text = "3150"
        If Me.GridControl2.RowCount = 17 Then
            Me.GridControl2.Item(17, 0).Text = "4000"
        End If
        If Me.FonoAssorbente Then
            Me.GridControl2.Item(17, 0).Text = "4000"
        End If
        Me.GridControl2.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.GridControl2.HideCols(3) = True
        Me.GridControl2.HideCols(4) = True
        Me.GridControl2.HideCols(2) = Not Me.Solaio
        Me.GridControl2.RowHeights(0) = 22
        Me.GridControl2.ListBoxSelectionMode = SelectionMode.None
        Me.GridControl2.AllowProportionalColumnSizing = True
        ' Editability and visibility of rows are set separately, so a change of band type needs
        ' only this step.
        Me.InitGridBande()
    End Sub

    Private Sub InitGridBande()
        On Error Resume Next
        Dim i As Integer

        Me.GridControl2.BeginUpdate()
        ' First makes columns 1 and 2 read-only and grey in every row; the branches below
        ' re-enable only the rows that the current mode shows.
        For i = 1 To Me.GridControl2.RowCount
            Me.GridControl2.Item(i, 1).BackColor = Color.WhiteSmoke
            Me.GridControl2.Item(i, 1).CellType = "Static"
            Me.GridControl2.Item(i, 2).BackColor = Color.WhiteSmoke
            Me.GridControl2.Item(i, 2).CellType = "Static"
            Me.GridControl2.Item(i, 0).Borders.Left = pBordoSinistro
        Next
        Me.GridControl2.Item(0, 0).Borders.Left = pBordoSinistro

        If Me.cmbTipoBande.SelectedIndex = 0 Then 'ottave
            For i = 1 To Me.GridControl2.RowCount
                Me.GridControl2.HideRows(i) = True
            Next
            ' Octave mode keeps rows 2, 5, 8, 11, 14, and 17 when present, visible and editable,
            ' and hides every other row.
            For i = 2 To Me.GridControl2.RowCount Step 3
                Me.GridControl2.Item(i, 1).BackColor = Color.White
                Me.GridControl2.Item(i, 1).CellType = "TextBox"
                Me.GridControl2.Item(i, 2).BackColor = Color.White
                Me.GridControl2.Item(i, 2).CellType = "TextBox"
                Me.GridControl2.HideRows(i) = False
            Next
        Else 'terzi
            For i = 1 To Me.GridControl2.RowCount
                Me.GridControl2.HideRows(i) = False
                Me.GridControl2.Item(i, 1).BackColor = Color.White
                Me.GridControl2.Item(i, 1).CellType = "TextBox"
                Me.GridControl2.Item(i, 2).BackColor = Color.White
                Me.GridControl2.Item(i, 2).CellType = "TextBox"
            Next
        End If

        ' FonoAssorbente hides every row except 2, 5, 8, 11, 14 and 17 in either mode; in
        ' third-octave mode those rows stay editable.
        If Me.FonoAssorbente Then
            Me.GridControl2.HideRows(1) = True
            Me.GridControl2.HideRows(3) = True
            Me.GridControl2.HideRows(4) = True
            Me.GridControl2.HideRows(6) = True
            Me.GridControl2.HideRows(7) = True
            Me.GridControl2.HideRows(9) = True
            Me.GridControl2.HideRows(10) = True
            Me.GridControl2.HideRows(12) = True
            Me.GridControl2.HideRows(13) = True
            Me.GridControl2.HideRows(15) = True
            Me.GridControl2.HideRows(16) = True

        End If
        Me.GridControl2.EndUpdate()
        Me.GridControl2.Refresh()
        ' Re-enables the grid after the update, so it can be used again after any earlier disable.
        Me.GridControl2.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads column colonna (1 R, 2 Ln) of the octave rows into vfb (index 0 = 125 Hz) and returns
    ''' that same array, with v set to their sum. A non-numeric cell keeps the value vfb already held.
    ''' </summary>
    Public Function FillArray4(ByRef v As Double, Optional colonna As Integer = 1) As Double()
        On Error Resume Next
        Dim i As Integer
        Dim indice As Integer

        v = 0
        ' Reads octave rows only; indice counts the rows read, so row 2 goes to vfb(0) and row 17,
        ' when present, to vfb(5).
        For i = 2 To Me.GridControl2.RowCount Step 3
            If i > Me.GridControl2.RowCount Then
                Continue For
            End If
            If IsNumeric(Me.GridControl2(i, colonna).Text) Then
                vfb(indice) = Me.GridControl2(i, colonna).Text
            End If
            v = v + vfb(indice)
            indice += 1
        Next
        FillArray4 = vfb
    End Function

    ''' <summary>
    ''' Same for every row into vf (index 0 = 100 Hz).
    ''' </summary>
    Public Function FillArray15(ByRef v As Double, Optional colonna As Integer = 1) As Double()
        On Error Resume Next
        Dim i As Integer

        v = 0
        ' In a 17-row grid, row 17 (4000 Hz) goes to vf(16); the rating functions read only up to
        ' vf(15).
        For i = 1 To Me.GridControl2.RowCount
            If i > Me.GridControl2.RowCount Then
                Continue For
            End If
            If IsNumeric(Me.GridControl2(i, colonna).Text) Then
                vf(i - 1) = Me.GridControl2(i, colonna).Text
            End If
            v = v + vf(i - 1)
        Next
        FillArray15 = vf
    End Function

    Public Sub refreshRiferimento(ByVal valori() As Double)
        On Error Resume Next
        ' In octave mode only five values are used, written to rows 2, 5, 8, 11 and 14 of the
        ' hidden column 3; in third-octave mode sixteen values go to rows 1 to 16.
        If Me.cmbTipoBande.SelectedIndex = 0 Then 'ottave
            Dim indice As Integer = 0
            For i As Integer = 1 To 15 Step 3
                Me.GridControl2.Item(i + 1, 3).Text = valori(indice)
                indice += 1
            Next
        Else 'terzi
            For i As Integer = 0 To 15
                Me.GridControl2.Item(i + 1, 3).Text = valori(i)
            Next
        End If
        Me.Diagramma_Aggiorna()
    End Sub

    Public Sub refreshRiferimento4(ByVal valori() As Double)
        On Error Resume Next
        ' Always writes sixteen values to rows 1 to 16, whatever the band mode, so valori must
        ' hold at least sixteen entries.
        For i As Integer = 0 To 15 Step 1
            Me.GridControl2.Item(i + 1, 4).Text = valori(i)
        Next
        Me.Diagramma_Aggiorna()
    End Sub

    Private Sub Diagramma_Aggiorna()
        On Error Resume Next
        Dim xAsse As Double
        Dim yRw As Double
        Dim yLn As Double
        Dim yrif_Rw As Double
        Dim yrif_Ln As Double
        Dim SommaRw As Double
        Dim SommaLn As Double
        Dim SommaRifRw As Double
        Dim SommaRifLn As Double
        Dim DispersionePunti As DispersioneXY
        Dim g As Graphics
        Dim b As Bitmap
        Dim width As Single
        Dim height As Single
        Dim dx As Single
        Dim dy As Single
        Dim x_i As Single
        Dim w As Single
        Dim h As Single
        Dim nRighe As Integer
        Dim i As Integer

        ' Nothing is drawn until New_Load has cleared pEsci; resizes and property changes before
        ' then leave the picture as it is.
        If pEsci = True Then Exit Sub

        pDiagramma = New Archivi.Elementi.Diagramma

        pDiagramma.AsseX.Nome = "Frequenza f" & vbCrLf & "[Hz]"
        ' The x axis is logarithmic and the points carry log10(f), so they fall on a log scale;
        ' the y range is fixed at 30 to 70 dB whatever the values.
        pDiagramma.AsseX.vStart = 100
        pDiagramma.AsseX.vEnd = 3150
        pDiagramma.AsseX.Logaritmico = True
        pDiagramma.AsseX.Grafica.FormatoNumeri = ""
        pDiagramma.Grafica.ColoreCampitura1 = Strumenti.CostantiColori.VERDE_SCURO
        pDiagramma.Grafica.ColoreCampitura2 = Strumenti.CostantiColori.VERDE_CHIARISSIMO
        pDiagramma.AsseX.Grafica.Fonto = New Font("Tahoma", 6.5)

        pDiagramma.AsseY.Nome = IIf(Me.cmbTipoBande.SelectedIndex = 1, "R 1/3 ottava" & vbCrLf & "[dB]", "R ottave" & vbCrLf & "[dB]")
        pDiagramma.AsseY.vStart = 30
        pDiagramma.AsseY.vEnd = 70
        pDiagramma.AsseY.Divisioni = 10
        pDiagramma.AsseY.Grafica.FormatoNumeri = "0.0"
        pDiagramma.AsseY.Grafica.Fonto = New Font("Tahoma", 7)
        pDiagramma.AsseY.Logaritmico = False

        DispersionePunti = New Archivi.Elementi.DispersioneXY
        DispersionePunti.Grafica.Campito = True
        DispersionePunti.Grafica.Spessore = 2
        DispersionePunti.Grafica2.Spessore = 2
        DispersionePunti.Filla3 = False
        DispersionePunti.Filla4 = False
        DispersionePunti.Grafica.ColoreCampitura1 = Strumenti.CostantiColori.VERDE_SCURO
        DispersionePunti.Grafica.ColoreCampitura2 = Strumenti.CostantiColori.VERDE_CHIARISSIMO

        ' Reads the same rows the grid shows for the mode; a non-numeric value cell repeats the
        ' value of the previous row read (0 for the first), because the y variables are not reset
        ' between rows.
        If Me.cmbTipoBande.SelectedIndex = 0 Then 'ottave
            nRighe = Me.GridControl2.RowCount
            For i = 2 To nRighe Step 3
                If IsNumeric(Me.GridControl2(i, 0).Text) Then xAsse = Me.GridControl2(i, 0).Text Else xAsse = 0
                If IsNumeric(Me.GridControl2(i, 1).Text) Then yRw = Me.GridControl2(i, 1).Text
                If IsNumeric(Me.GridControl2(i, 2).Text) Then yLn = Me.GridControl2(i, 2).Text
                If IsNumeric(Me.GridControl2(i, 3).Text) Then yrif_Rw = Me.GridControl2(i, 3).Text
                If IsNumeric(Me.GridControl2(i, 4).Text) Then yrif_Ln = Me.GridControl2(i, 4).Text
                ' A non-numeric frequency gives x = log10(0), which is negative infinity.
                DispersionePunti.Punti.Add(New PointF(Math.Log10(xAsse), yRw))
                DispersionePunti.Punti2.Add(New PointF(Math.Log10(xAsse), yLn))
                DispersionePunti.Punti3.Add(New PointF(Math.Log10(xAsse), yrif_Rw))
                DispersionePunti.Punti4.Add(New PointF(Math.Log10(xAsse), yrif_Ln))
                SommaRw += yRw
                SommaLn += yLn
                SommaRifRw += yrif_Rw
                SommaRifLn += yrif_Ln
            Next
        Else 'terzi
            nRighe = Me.GridControl2.RowCount
            For i = 1 To nRighe
                If IsNumeric(Me.GridControl2(i, 0).Text) Then xAsse = Me.GridControl2(i, 0).Text Else xAsse = 0
                If IsNumeric(Me.GridControl2(i, 1).Text) Then yRw = Me.GridControl2(i, 1).Text
                If IsNumeric(Me.GridControl2(i, 2).Text) Then yLn = Me.GridControl2(i, 2).Text
                If IsNumeric(Me.GridControl2(i, 3).Text) Then yrif_Rw = Me.GridControl2(i, 3).Text
                If IsNumeric(Me.GridControl2(i, 4).Text) Then yrif_Ln = Me.GridControl2(i, 4).Text
                DispersionePunti.Punti.Add(New PointF(Math.Log10(xAsse), yRw))
                DispersionePunti.Punti2.Add(New PointF(Math.Log10(xAsse), yLn))
                DispersionePunti.Punti3.Add(New PointF(Math.Log10(xAsse), yrif_Rw))
                DispersionePunti.Punti4.Add(New PointF(Math.Log10(xAsse), yrif_Ln))
                SommaRw += yRw
                SommaLn += yLn
                SommaRifRw += yrif_Rw
                SommaRifLn += yrif_Ln
            Next
        End If
        ' A series whose values add up to zero counts as empty and is not drawn, so an all-zero Ln
        ' or reference column does not plot as a line at zero.
        If SommaRw = 0 Then DispersionePunti.Punti.Clear()
        If SommaLn = 0 Then DispersionePunti.Punti2.Clear()
        If SommaRifRw = 0 Then DispersionePunti.Punti3.Clear()
        If SommaRifLn = 0 Then DispersionePunti.Punti4.Clear()

        ' Tick labels come from the first series only: x = log10(f) is shown as 10^x rounded, for
        ' example 2.69897 gives "500"; if that series was cleared, no ticks are added.
        For i = 0 To DispersionePunti.Punti.Count - 1
            pDiagramma.AsseX.DivisioniV.Add(New Asse.Valore(DispersionePunti.Punti(i).X, (10 ^ DispersionePunti.Punti(i).X).ToString("0")))
        Next

        pDiagramma.Dispersioni.Add(DispersionePunti)

        '
        ''disegna grafico
        '
        Dim vecchiaImmagine As Image = pctGrafico.Image
        b = New Bitmap(pctGrafico.Width, pctGrafico.Height)
        ' The new bitmap is assigned before the old one is disposed, so the picture box never
        ' shows a disposed image.
        pctGrafico.Image = b
        If vecchiaImmagine IsNot Nothing Then vecchiaImmagine.Dispose()
        g = Graphics.FromImage(b)
        g.Clear(Color.White)

        width = pctGrafico.Width
        height = pctGrafico.Height

        dx = 40
        x_i = dx
        dy = 20
        w = width - x_i * 2
        h = height - dy * 2

        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        ' Example: a 400 × 300 picture box gives a drawing area at (40, 20) of 340 × 260, leaving
        ' a 40-pixel left margin and a 20-pixel right margin.
        Me.Acustica_Disegna_Diagramma(g, New Rectangle(x_i, dy, width - dx * 1.5, h))
        g.Dispose()
        ' These fonts were created for this drawing only; the next call makes new ones.
        pDiagramma.AsseX.Grafica.Fonto.Dispose()
        pDiagramma.AsseY.Grafica.Fonto.Dispose()

    End Sub

    ''' <summary>
    ''' Copies the axes, series and styling of the current pDiagramma into a drawing object and
    ''' renders them into r.
    ''' </summary>
    Private Sub Acustica_Disegna_Diagramma(ByVal gr As Graphics, ByVal r As Rectangle)
        On Error Resume Next
        Dim Grafica As New Archivi.Draw.drawDiagramma
        Grafica.Dispersioni = Me.pDiagramma.Dispersioni
        Grafica.AsseX = Me.pDiagramma.AsseX
        Grafica.AsseY = Me.pDiagramma.AsseY
        Grafica.Grafica = Me.pDiagramma.Grafica
        Grafica.Disegna(gr, r)
    End Sub

    ''' <summary>
    ''' vfb and vf must be refilled before each rating, because every rating reads them: from the Ln
    ''' column for the impact rating and Cl, from column 1 for the airborne one.
    ''' </summary>
    Private Sub Calcolo()

        ' The Cl field and its labels are shown only for Solaio, which is also the only case in
        ' which Cl is computed.
        Me.txtCl.Visible = Me.Solaio
        Me.lblCoefficienteCl.Visible = Me.Solaio
        Me.lblCoefficienteCl_um.Visible = Me.Solaio

        Dim RW As Double
        Dim SommaRw As Double
        Dim SommaLn As Double

        If Me.Solaio Then
            ' RW holds the impact rating for Cl, then is reused for the airborne rating.
            vfb = FillArray4(SommaLn, 2)
            vf = FillArray15(SommaLn, 2)
            RW = Calcolaf_Ln()
            Dim Cl As Double = Calcola_Cl(RW)
            Me.txtCl.Text = Cl.ToString("0.0")
        End If

        ' The first call's total goes into SommaLn and is not used; only the refill of vfb
        ' matters.
        vfb = FillArray4(SommaLn)
        vf = FillArray15(SommaRw)

        RW = Calcolaf()
        Dim C As Double = Calcola_C(RW)
        Me.txtC.Text = C.ToString("0.0")
        Dim CTR As Double = Calcola_Ctr(RW)
        Me.txtCtr.Text = CTR.ToString("0.0")
        ' Reset before the check, so a rating of 0 or below leaves RWcalcolato at 0 and
        ' ValueChanged is not raised.
        Me.RWcalcolato = 0
        If RW <= 0 Then Exit Sub

        ' Holds the absolute difference from RWpartenza, not the rating itself; for example
        ' RWpartenza 50 and a rating of 47 give 3.
        Me.RWcalcolato = Math.Abs(Me.RWpartenza - RW).ToString("0.0")

        RaiseEvent ValueChanged(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Lifts a reference curve by 167 and lowers it 1 dB per pass until the signed sum of (curve −
    ''' measured) over the bands is at most 10 (octaves) or 32 (third octaves). The rating is the
    ''' curve value at 500 Hz (index 2 of the octaves, index 7 of the third octaves). Example:
    ''' octave values equal to the unshifted curve give a difference of 2 per band after 165 steps,
    ''' a sum of 10, and a rating of 65 + 2 = 67.
    ''' </summary>
    Private Function Calcolaf_Ln() As Double
        On Error Resume Next
        Dim RifRifB(15) As Double
        Dim RW As Double
        Dim indice As Integer
        Dim ottave As Boolean = (Me.cmbTipoBande.SelectedIndex = 0)
        Dim ecceed As Double
        Dim ripetizioni As Integer
        Dim SommaRifB As Double
        Dim ultimaSommaRifB As Double
        Dim maxSt As Integer

        If ottave = False Then 'terzi

            RifRifB(indice) = 62
            indice += 1
            RifRifB(indice) = 62
            indice += 1
            RifRifB(indice) = 62
            indice += 1
            RifRifB(indice) = 62
            indice += 1
            RifRifB(indice) = 62
            indice += 1
            RifRifB(indice) = 62
            indice += 1
            RifRifB(indice) = 61
            indice += 1
            RifRifB(indice) = 60
            indice += 1
            RifRifB(indice) = 59
            indice += 1
            RifRifB(indice) = 58
            indice += 1
            RifRifB(indice) = 57
            indice += 1
            RifRifB(indice) = 54
            indice += 1
            RifRifB(indice) = 51
            indice += 1
            RifRifB(indice) = 48
            indice += 1
            RifRifB(indice) = 45
            indice += 1
            RifRifB(indice) = 42
            maxSt = 15
        Else 'ottave
            RifRifB(indice) = 67
            indice += 1
            RifRifB(indice) = 67
            indice += 1
            RifRifB(indice) = 65
            indice += 1
            RifRifB(indice) = 62
            indice += 1
            RifRifB(indice) = 49
            maxSt = 4
        End If

        ' The limit depends on the band count: 10 over 5 octaves, 32 over 16 third octaves.
        ecceed = IIf(ottave, 10, 32)
        For i As Integer = 0 To maxSt
            RifRifB(i) += 167
        Next

        Do
            SommaRifB = 0
            For i As Integer = 0 To maxSt
                If ottave Then
                    ' Negative differences count here too, so bands below the curve offset those
                    ' above it.
                    SommaRifB = SommaRifB + (RifRifB(i) - vfb(i))
                Else
                    SommaRifB = SommaRifB + (RifRifB(i) - vf(i))
                End If
            Next
            If SommaRifB > ecceed Then
                For i As Integer = 0 To maxSt
                    RifRifB(i) -= 1
                Next
            Else
                If ottave Then
                    RW = RifRifB(2)
                Else
                    RW = RifRifB(7)
                End If
                Exit Do
            End If
            ultimaSommaRifB = SommaRifB
            ripetizioni += 1
            ' More than 500 passes ends the search with a rating of 0.
            If ripetizioni > 500 Then
                RW = 0
                Exit Do
            End If
        Loop

        ' Copies all 16 slots; in octave mode slots 5 to 15 are still 0 from the declaration.
        For j As Integer = 0 To 15
            cRiferimento(j) = RifRifB(j)
        Next
        ' The impact rating, which the host shows as Ln,w when ValueChanged is raised.
        Me.LnWcalcolato = RW.ToString("0.0")

        Return RW
    End Function

    ''' <summary>
    ''' Same energy sum as Calcola_Cl, but a rating of zero or below returns 0 without summing.
    ''' </summary>
    Private Function Calcola_Cl_Ln(ByVal rw As Double) As Double
        On Error Resume Next
        Dim sum As Double
        Dim val As Double
        If rw <= 0 Then
            Return 0
        End If

        Dim ottave As Boolean = (Me.cmbTipoBande.SelectedIndex = 0)
        Dim maxSt As Integer
        If ottave = False Then 'terzi
            maxSt = 15
        Else
            maxSt = 4
        End If


        For i As Integer = 0 To maxSt Step 1
            If ottave = True Then
                sum += (10 ^ (vfb(i) / 10))
            Else
                sum += (10 ^ (vf(i) / 10))
            End If
        Next
        val = CInt(10 * (Math.Log10(sum))) - 15 - rw

        Return val
    End Function

    ''' <summary>
    ''' Like Calcolaf_Ln, but only positive differences (curve above measured) are summed, and the
    ''' curve is lowered before the test and restored by 1 when accepted, so the rating comes from
    ''' the curve whose sum was tested. Example: octave values 6 dB below the unshifted curve give 2
    ''' per band after 171 steps, a sum of 10, and a rating of 52 − 4 = 48 at 500 Hz.
    ''' </summary>
    Private Function Calcolaf() As Double
        On Error Resume Next
        Dim RifRifB(15) As Double
        Dim RW As Double
        Dim indice As Integer
        Dim ottave As Boolean = (Me.cmbTipoBande.SelectedIndex = 0)
        Dim ecceed As Double
        Dim vv As Double
        Dim ripetizioni As Integer
        Dim SommaRifB As Double
        Dim ultimaSommaRifB As Double
        Dim maxSt As Integer

        If ottave = False Then
            RifRifB(indice) = 33
            indice += 1
            RifRifB(indice) = 36
            indice += 1
            RifRifB(indice) = 39
            indice += 1
            RifRifB(indice) = 42
            indice += 1
            RifRifB(indice) = 45
            indice += 1
            RifRifB(indice) = 48
            indice += 1
            RifRifB(indice) = 51
            indice += 1
            RifRifB(indice) = 52
            indice += 1
            RifRifB(indice) = 53
            indice += 1
            RifRifB(indice) = 54
            indice += 1
            RifRifB(indice) = 55
            indice += 1
            RifRifB(indice) = 56
            indice += 1
            RifRifB(indice) = 56
            indice += 1
            RifRifB(indice) = 56
            indice += 1
            RifRifB(indice) = 56
            indice += 1
            RifRifB(indice) = 56
            maxSt = 15
        Else
            RifRifB(indice) = 36
            indice += 1
            RifRifB(indice) = 45
            indice += 1
            RifRifB(indice) = 52
            indice += 1
            RifRifB(indice) = 55
            indice += 1
            RifRifB(indice) = 56
            maxSt = 4
        End If

        ecceed = IIf(ottave, 10, 32)
        For i As Integer = 0 To maxSt
            RifRifB(i) += 167
        Next
        ' Double.MaxValue marks that no curve has been accepted; it reaches SommaScarti in that
        ' case.
        vv = Double.MaxValue
        Do
            SommaRifB = 0
            For i As Integer = 0 To maxSt
                If ottave Then
                    If (RifRifB(i) - vfb(i)) > 0 Then
                        SommaRifB = SommaRifB + (RifRifB(i) - vfb(i))
                    End If
                Else
                    If ((RifRifB(i) - vf(i))) > 0 Then
                        SommaRifB = SommaRifB + (RifRifB(i) - vf(i))
                    End If
                End If
            Next
            For i As Integer = 0 To maxSt
                RifRifB(i) -= 1
            Next
            If SommaRifB > ecceed Then
            Else
                ' A sum of exactly 0 is not accepted, and the loop then ends with the rating still
                ' 0.
                If vv > SommaRifB And SommaRifB <> 0 Then
                    For i As Integer = 0 To maxSt
                        RifRifB(i) += 1
                    Next
                    vv = SommaRifB
                    If ottave Then
                        RW = RifRifB(2)
                    Else
                        RW = RifRifB(7)
                    End If
                    Exit Do
                End If
                Exit Do
            End If
            ultimaSommaRifB = SommaRifB
            ripetizioni += 1
            ' When more than 500 passes find no curve, the rating stays 0.
            If ripetizioni > 500 Then
                If vv = Double.MaxValue Then
                    RW = 0
                End If
                Exit Do
            End If
        Loop

        For j As Integer = 0 To 15
            cRiferimento(j) = RifRifB(j)
        Next
        Me.SommaScarti = vv

        ' For Solaio a positive rating is lowered by 5 before it is returned and used for C, Ctr
        ' and RWcalcolato.
        If Me.Solaio And RW > 0 Then RW -= 5

        Return RW

    End Function

    ''' <summary>
    ''' Returns CInt(−10·log10 Σ 10^((c_i − R_i)/10)) − rw over the bands of the current mode. CInt
    ''' rounds halves to even. Example: octave values all 50 give a sum ≈ 9.2e−6, so −10·log10 ≈
    ''' 50.4, which rounds to 50, and C = 50 − rw.
    ''' </summary>
    Private Function Calcola_C(ByVal rw As Double) As Double
        On Error Resume Next
        Dim C As Double
        Dim RifRifC(15) As Double
        Dim indice As Integer
        Dim ottave As Boolean = (Me.cmbTipoBande.SelectedIndex = 0)
        Dim maxSt As Integer

        If ottave = False Then 'terzi
            RifRifC(indice) = -29
            indice += 1
            RifRifC(indice) = -26
            indice += 1
            RifRifC(indice) = -23
            indice += 1
            RifRifC(indice) = -21
            indice += 1
            RifRifC(indice) = -19
            indice += 1
            RifRifC(indice) = -17
            indice += 1
            RifRifC(indice) = -15
            indice += 1
            RifRifC(indice) = -13
            indice += 1
            RifRifC(indice) = -12
            indice += 1
            RifRifC(indice) = -11
            indice += 1
            RifRifC(indice) = -10
            indice += 1
            RifRifC(indice) = -9
            indice += 1
            RifRifC(indice) = -9
            indice += 1
            RifRifC(indice) = -9
            indice += 1
            RifRifC(indice) = -9
            indice += 1
            RifRifC(indice) = -9
            maxSt = 15
        Else 'ottave
            RifRifC(indice) = -21
            indice += 1
            RifRifC(indice) = -14
            indice += 1
            RifRifC(indice) = -8
            indice += 1
            RifRifC(indice) = -5
            indice += 1
            RifRifC(indice) = -4
            maxSt = 4
        End If

        Dim SommaRifRifC As Double
        For i As Integer = 0 To maxSt
            If ottave = True Then
                SommaRifRifC = SommaRifRifC + (10 ^ ((RifRifC(i) - vfb(i)) / 10))
            Else
                SommaRifRifC = SommaRifRifC + (10 ^ ((RifRifC(i) - vf(i)) / 10))
            End If
        Next
        C = 0
        ' A sum of 0 cannot occur for finite values, since every term is positive.
        C = CInt(-10 * (Math.Log10(SommaRifRifC))) - rw

        Return C

    End Function

    ''' <summary>
    ''' Same formula as Calcola_C with a different set of band weights; a different value list for
    ''' either band type changes only that set.
    ''' </summary>
    Private Function Calcola_Ctr(ByVal rw As Double) As Double
        On Error Resume Next
        Dim C As Double
        Dim RifRifC(15) As Double
        Dim indice As Integer
        Dim ottave As Boolean = (Me.cmbTipoBande.SelectedIndex = 0)
        Dim maxSt As Integer

        If ottave = False Then 'terzi
            RifRifC(indice) = -20
            indice += 1
            RifRifC(indice) = -20
            indice += 1
            RifRifC(indice) = -18
            indice += 1
            RifRifC(indice) = -16
            indice += 1
            RifRifC(indice) = -15
            indice += 1
            RifRifC(indice) = -14
            indice += 1
            RifRifC(indice) = -13
            indice += 1
            RifRifC(indice) = -12
            indice += 1
            RifRifC(indice) = -11
            indice += 1
            RifRifC(indice) = -9
            indice += 1
            RifRifC(indice) = -8
            indice += 1
            RifRifC(indice) = -9
            indice += 1
            RifRifC(indice) = -10
            indice += 1
            RifRifC(indice) = -11
            indice += 1
            RifRifC(indice) = -13
            indice += 1
            RifRifC(indice) = -15
            maxSt = 15
        Else 'ottave
            RifRifC(indice) = -14
            indice += 1
            RifRifC(indice) = -10
            indice += 1
            RifRifC(indice) = -7
            indice += 1
            RifRifC(indice) = -4
            indice += 1
            RifRifC(indice) = -6
            maxSt = 4
        End If

        Dim SommaRifRifC As Double
        For i As Integer = 0 To maxSt
            If ottave = True Then
                SommaRifRifC = SommaRifRifC + (10 ^ ((RifRifC(i) - vfb(i)) / 10))
            Else
                SommaRifRifC = SommaRifRifC + (10 ^ ((RifRifC(i) - vf(i)) / 10))
            End If
        Next
        C = 0
        C = CInt(-10 * (Math.Log10(SommaRifRifC))) - rw

        Return C
    End Function

    ''' <summary>
    ''' Returns CInt(10·log10 Σ 10^(Ln_i/10)) − 15 − Lnw over the bands of the current mode.
    ''' Example: five octave values of 60 give 10·log10(5·10^6) ≈ 66.99, rounded to 67, so Cl = 52 −
    ''' Lnw.
    ''' </summary>
    Private Function Calcola_Cl(ByVal Lnw As Double) As Double
        On Error Resume Next
        Dim sum As Double
        Dim val As Double
        Dim ottave As Boolean = (Me.cmbTipoBande.SelectedIndex = 0)
        Dim maxSt As Integer

        If ottave = False Then 'terzi
            maxSt = 15
        Else
            maxSt = 4
        End If


        For i As Integer = 0 To maxSt Step 1
            If ottave = True Then
                sum += (10 ^ (vfb(i) / 10))
            Else
                sum += (10 ^ (vf(i) / 10))
            End If
        Next
        val = CInt(10 * (Math.Log10(sum))) - 15 - Lnw

        Return val
    End Function

    Private Sub ctrFrequenze_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The bitmap is sized from the picture box, so a resize needs a new drawing; it is skipped
        ' until pEsci is cleared.
        Me.Diagramma_Aggiorna()
    End Sub
End Class
