' Shows a monthly energy table for a photovoltaic array chosen from the project's post-calculation
' results, with a totals row and an in-cell bar chart of produced versus required energy. New_Load
' reads the selected array, builds one text row per month plus a total, binds that list to the
' grid and labels the columns. Choosing another array in the combo runs New_Load again.
' MostraCaldaie fills the combo, and selecting the first item there itself triggers a load.
' CellPainting draws two bars in the last column, scaled to the largest monthly production or
' demand, and RicalcolaLayout sizes the control around its visible panels.
Imports DevComponents.DotNetBar.Controls

Public Class ctrTabella_Fotovoltaico

    Public Event Chiudi(sender As Object, e As System.EventArgs)

    ''' <summary>
    ''' Rebuilt from scratch on every load and bound as the grid's data source, so its items are the
    ''' grid rows in order: twelve months, then the total at index 12.
    ''' </summary>
    Public tabellaEnergie As cl_tabellaFotovoltaico

    Public Modificato As Boolean

    Private pEsci As Boolean

    ''' <summary>
    ''' Italic font applied to the totals row, which is grid row 12.
    ''' </summary>
    Private ReadOnly pFontTotale As New Font("segoe ui", 8, FontStyle.Italic)

    Public Sub New()

        InitializeComponent()

        Call Me.initForm()

    End Sub

    ''' <summary>
    ''' Clearing the combo makes the next New_Load repopulate it through MostraCaldaie.
    ''' </summary>
    Public Sub Reset()

        Me.cmbElemento.Items.Clear()

        Me.DataGridViewX1.DataSource = Nothing

    End Sub

    Private Sub initForm()

        On Error Resume Next

        ' Sizes the grid for exactly 13 rows (twelve months plus the total) below the header, with
        ' 5 pixels to spare; any error here is ignored.
        Me.DataGridViewX1.Height = (13) * Me.DataGridViewX1.RowTemplate.Height + Me.DataGridViewX1.ColumnHeadersHeight + 5

    End Sub

    Public Sub Registra()

        Me.Modificato = False

    End Sub

    Public Sub New_Load()

        On Error Resume Next

        ' On first load this fills the combo, and MostraCaldaie sets SelectedIndex to 0. That
        ' raises SelectedIndexChanged, which runs New_Load once more before this call continues.
        If Me.cmbElemento.Items.Count = 0 Then Call Me.MostraCaldaie()

        With frmMain.ilProgetto.RisultatiPost

            ' If no array is selected, the lookup fails and On Error Resume Next leaves sol as
            ' Nothing, so the method exits without touching the grid.
            Dim sol As ProgettoSostenibilita.clSostenibilita_SolareFv = .PannelliFv(Me.cmbElemento.SelectedIndex)
            If sol Is Nothing Then Exit Sub

            Me.tabellaEnergie = New cl_tabellaFotovoltaico

            Dim rtot As New cl_tabella_Riga_Fotovoltaico
            Dim e As Single
            Dim r As Single
            Dim a As Single
            Dim b As Single

            For i = 0 To 11

                Dim riga As New cl_tabella_Riga_Fotovoltaico

                riga.E = sol.Energia(i).ToString("N2")
                riga.R = sol.EnergiaRichiesta(i).ToString("N2")
                riga.B = sol.EnergiaAccumulata(i).ToString("N2")
                riga.A = sol.EnergiaAccumulabile(i).ToString("N2")
                riga.mese = MonthName(i + 1, True)

                Me.tabellaEnergie.Add(riga)

                ' The running totals add the two-decimal strings converted back to Single, so the
                ' total row sums the rounded monthly values.
                e += riga.E
                r += riga.R
                b += riga.B
                a += riga.A

            Next

            rtot.E = e.ToString("N2")
            rtot.R = r.ToString("N2")
            rtot.B = b.ToString("N2")
            rtot.A = a.ToString("N2")
            rtot.mese = "tot"

            Me.tabellaEnergie.Add(rtot)

            Me.DataGridViewX1.DataSource = Nothing
            ' Columns follow the row class's property order: mese, E, R, B, A, grafico. The
            ' headers below rely on that order, so B is shown as Accumulo and A as Ceduta.
            Me.DataGridViewX1.DataSource = Me.tabellaEnergie
            Me.DataGridViewX1.RowHeadersVisible = False
            Me.DataGridViewX1.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            For Each cel As DataGridViewColumn In Me.DataGridViewX1.Columns
                cel.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                cel.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            Me.DataGridViewX1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Me.DataGridViewX1.Columns(0).HeaderText = "mese"
            Me.DataGridViewX1.Columns(1).HeaderText = "Prodotta"
            Me.DataGridViewX1.Columns(2).HeaderText = "Richiesta"
            Me.DataGridViewX1.Columns(3).HeaderText = "Accumulo"
            Me.DataGridViewX1.Columns(4).HeaderText = "Ceduta"

            ' The empty grafico column takes the remaining width and serves only as the canvas for
            ' the bars drawn in CellPainting.
            Me.DataGridViewX1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            Me.DataGridViewX1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Me.DataGridViewX1.Rows(12).DefaultCellStyle.Font = pFontTotale

            Me.DataGridViewX1.Visible = True

            Me.lblArea.Text = String.Format("Area del campo solare: {0} m²", sol.SuperficieDisponibile.ToString("N1"))

        End With

        Call initForm()

        Me.Modificato = False

        Call Me.RicalcolaLayout()

    End Sub

    Public Sub RicalcolaLayout()

        On Error Resume Next

        ' Control height is the grid panel plus the info panel, plus the combo panel only when it
        ' is visible.
        Me.Height = Me.PanelGriglia.Height + Me.PanelInfo.Height

        If Me.PanelCombo.Visible = True Then
            Me.Height = Me.Height + Me.PanelCombo.Height
        End If

    End Sub

    Public Sub MostraCaldaie()

        On Error Resume Next

        Dim p As ProgettoSostenibilita.clSostenibilita_Risultati = frmMain.ilProgetto.RisultatiPost

        Me.cmbElemento.DropDownStyle = ComboBoxStyle.DropDownList

        Me.cmbElemento.BeginUpdate()

        Me.cmbElemento.Items.Clear()
        Me.cmbElemento.Items.AddRange(p.PannelliFv.ToArray())

        Me.cmbElemento.DisplayMember = "Text"

        Me.cmbElemento.EndUpdate()

        Me.cmbElemento.SelectedIndex = 0
        ' The selector is shown only when there is a choice; with a single array it stays hidden.
        Me.PanelCombo.Visible = (Me.cmbElemento.Items.Count > 1)

    End Sub

    Private Sub cmbElemento_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbElemento.SelectedIndexChanged
        Me.New_Load()
    End Sub

    Private Sub DataGridView1_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridViewX1.CellPainting

        On Error Resume Next

        ' Header cells have index -1 and keep the default painting.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        If Not (e.ColumnIndex = 5) Then Exit Sub

        Dim valore As Single
        Dim maxVal As Single = 0
        Dim nbar As Single
        Dim heightbar As Single
        Dim y As Single

        e.PaintBackground(e.CellBounds, False)

        ' The total row gets only its background. Handled stays False, so the grid then paints the
        ' cell content normally.
        If e.RowIndex = 12 Then
            Exit Sub
        End If

        e.Handled = True

        For i = 0 To 11
            ' The scale comes from the largest monthly production or demand over rows 0 to 11,
            ' leaving out the total so it doesn't dwarf the months.
            maxVal = Math.Max(maxVal, CDbl(Me.DataGridViewX1.Rows(i).Cells(1).Value))
            maxVal = Math.Max(maxVal, CDbl(Me.DataGridViewX1.Rows(i).Cells(2).Value))
        Next

        ' The 1.3 margin keeps the longest bar short of the edge. With a maximum of 1000 and a
        ' 130-pixel cell, maxVal becomes 1300 and the 1000 bar is 100 pixels wide.
        maxVal = maxVal * 1.3

        nbar = 2
        ' Two bars share the cell with 2-pixel gaps. A 22-pixel cell gives (22 - 6) / 2 = 8 pixels
        ' each, with production at Y+2 and demand at Y+12.
        heightbar = (e.CellBounds.Height - (3 * nbar)) / 2

        ' When all values are zero, drawing is skipped to avoid dividing by zero, and only the
        ' painted background remains.
        If Not maxVal = 0 Then

            Dim productionBrush As New SolidBrush(System.Drawing.Color.FromArgb(148, 193, 31))
            valore = Me.DataGridViewX1.Rows(e.RowIndex).Cells(1).Value
            Dim w = e.CellBounds.Width * valore / maxVal

            y = e.CellBounds.Y + nbar
            Dim ProductionRect As New System.Drawing.Rectangle(e.CellBounds.X - 1, y, w, heightbar)
            e.Graphics.FillRectangle(productionBrush, ProductionRect)
            productionBrush.Dispose()

            valore = Me.DataGridViewX1.Rows(e.RowIndex).Cells(2).Value
            Dim requestBrush As New SolidBrush(System.Drawing.Color.FromArgb(232, 60, 60))
            w = e.CellBounds.Width * valore / maxVal

            y = e.CellBounds.Y + (nbar * 2) + heightbar
            Dim requestRect As New System.Drawing.Rectangle(e.CellBounds.X - 1, y, w, heightbar)
            e.Graphics.FillRectangle(requestBrush, requestRect)
            requestBrush.Dispose()

        End If

    End Sub

End Class

''' <summary>
''' List bound directly to the grid; each item becomes one row.
''' </summary>
Public Class cl_tabellaFotovoltaico
    Inherits List(Of cl_tabella_Riga_Fotovoltaico)

End Class

''' <summary>
''' Values are kept as formatted text so the grid shows them as prepared; CellPainting converts them
''' back to numbers.
''' </summary>
Public Class cl_tabella_Riga_Fotovoltaico

    Public Property mese As String
    Public Property E As String
    Public Property R As String
    Public Property B As String
    Public Property A As String
    ''' <summary>
    ''' Never filled; it exists only to create the bar chart column.
    ''' </summary>
    Public Property grafico As String

End Class
