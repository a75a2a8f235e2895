''' <summary>
''' A user control that shows, for one solar thermal element in the project's post-calculation
''' results, a monthly table of required and covered energy with a bar chart column. RiempiCombo
''' loads the elements into the combo and selects the first one. Setting the selection raises
''' SelectedIndexChanged, which runs New_Load. New_Load builds twelve month rows plus a total row,
''' binds them to the grid, formats the columns, fills the labels and resizes the control through
''' RicalcolaLayout. CellPainting then draws the bars in the fourth column. Both Registra and
''' New_Load clear Modificato.
''' </summary>
Public Class ctrTabella_SolareTermico

  Public Event Chiudi(ByVal sender As Object, ByVal e As EventArgs)

  Public Modificato As Boolean

  Public tabellaEnergie As cl_tabellaTermico

#Region "Funzioni e prodeure"

  Private pEsci As Boolean

  Private ReadOnly pFontTotale As New Font("segoe ui", 8, FontStyle.Italic)

  Sub New()

    ' Chiamata richiesta da Progettazione Windows Form.
    InitializeComponent()
    initForm()
    ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

  End Sub

  Private Sub initForm()

    On Error Resume Next
    ' Sizes the grid for 13 rows (twelve months plus the total), the header and 3 extra pixels;
    ' with 22-pixel rows and a 23-pixel header that is 13*22+23+3 = 312.
    DataGridViewX1.Height = 13 * DataGridViewX1.RowTemplate.Height + DataGridViewX1.ColumnHeadersHeight + 3
  End Sub

  Public Sub Registra()
    Modificato = False
  End Sub

  Public Sub Reset()
    cmbElemento.Items.Clear()
    DataGridViewX1.DataSource = Nothing
  End Sub

  'mostra i calcoli
  Public Sub New_Load()
    On Error Resume Next

    'assegna gli elementi alla combo
    If cmbElemento.Items.Count = 0 Then
      RiempiCombo()
    End If

    'elemento selezionato dalla combo
    Dim risultati As ProgettoSostenibilita.clSostenibilita_Risultati = frmMain.ilProgetto.RisultatiPost
    ' The combo index selects the element directly, because RiempiCombo adds the PannelliTh items
    ' in list order.
    Dim _solare As ProgettoSostenibilita.clSostenibilita_SolareTh = risultati.PannelliTh(cmbElemento.SelectedIndex)
    If _solare Is Nothing Then Return

    tabellaEnergie = New cl_tabellaTermico

    ' calcolo totale
    Dim riga_tot As New cl_tabella_Riga_Termico()
    Dim E As Single
    Dim R As Single

    For i As Integer = 0 To 11

      Dim riga As New cl_tabella_Riga_Termico()
      ' MonthName with True gives the abbreviated name of month i+1, so index 0 is January.
      riga.mese = MonthName(i + 1, True)
      riga.E = _solare.Energia(i).ToString("N2")
      riga.R = _solare.EnergiaSol(i).ToString("N2")
      tabellaEnergie.Add(riga)

      ' Totals add the values already rounded to 2 decimals, so the total matches the sum of the
      ' shown cells; 1.234 and 2.346 give 1.23+2.35 = 3.58.
      E += Math.Round(_solare.Energia(i), 2)
      R += Math.Round(_solare.EnergiaSol(i), 2)
    Next

    riga_tot.E = E.ToString("N2")
    riga_tot.R = R.ToString("N2")
    riga_tot.mese = "tot"
    tabellaEnergie.Add(riga_tot)

    DataGridViewX1.DataSource = Nothing
    DataGridViewX1.DataSource = tabellaEnergie

    'nasconde la rowheader
    DataGridViewX1.RowHeadersVisible = False
    DataGridViewX1.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    'sistemazione titoli
    DataGridViewX1.Columns(0).HeaderText = "mese"
    DataGridViewX1.Columns(1).HeaderText = "richiesta"
    DataGridViewX1.Columns(2).HeaderText = "coperta"

    'parte sistema griglia
    For Each cl As DataGridViewColumn In DataGridViewX1.Columns
      cl.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
      cl.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
    Next
    'parte sistema griglia

    DataGridViewX1.Visible = True

    '***********differenziazione larghezza colonna grafico while gli altri si adeguano al testo
    'oppure alla sua piccola larghezza
    DataGridViewX1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    '***********

    'allinea la colonna dei mesi a sinistra
    DataGridViewX1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

    ' Row 12 is the total row appended last.
    DataGridViewX1.Rows(12).DefaultCellStyle.Font = pFontTotale

    lblArea.Text = String.Format("Area del campo solare: {0} m²", _solare.SuperficieDisponibile.ToString("N1"))
    lblAccumulo.Text = String.Format("Volume accumulo: {0} l", _solare.VolAccumulo.ToString("N0"))

    initForm()
    Modificato = False

    RicalcolaLayout()
  End Sub


  Public Sub RicalcolaLayout()
    On Error Resume Next
    ' The combo panel counts toward the height only when visible, and RiempiCombo shows it only
    ' for more than one element.
    Me.Height = PanelGriglia.Height + PanelInfo.Height
    If PanelCombo.Visible Then Me.Height += PanelCombo.Height
  End Sub


  Public Sub RiempiCombo()
    On Error Resume Next

    Dim _risultati As ProgettoSostenibilita.clSostenibilita_Risultati
    _risultati = frmMain.ilProgetto.RisultatiPost

    cmbElemento.DropDownStyle = ComboBoxStyle.DropDownList
    cmbElemento.BeginUpdate()
    cmbElemento.Items.Clear()
    cmbElemento.Items.AddRange(_risultati.PannelliTh.ToArray())
    cmbElemento.DisplayMember = "Text"
    cmbElemento.EndUpdate()
    cmbElemento.SelectedIndex = 0

    PanelCombo.Visible = cmbElemento.Items.Count > 1

  End Sub

#End Region

  Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridViewX1.CellPainting

    On Error Resume Next

    If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
    If e.ColumnIndex <> 3 Then Return

    'evita di sovrascrivere il resto della cella 
    e.PaintBackground(e.CellBounds, False)


    '************non disegna l'ultima riga
    If e.RowIndex = 12 Then Exit Sub

    ' Handled stops the grid drawing its own content over the bars; the total row returns before
    ' this line, so it gets the default painting.
    e.Handled = True


    Dim valore As Single
    Dim max As Single = 0
    Dim valore_w As Single
    Dim v_spazio As Single
    Dim v_pos As Single

    For i As Integer = 0 To 11
      ' Every month row in both value columns feeds the maximum, so all bars share one scale.
      max = Math.Max(max, CDbl(DataGridViewX1.Rows(i).Cells(1).Value))
      max = Math.Max(max, CDbl(DataGridViewX1.Rows(i).Cells(2).Value))
    Next

    ' With max 100 scaled to 130 and a 200-pixel cell, a value of 100 draws a bar about 154 pixels
    ' wide, leaving free space.
    max = max * 1.3 'in questo modo evitiamo che ci siano barre che arrivano alla fine della colonna

    v_spazio = 2
    ' Each bar gets half the height left after three 2-pixel gaps; a 22-pixel cell gives bars
    ' (22-6)/2 = 8 pixels tall.
    v_pos = (e.CellBounds.Height - 3 * v_spazio) / 2


    ' When all values are zero, no bars are drawn, which also avoids dividing by zero.
    If max <> 0 Then

      '*****disegna la prima barra con il consumo
      Dim brush As New SolidBrush(Color.FromArgb(148, 193, 31))
      valore = CSng(DataGridViewX1.Rows(e.RowIndex).Cells(1).Value)
      valore_w = e.CellBounds.Width * valore / max

      e.Graphics.FillRectangle(brush, New Rectangle(e.CellBounds.X - 1, e.CellBounds.Y + v_spazio, valore_w, v_pos))
      brush.Dispose()

      '*****disegna la seconda barra con la produzione
      valore = CSng(DataGridViewX1.Rows(e.RowIndex).Cells(2).Value)
      brush = New SolidBrush(Color.FromArgb(232, 60, 60))
      valore_w = e.CellBounds.Width * valore / max

      ' The covered bar is drawn below the required one, offset by one bar height plus a second
      ' gap.
      e.Graphics.FillRectangle(brush, New Rectangle(e.CellBounds.X - 1, e.CellBounds.Y + v_spazio * 2 + v_pos, valore_w, v_pos))
      brush.Dispose()

    End If
  End Sub

  Private Sub cmbElemento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbElemento.SelectedIndexChanged
    New_Load()
  End Sub
End Class

''' <summary>
''' A list type so the grid can bind to it directly as its DataSource.
''' </summary>
Public Class cl_tabellaTermico
  Inherits List(Of cl_tabella_Riga_Termico)
End Class

''' <summary>
''' Values are held as preformatted strings; Grafico is never assigned and only supplies the chart
''' column.
''' </summary>
Public Class cl_tabella_Riga_Termico
  Public Property mese As String
  Public Property E As String
  Public Property R As String
  Public Property Grafico As String
End Class
