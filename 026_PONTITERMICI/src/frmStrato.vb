' Edits one polygon layer of a finite-element thermal bridge: its group, code, mesh-refinement
' flag, material, fill colour and vertex list. The constructor prepares the vertex grid and takes
' the global material list. Setting nomeDB fills the material combo once the background worker
' completes. On Shown the form writes area, centroid and size into labels, and Mostra copies the
' polygon's vertices into the grid. Cell edits and ScriviPunto refresh the side-length column. OK
' validates the fields, strips zero-length sides through ControllaPoligono, and registra then
' writes everything back into Poligono.
Imports System.ComponentModel
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports System.Windows.Forms
Imports WW.Math
Imports TERMOLOG.Archivi.PontiTermici

Public Class frmStrato

    ''' <summary>
    ''' Materials offered in the combo; the Enter filter in cmbMateriale_KeyDown replaces its
    ''' contents with a subset of the global list.
    ''' </summary>
    Dim listaMateriali As New clCollezioneMateriali
    ''' <summary>
    ''' Polygon being edited; it must be assigned before the form is shown, because Shown, Mostra
    ''' and registra all read or write it directly.
    ''' </summary>
    Public Property Poligono As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono

    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        On Error Resume Next

        ' Aggiungi le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        listaMateriali = TERMOLOG.Archivi.Globale.getListaMateriali

        ' Column 1 holds X, column 2 holds Y and column 3 holds the read-only side-length label;
        ' column 0 is the row header.
        gridXY.ColCount = 3
        Call TERMOLOG.Strumenti.Griglia.initGriglia(gridXY, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))
        Call TERMOLOG.Strumenti.Griglia.PulisciGriglia(gridXY)
        Call TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(gridXY)
        Call TERMOLOG.Strumenti.Griglia.IntestazioneColonne(gridXY)
        gridXY(0, 1).Text = "X [m]"
        gridXY(0, 2).Text = "Y [m]"
        gridXY(0, 3).Text = "L"
        gridXY(0, 4).Text = " "
        ' Rows are added one per vertex by Mostra, so the grid starts empty.
        gridXY.RowCount = 0
        gridXY(0, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.ThinPredefinedDotted4, System.Drawing.Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thick)
        gridXY.DefaultRowHeight = 21

    End Sub

    ''' <summary>
    ''' Database name used by registra to reload the chosen material; setting it also starts the
    ''' material load.
    ''' </summary>
    Public Property nomeDB As String
        Get
            Return pNomeDB
        End Get
        Set(ByVal value As String)
            pNomeDB = value
            ' DoWork is empty, so the work happens in RunWorkerCompleted, which runs back on the
            ' UI thread and can touch the controls.
            BackgroundWorker1.RunWorkerAsync()
        End Set
    End Property
    Dim pNomeDB As String
    Private Sub frmStrato_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        On Error Resume Next

        ' The label's design-time text is used as a format string, and its {0} placeholder is
        ' filled with the polygon area to four decimals.
        Label5.Text = String.Format(Label5.Text, Poligono.getPoligono(False, False, 4).GetArea().ToString("N4"))
        Label6.Text = String.Format(Label6.Text, Poligono.getbaricentro(0).X.ToString("N2") & ";" & Poligono.getbaricentro(0).Y.ToString("N2"))
        ' Width and height are taken as absolute values, so a bounding box with negative extent
        ' still shows positive sizes.
        Label7.Text = String.Format(Label7.Text, System.Math.Abs(Poligono.getBoundingBox.Width).ToString("N3") & " x " & System.Math.Abs(Poligono.getBoundingBox.Height).ToString("N3"))
        Mostra()
        ' Lets pending paint messages run so the filled grid and labels appear before focus moves
        ' to the code box.
        Application.DoEvents()
        txtCodice.Focus()

    End Sub

    Private Sub gridXY_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridXY.CurrentCellEditingComplete
        RicalcolaLunghezze()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

    End Sub

    ''' <summary>
    ''' Fills the combo and selects the polygon's current material, falling back to the first item
    ''' when the name is not in the list; the layout panel stays disabled until this point.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        CaricaMateriali()
        cmbMateriale.Text = Poligono.Materiale.Nome
        If cmbMateriale.SelectedIndex = -1 Then
            cmbMateriale.SelectedIndex = 0
        End If
        TableLayoutPanel1.Enabled = True
    End Sub

    Dim bup As Boolean
    Private Sub cmbMateriale_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMateriale.KeyDown

        On Error Resume Next
        ' Reset on every key press, so the dropdown opens only after an Enter that ran a filter.
        bup = False ' se true significa che il combobox comparirà.

        If e.KeyCode = Keys.Enter Then
            Dim trovato As Boolean
            Debug.Print(bup.ToString)
            If cmbMateriale.Text <> "" Then


                ' Filtering is a case-insensitive substring match, e.g. typing "lana" keeps every
                ' material whose name contains "Lana" or "LANA".
                Dim cercala As String = cmbMateriale.Text.ToLower
                Dim lamaterialetotale As List(Of TERMOLOG.Archivi.Elementi.Materiale) = TERMOLOG.Archivi.Globale.getListaMateriali
                listaMateriali.Clear()
                For c As Integer = 0 To lamaterialetotale.Count - 1
                    If lamaterialetotale(c).Nome.ToLower.Contains(cercala) = True Then
                        listaMateriali.Add(lamaterialetotale(c))
                    End If
                Next
                trovato = True
            Else
                ' An empty box restores the full material list.
                listaMateriali = TERMOLOG.Archivi.Globale.getListaMateriali
            End If
            CaricaMateriali()
            ' KeyUp reads this flag and opens the dropdown to show the filtered matches.
            If trovato = True Then bup = True

        End If

    End Sub

    Private Sub cmbMateriale_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMateriale.GotFocus
        ' Removes the form's accept button while the combo has focus, so Enter filters materials
        ' instead of pressing OK; LostFocus restores it.
        Me.AcceptButton = Nothing
    End Sub

    Private Sub cmbMateriale_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMateriale.LostFocus
        Me.AcceptButton = OK_Button
    End Sub

    Private Sub cmbMateriale_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMateriale.KeyUp

        If bup = True Then
            cmbMateriale.DroppedDown = True
            bup = False
        End If

    End Sub
    Private Sub comTable_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridXY.CurrentCellKeyPress
        ' When the user types '.' or ',' and that character is not the program's decimal
        ' separator, the keystroke is swallowed and the configured separator is appended instead.
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then

            If Not Asc(e.KeyChar.ToString) = Asc(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True
                Dim renderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = gridXY.CurrentCell.Renderer
                renderer.ControlText = renderer.ControlText + TERMOLOG.Strumenti.Programma.Sep_Dec
                ' Moves the caret to the end of the text, after the inserted separator.
                renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
                renderer.TextBox.SelectionLength = 1
            End If
        End If
    End Sub



    Private Sub comTable_CurrentCellErrorMessage(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellErrorMessageEventArgs) Handles gridXY.CurrentCellErrorMessage
        ' Cancels the grid's own error text and shows a single information message asking for a
        ' value.
        e.Cancel = True
        MsgBox(My.Resources.E_necessario_inserire_un_valor, MsgBoxStyle.Information, "TERMOLOG")
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If txtDescrizione.Text = "" Then
            MsgBox(My.Resources.Il_gruppo_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtDescrizione.Focus()
            Exit Sub
        End If
        If txtCodice.Text = "" Then
            MsgBox(My.Resources.Il_codice_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtCodice.Focus()
            Exit Sub
        End If
        ' The check runs before registra, so the polygon is saved only when the grid still has at
        ' least three usable vertices.
        If ControllaPoligono() = False Then Exit Sub

        Call registra()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub PanelColore_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelColore.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelColore.Width - 1, PanelColore.Height - 1)
    End Sub

    Private Sub PanelColore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelColore.Click
        On Error Resume Next

        ColorDialog1.Color = PanelColore.BackColor
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            PanelColore.BackColor = ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Loads the polygon into the controls, filling one grid row per vertex plus the length of the
    ''' side from that vertex to the next.
    ''' </summary>
    Private Sub Mostra()

        On Error Resume Next

        txtDescrizione.Items.Clear()
        txtDescrizione.Items.AddRange(PonteTermicoFEMHelper.Gruppi(TERMOLOG.Archivi.Globale.ilPonte).ToArray)

        If Poligono.Nome = "" Then
            ' A polygon with no name gets the first available group.
            If txtDescrizione.Items.Count > 0 Then txtDescrizione.SelectedIndex = 0
        Else
            txtDescrizione.Text = Poligono.Nome
        End If

        txtCodice.Text = Poligono.Codice
        CheckBoxX1.Checked = Poligono.Infittimento

        cmbMateriale.Text = Poligono.Materiale.Nome
        If cmbMateriale.SelectedIndex = -1 Then
            cmbMateriale.SelectedIndex = 0
        End If

        PanelColore.BackColor = System.Drawing.Color.FromArgb(Poligono.Materiale.ColoreFill)

        gridXY.BeginUpdate()

        For c As Integer = 0 To Poligono.Punti.Count - 1

            gridXY.RowCount += 1
            gridXY(gridXY.RowCount, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            gridXY(gridXY.RowCount, 1).CellValueType = GetType(Double)
            gridXY(gridXY.RowCount, 2).CellValueType = GetType(Double)
            gridXY(gridXY.RowCount, 1).CellValue = Poligono.Punti(c).x
            gridXY(gridXY.RowCount, 2).CellValue = Poligono.Punti(c).y

            Dim nextc As Integer
            ' The last vertex pairs with the first, so the polygon closes; with three points the
            ' sides are 1-2, 2-3 and 3-1.
            If c = Poligono.Punti.Count - 1 Then
                nextc = 0
            Else
                nextc = c + 1
            End If

            Dim d As Double = (Poligono.Punti(nextc).x - Poligono.Punti(c).x) ^ 2
            d += (Poligono.Punti(nextc).y - Poligono.Punti(c).y) ^ 2

            d = System.Math.Sqrt(d)
            ' Gives a label such as "L₁₋₂ = 5.000 m" for vertices (0,0) and (3,4), using the
            ' subscript digits from Numeretto.
            gridXY(gridXY.RowCount, 3).Text = String.Format("L{0}{1}{2} = {3} m", Numeretto(c + 1), "₋"c, Numeretto(nextc + 1), d.ToString("N3"))
            ' Sides shorter than 2 mm get a red bottom border so near-degenerate edges stand out.
            If d < 0.002 Then
                gridXY(gridXY.RowCount, 3).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Thick, Color.Red, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)
            End If
            gridXY(gridXY.RowCount, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridXY(gridXY.RowCount, 3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            gridXY(gridXY.RowCount, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.ThinPredefinedDotted4, System.Drawing.Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thick)

        Next

        ' X and Y share the width left after the header column, the scrollbar and the fixed
        ' 100-pixel length column; e.g. a 401-pixel grid with a 30-pixel header and 17-pixel
        ' scrollbar gives (401-30-17-100)/2 = 127 for X and 125 for Y.
        gridXY.ColWidths(1) = (gridXY.Width - gridXY.ColWidths(0) - SystemInformation.VerticalScrollBarWidth - 100) / 2
        gridXY.ColWidths(2) = gridXY.ColWidths(1) - 2
        gridXY.ColWidths(3) = 100
        gridXY.EndUpdate()

    End Sub

    ''' <summary>
    ''' Recomputes every side label from the current grid values after an edit; grid rows are
    ''' 1-based, so the last row wraps back to row 1.
    ''' </summary>
    Private Sub RicalcolaLunghezze()

        On Error Resume Next

        gridXY.BeginUpdate()

        'Controllo lati a lunghezza nulla
        For c As Integer = 1 To gridXY.RowCount

            Dim next1 As Integer
            If c = gridXY.RowCount Then
                next1 = 1
            Else
                next1 = c + 1
            End If

            Dim d As Double = (gridXY(next1, 1).CellValue - gridXY(c, 1).CellValue) ^ 2
            d += (gridXY(next1, 2).CellValue - gridXY(c, 2).CellValue) ^ 2
            d = System.Math.Sqrt(d)
            gridXY(c, 3).Text = String.Format("L{0}{1}{2} = {3} m", Numeretto(c), "₋"c, Numeretto(next1), d.ToString("N3"))
            ' Clears any earlier red border first, so a side that is no longer short loses its
            ' warning.
            gridXY(c, 3).Borders.ResetBottom()
            If d < 0.002 Then
                gridXY(c, 3).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Thick, Color.Red, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)
            End If
        Next

        gridXY.EndUpdate()

    End Sub

    ''' <summary>
    ''' Deletes sides shorter than 0.00001 m one at a time and returns False when fewer than three
    ''' vertices remain.
    ''' </summary>
    Private Function ControllaPoligono() As Boolean

        On Error Resume Next

        Dim d As Double
        Dim next1 As Integer
        Dim contalati As Integer
        Dim cerca As Boolean
        Dim retry As Integer = 100
        gridXY.BeginUpdate()

        Do
            cerca = False
            For c As Integer = 1 To gridXY.RowCount
                If c = gridXY.RowCount Then
                    next1 = 1
                Else
                    next1 = c + 1
                End If

                d = (gridXY(next1, 1).CellValue - gridXY(c, 1).CellValue) ^ 2
                d += (gridXY(next1, 2).CellValue - gridXY(c, 2).CellValue) ^ 2
                d = System.Math.Sqrt(d)
                If d < 0.00001 Then
                    contalati += 1
                    cerca = True
                    ' After a removal the row indexes shift, so the scan leaves the For loop and
                    ' restarts from row 1 in a new pass.
                    gridXY.Rows.RemoveRange(c, c)
                    Exit For
                End If
            Next
            If cerca = False Then
                Exit Do
            End If

            ' Caps the passes at about a hundred, which bounds the loop even if rows keep
            ' matching.
            If retry = 0 Then
                Exit Do
            End If
            retry -= 1
        Loop

        gridXY.EndUpdate()

        ' Two messages cover the failure cases: one when removing degenerate sides left fewer than
        ' three vertices, another when the polygon had too few vertices from the start.
        If contalati > 0 Then
            If gridXY.RowCount < 3 Then
                MsgBox("Attenzione, il poligono ha dei lati a lunghezza nulla e la correzione non è possibile. Ti consiglio di uscire da questa finestra ed eliminare lo strato", MsgBoxStyle.Information, My.Resources.Attenzione)
                Return False
            End If
        End If
        If gridXY.RowCount < 3 Then
            MsgBox("Attenzione, il poligono ha meno di tre lati. Ti consiglio di uscire da questa finestra ed eliminare lo strato", MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Builds subscript digits by offsetting each decimal digit from U+2080, e.g. 3 gives "₃" and
    ''' 12 gives "₁₂".
    ''' </summary>
    Private Function Numeretto(ByVal numero As Integer) As String

        If numero < 9 Then
            Return ChrW(&H2080 + numero)
        Else
            Dim str As String = numero.ToString
            Dim ret As String = ""
            For c As Integer = 0 To str.Length - 1
                ret = ret + ChrW(&H2080 + CInt(str.Substring(c, 1)))
            Next
            Return ret
        End If

    End Function

    ''' <summary>
    ''' Copies the controls back into Poligono, replacing its vertex list with the grid rows in
    ''' order.
    ''' </summary>
    Private Sub registra()
        On Error Resume Next

        Poligono.Nome = txtDescrizione.Text
        Poligono.Codice = txtCodice.Text
        Poligono.Infittimento = CheckBoxX1.Checked


        If Not cmbMateriale.SelectedItem Is Nothing Then
            ' The material is reloaded from the database by the selected item's Id, so the polygon
            ' gets a fresh Materiale object rather than the list entry.
            Dim idmat As Integer = CType(cmbMateriale.SelectedItem, TERMOLOG.Archivi.Elementi.Materiale).Id
            Dim Materiale As New TERMOLOG.Archivi.Elementi.Materiale
            Materiale.RetrieveFromId(nomeDB, idmat, True)
            Poligono.Materiale = Materiale
        End If

        Poligono.Punti.Clear()
        For c As Integer = 1 To gridXY.RowCount
            Poligono.Punti.Add(New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(gridXY(c, 1).CellValue, gridXY(c, 2).CellValue))
        Next

        ' The colour is written after the material assignment, so the chosen colour is stored on
        ' whichever material the polygon now holds.
        Poligono.Materiale.ColoreFill = PanelColore.BackColor.ToArgb

    End Sub

    Private Sub CaricaMateriali()

        On Error Resume Next

        cmbMateriale.BeginUpdate()
        cmbMateriale.Items.Clear()
        cmbMateriale.Items.AddRange(listaMateriali.ToArray)
        ' The combo shows each Materiale by its Nome property, while SelectedItem still returns
        ' the whole object that registra reads.
        cmbMateriale.DisplayMember = "Nome"
        cmbMateriale.EndUpdate()

    End Sub

    ''' <summary>
    ''' Lets other code write coordinates into the current grid row, rounded to three decimals
    ''' (1.23456 becomes 1.235), then refreshes the lengths and brings the form back to the front.
    ''' </summary>
    Public Sub ScriviPunto(ByVal x As Double, ByVal y As Double)

        On Error Resume Next

        gridXY(gridXY.CurrentCell.RowIndex, 1).Text = System.Math.Round(x, 3)
        gridXY(gridXY.CurrentCell.RowIndex, 2).Text = System.Math.Round(y, 3)
        RicalcolaLunghezze()
        Me.Show()
        Me.BringToFront()

    End Sub


End Class
