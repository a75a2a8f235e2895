' Edits one heating distribution line of a building: its name, diameter and available pressure
' drop, the vertical columns (Montante) that branch from it, and each column's floor-level
' emission terminals. The upper grid lists the columns, and each row is tied to its object by the
' GUID kept in the Tag of cell 1. Selecting a row first lets SalvaPiani write the lower grid back
' into terminals, then MostraMontante refills the lower grid with the new column's terminals.
' Callers set Edificio and Distribuzione, then call New_Load (or rely on Load) so Mostra fills the
' controls. Registra validates through Controlla, copies controls and grids into the objects and
' raises Registrato. Edit handlers set Modificato, and Mostra and Registra clear it.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione
Public Class ctrTermoregolazione_Distribuzione
    ''' <summary>
    ''' Raised only at the end of a Registra that passed Controlla, carrying Distribuzione.GUID.
    ''' </summary>
    Event Registrato(ByVal guid As String)

    ''' <summary>
    ''' Stays True until Mostra finishes. While it is True, moving the current cell in gridMontanti
    ''' skips SalvaPiani, so lower-grid rows are not written into terminals during construction or
    ''' reload.
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' Dirty flag raised by the edit handlers and reset to False at the end of Mostra and Registra.
    ''' </summary>
    Public Property Modificato() As Boolean

    'Dati per il calcolo
    Property Edificio As Edificio
    ''' <summary>
    ''' Edited in place. The add and delete buttons change Montanti and Terminali at once, so those
    ''' changes persist even when Registra is never called.
    ''' </summary>
    Property Distribuzione As Archivi.Contabilizzazione.Distribuzione

    ''' <summary>
    ''' initForm runs here, before Edificio and Distribuzione can be set, so it only builds layout
    ''' and choice lists; data arrives later through Mostra.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub
   
    'Carico a runtime i vari componenti 
    Private Sub ctrCondominio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
             Handles Me.Load
        ' Mostra returns at once if either property is still Nothing, so New_Load must be called
        ' once they are set.
        Mostra()
    End Sub
            
    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        ' With On Error Resume Next, a failing statement is skipped and the handler carries on
        ' with the next one.
        On Error Resume Next
        Dim mont As New Montante()

        ' The new column joins the model immediately. Data rows are 1-based with row 0 as the
        ' header, so the new row's index equals the new RowCount.
        Distribuzione.Montanti.Add(mont)
        Me.gridMontanti.RowCount += 1
      
        ' This GUID in the Tag is how the other handlers find the Montante for a row.
        gridMontanti(gridMontanti.RowCount, 1).Tag = mont.GUID
        gridMontanti(gridMontanti.RowCount, 1).Text = mont.Nome
        gridMontanti(gridMontanti.RowCount, 2).Text = mont.AscissaAttacco.ToString("N2")
        gridMontanti(gridMontanti.RowCount, 3).Text = mont.L.ToString("N2")
        gridMontanti(gridMontanti.RowCount, 4).Text = mont.Diametro

        ' Moving the current cell fires CurrentCellMoved, so the lower grid switches to the new,
        ' empty column.
        gridMontanti.CurrentCell.MoveTo(gridMontanti.RowCount, 1, GridSetCurrentCellOptions.ScrollInView Or GridSetCurrentCellOptions.SelectCurrentCell)
        Modificato = True

        txtLunghezza.Text = Distribuzione.L.ToString("N2")

    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        On Error Resume Next

        ' Row 0 is the header, so an index of 0 or less means no data row is selected.
        If gridMontanti.CurrentCell.RowIndex <= 0 Then
            MsgBox("Attenzione, seleziona una colonna da eliminare",
                    vbInformation, "Attenzione")
            Exit Sub
        End If

        Dim indiceRiga As Integer = gridMontanti.CurrentCell.RowIndex
        Dim cod As String = gridMontanti(indiceRiga, 1).Tag

        For Each m As Montante In Distribuzione.Montanti
            If m.GUID <> cod Then Continue For

            If MsgBox("Elimino la distribuzione verticale selezionata?",
                            vbQuestion + vbYesNo, "Attenzione") = MsgBoxResult.No Then
                ' Answering No leaves both the model and the grid unchanged.
                Exit For
            End If

            'Salvo la descrizione
            m.Nome = gridMontanti(indiceRiga, 1).Text
            ' Grid text is assigned to the model properties through VB implicit conversion, and
            ' the row values are copied into the object before it leaves the list.
            m.AscissaAttacco = gridMontanti(indiceRiga, 2).Text
            m.L = gridMontanti(indiceRiga, 3).Text
            m.Diametro = gridMontanti(indiceRiga, 4).Text

            ' Exit For follows right after Remove, so the enumeration never advances over the
            ' changed collection.
            Distribuzione.Montanti.Remove(m)
            ' With equal start and end bounds, RemoveRange removes only the selected row.
            gridMontanti.Rows.RemoveRange(indiceRiga, indiceRiga)

            txtLunghezza.Text = Distribuzione.L.ToString("N2")
            Modificato = True
            Exit For

        Next


    End Sub

    Private Sub btnNuovoPiano_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovoPiano.Click
        On Error Resume Next
        ' The new floor goes to the column currently selected in the upper grid.
        Dim indiceRiga As Integer = gridMontanti.CurrentCell.RowIndex
        Dim cod As String = gridMontanti(indiceRiga, 1).Tag

        For Each m As Montante In Distribuzione.Montanti
            If m.GUID <> cod Then Continue For

            Dim t As New TerminaleEmissione
            ' New floors start at a height of 3, shown under the "H [m]" header.
            t.HPiano = 3

            ' The row is appended directly rather than reloading the grid. "-" in columns 3 and 4
            ' means no radiator, matching how MostraMontante shows terminals with TerminaleSX or
            ' TerminaleDX False.
            gridRadiatori.RowCount += 1

            'GUID
            gridRadiatori(gridRadiatori.RowCount, 1).Tag = t.GUID
            gridRadiatori(gridRadiatori.RowCount, 1).CellValue = t.HPiano
            gridRadiatori(gridRadiatori.RowCount, 2).Text = t.Diametro
            gridRadiatori(gridRadiatori.RowCount, 3).Text = "-"
            gridRadiatori(gridRadiatori.RowCount, 4).Text = "-"
            gridRadiatori(gridRadiatori.RowCount, 1).Format = "#,##0.00"

            m.Terminali.Add(t)
            ' Column 5 of the upper grid shows the terminal count and is updated here and on
            ' delete.
            gridMontanti(indiceRiga, 5).Text = m.Terminali.Count

            Modificato = True
            Exit For
        Next

    End Sub

    Private Sub btnEliminaPiano_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaPiano.Click
        On Error Resume Next
        Dim indiceRiga As Integer = gridRadiatori.CurrentCell.RowIndex

        ' Row 0 is the header, so a value of 0 or less means no floor row is selected.
        If indiceRiga <= 0 Then
            MsgBox("Seleziona una riga",
                           vbInformation, "Attenzione")

            Exit Sub
        End If

        Dim cod As String = gridRadiatori(indiceRiga, 1).Tag

        ' The GUID is searched across the terminals of every column, not only the selected one.
        For Each m As Montante In Distribuzione.Montanti
            For Each t As TerminaleEmissione In m.Terminali
                If t.GUID <> cod Then Continue For

                If MsgBox("Elimino il piano selezionato?",
                                vbQuestion + vbYesNo, "Attenzione") = MsgBoxResult.No Then
                    ' Exit For leaves only the inner loop; the outer loop goes on to the next
                    ' column.
                    Exit For
                End If

                ' Exit For follows the Remove, so enumeration of the changed Terminali stops at
                ' once.
                m.Terminali.Remove(t)
                gridRadiatori.Rows.RemoveRange(indiceRiga, indiceRiga)
                ' The count is written to the selected upper row, which is the column whose
                ' terminals the lower grid shows.
                gridMontanti(gridMontanti.CurrentCell.RowIndex, 5).Text = m.Terminali.Count
                Modificato = True
                Exit For

            Next
        Next

    End Sub

    Private Sub gridMontanti_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMontanti.CurrentCellEditingComplete
        On Error Resume Next
        ' Only the ascissa column is written to the model here; name, length and diameter reach
        ' the model in Registra.
        If gridMontanti.CurrentCell.ColIndex = 2 Then
            Dim indiceRiga As Integer = gridMontanti.CurrentCell.RowIndex
            Dim cod As String = gridMontanti(indiceRiga, 1).Tag

            For Each m As Montante In Distribuzione.Montanti
                If m.GUID <> cod Then Continue For
                'Salvo la descrizione
                m.AscissaAttacco = gridMontanti(indiceRiga, 2).Text
                Exit For
            Next

        End If

        ' Runs for an edit in any column, not only column 2.
        txtLunghezza.Text = Distribuzione.L.ToString("N2")
        Modificato = True

    End Sub

    Private Sub gridMontanti_CurrentCellMoved(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellMovedEventArgs) Handles gridMontanti.CurrentCellMoved
        ' Order matters: SalvaPiani reads the lower grid before MostraMontante overwrites it with
        ' the newly selected column.
        If Not pEsci Then SalvaPiani()
        MostraMontante()
    End Sub

    Private Sub gridK_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridMontanti.CurrentCellKeyPress
        ' A '.' or ',' that differs from Programma.Sep_Dec is cancelled and Sep_Dec is appended
        ' instead. For example, with Sep_Dec "," typing "." turns "12" into "12,", with the caret
        ' placed at the end.
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                Dim render As GridTextBoxCellRenderer = gridMontanti.CurrentCell.Renderer
                render.ControlText = render.ControlText & Programma.Sep_Dec
                render.TextBox.SelectionStart = render.TextBox.TextLength
                render.TextBox.SelectionLength = 1
            End If
        End If

        ' Set on every key press in the cell, including keys that change nothing.
        Modificato = True

    End Sub

    ''' <summary>
    ''' Lower-grid edits are not written here; they reach the terminals through SalvaPiani on a row
    ''' change, or through Registra.
    ''' </summary>
    Private Sub gridRadiatori_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridRadiatori.CurrentCellEditingComplete
        Modificato = True
    End Sub

    Private Sub gridRadiatori_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridRadiatori.CurrentCellKeyPress
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                Dim render As GridTextBoxCellRenderer = CType(gridRadiatori.CurrentCell.Renderer, GridTextBoxCellRenderer)
                render.ControlText = render.ControlText & Programma.Sep_Dec
                render.TextBox.SelectionStart = render.TextBox.TextLength
                render.TextBox.SelectionLength = 1
            End If
        End If

        Modificato = True

    End Sub

    ''' <summary>
    ''' Closing a drop-down in column 3 or 4 assigns or clears the left or right radiator of that
    ''' floor's terminal.
    ''' </summary>
    Private Sub gridRadiatori_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles gridRadiatori.CurrentCellCloseDropDown
        On Error Resume Next
        Modificato = True
        ' Columns 1 and 2 only raise the dirty flag.
        If gridRadiatori.CurrentCell.ColIndex < 3 Then Exit Sub

        Dim t As TerminaleEmissione
        Dim cod As String = gridRadiatori(gridRadiatori.CurrentCell.RowIndex, 1).Tag

        ' An empty Tag means the row has no terminal behind it.
        If cod = "" Then Exit Sub

        gridRadiatori(gridRadiatori.CurrentCell.RowIndex, gridRadiatori.CurrentCell.ColIndex).Tag = cod

        For Each m As Montante In Distribuzione.Montanti
            For Each t In m.Terminali
                If t.GUID <> cod Then Continue For
                Dim guidApp As String = ""
                If gridRadiatori.CurrentCell.ColIndex = 3 Then
                    ' "-" is the first entry of the choice list built in Mostra and means no
                    ' radiator, so the GUIDs, name and flag are cleared.
                    If gridRadiatori.CurrentCell.Renderer.ControlText = "-" Then
                        t.GUIDRadSx = ""
                        t.TerminaleSX = False
                        t.NomeSx = ""
                        t.GUIDAppSx = ""
                    Else
                        ' The displayed name is turned back into the radiator GUID, and the
                        ' apartment GUID comes back through the ByRef guidApp. If nothing matches,
                        ' both stay "", yet TerminaleSX is still set to True.
                        t.GUIDRadSx = GetGuidTerminale(gridRadiatori.CurrentCell.Renderer.ControlText, guidApp)
                        t.TerminaleSX = True
                        t.NomeSx = gridRadiatori.CurrentCell.Renderer.ControlText
                        t.GUIDAppSx = guidApp
                    End If


                ElseIf gridRadiatori.CurrentCell.ColIndex = 4 Then
                    If gridRadiatori.CurrentCell.Renderer.ControlText = "-" Then
                        t.GUIDRadDx = ""
                        t.TerminaleDX = False
                        t.NomeDx = ""
                        t.GUIDAppDx = ""

                    Else
                        ' Mirrors the left-side branch for the right radiator.
                        t.GUIDRadDx = GetGuidTerminale(gridRadiatori.CurrentCell.Renderer.ControlText, guidApp)
                        t.TerminaleDX = True
                        t.NomeDx = gridRadiatori.CurrentCell.Renderer.ControlText
                        t.GUIDAppDx = guidApp
                    End If


                End If


                'Salvo le info
                Exit Sub

            Next
        Next

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

        ' Width and height minus 1 keep the right and bottom border lines inside the panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel1.Width - 1, Panel1.Height - 1)

    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel2.Width - 1, Panel2.Height - 1)

    End Sub

    Private Sub Colonna12ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Colonna12ToolStripMenuItem.Click
        On Error Resume Next

        Dim nRec As Integer = gridMontanti.RowCount
        ' Renames by row position only: row 3 becomes "Colonna 3". Only grid text changes; the
        ' Montante names follow when Registra runs.
        For i As Integer = 1 To nRec
            gridMontanti(i, 1).Text = "Colonna " & i.ToString
        Next

        Modificato = True

    End Sub

    Private Sub ColonnaABToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ColonnaABToolStripMenuItem.Click
        On Error Resume Next

        Dim nRec As Integer = gridMontanti.RowCount
        For i As Integer = 1 To nRec
            ' Letters come from ASCII codes: row 1 gives "Colonna A" and row 26 gives "Colonna Z".
            gridMontanti(i, 1).Text = "Colonna " & Chr(64 + i)
        Next

        Modificato = True

    End Sub

    Private Sub ColonnaIIIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ColonnaIIIToolStripMenuItem.Click
        On Error Resume Next

        Dim nRec As Integer = gridMontanti.RowCount
        For i As Integer = 1 To nRec
            ' The row number is passed to Globale.ToRoman for the suffix.
            gridMontanti(i, 1).Text = "Colonna " & Globale.ToRoman(i)
        Next

        Modificato = True

    End Sub

    Private Sub txtLunghezza_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLunghezza.KeyPress, txtDeltaPMedio.KeyPress

        ' 46 and 44 are the character codes of '.' and ','.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' The Double 1.1 is converted to text in the current culture and its second character
            ' is taken: "1,1" gives ",". Either separator key therefore becomes the culture's
            ' decimal separator.
            Dim PointChar As String = Mid(1.1, 2, 1)
            If Not e.KeyChar.ToString.Equals(PointChar) Then
                e.KeyChar = PointChar
            End If
        End If

        ' The key is rejected when Decimali.txtNumbersWithDecimalOnly returns True for it, given
        ' the box's text and Programma.Sep_Dec.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(Programma.Sep_Dec))
        Modificato = True
    End Sub

    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged, txtDeltaPMedio.TextChanged
        Modificato = True
    End Sub

    Private Sub cmbDiametro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDiametro.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox1.Width - 1, PictureBox1.Height - 1)
    End Sub

    Private Sub initForm()
        On Error Resume Next
        Me.BackColor = Color.White

        ' The main diameter list holds inch sizes followed by metric sizes.
        cmbDiametro.Items.AddRange(New String() {"3/8""", "1/2""", "3/4""", "1""", "1-1/4""", "1-1/2""", "2""",
                                                "2-1/2""", "3""", "3-1/2""", "4"""})

        cmbDiametro.Items.AddRange(New String() {"10 mm", "12 mm", "14 mm", "16 mm"})

        Label7.Text = "ΔΡ"

        Griglia.initGriglia(gridMontanti, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        gridMontanti.Properties.RowHeaders = True
        gridMontanti(0, 1).Text = "Nome"
        gridMontanti(0, 2).Text = "Ascissa [m]"
        gridMontanti(0, 3).Text = "Lungh. [m]"
        gridMontanti(0, 4).Text = "Diametro"
        gridMontanti(0, 5).Text = "N° piani"


        ' Rows are cleared before the columns are fixed at five.
        gridMontanti.RowCount = 0
        gridMontanti.ColCount = 5

        ' RowCount is 0 here, so this loop styles only header row 0.
        For i As Integer = 0 To gridMontanti.RowCount
            gridMontanti(i, 1).Borders.Left = New GridBorder(GridBorderStyle.Dotted, Color.Silver)
        Next

        gridMontanti.ColStyles(1).CellTipText = "Nome della colonna"
        gridMontanti.ColStyles(2).CellTipText = "Ascissa di stacco dalla distribuzione"
        gridMontanti.ColStyles(3).CellTipText = "Distanza dall'attacco alla distribuzione"
        gridMontanti.ColStyles(4).CellTipText = "Diametro della colonna"
        gridMontanti.ColStyles(5).CellTipText = "Numero di piani"

        gridMontanti.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        gridMontanti.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        gridMontanti.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Right
        gridMontanti.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Right

        gridMontanti.ColStyles(5).CellType = GridCellTypeName.Static

        ' This list feeds both upper-grid column 4 and lower-grid column 2. It is shorter than
        ' cmbDiametro's list, and its metric entries have no unit.
        Dim sc As New System.Collections.Specialized.StringCollection
        sc.AddRange(New String() {"3/8""", "1/2""", "3/4""", "1"""})
        sc.AddRange(New String() {"10", "12", "14", "16"})
        gridMontanti.ColStyles(4).CellType = GridCellTypeName.ComboBox
        gridMontanti.ColStyles(4).ChoiceList = sc
        gridMontanti.ColStyles(4).ExclusiveChoiceList = False
        gridMontanti.ColStyles(4).DropDownStyle = GridDropDownStyle.Exclusive
        gridMontanti.ColStyles(4).ShowButtons = GridShowButtons.Show

        Dim largCol As Single = 90
        For i As Integer = 2 To gridMontanti.ColCount
            gridMontanti.ColWidths(i) = largCol
        Next
        gridMontanti.ColWidths(0) = 20

        ' Column 1 takes the remaining width. For example, a width of 500 minus 4×90, minus 1,
        ' minus 20 leaves 119.
        gridMontanti.ColWidths(1) = gridMontanti.GridBounds.Width - largCol * (gridMontanti.ColCount - 1) - 1 - gridMontanti.ColWidths(0)

        Griglia.initGriglia(gridRadiatori, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        gridRadiatori.Properties.RowHeaders = True
        gridRadiatori(0, 1).Text = "H [m]"
        gridRadiatori(0, 2).Text = "Diametro"
        gridRadiatori(0, 3).Text = "Terminale a sinistra"
        gridRadiatori(0, 4).Text = "Terminale a destra"


        gridRadiatori.RowCount = 0
        gridRadiatori.ColCount = 4

        For i As Integer = 0 To gridRadiatori.RowCount
            gridRadiatori(i, 1).Borders.Left = New GridBorder(GridBorderStyle.Dotted, Color.Silver)
        Next

        gridRadiatori.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Right
        gridRadiatori.ColStyles(1).CellTipText = "Altezza del piano"
        gridRadiatori.ColStyles(2).CellTipText = "Diametro del tubo"
        gridRadiatori.ColStyles(3).CellTipText = "Terminale di emissione a sinistra"
        gridRadiatori.ColStyles(4).CellTipText = "Terminale di emissione a destra"

        gridRadiatori.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        gridRadiatori.ColStyles(2).CellType = GridCellTypeName.ComboBox
        gridRadiatori.ColStyles(2).ChoiceList = sc
        gridRadiatori.ColStyles(2).ExclusiveChoiceList = False
        gridRadiatori.ColStyles(2).DropDownStyle = GridDropDownStyle.Exclusive
        gridRadiatori.ColStyles(2).ShowButtons = GridShowButtons.Show


        gridRadiatori.ColWidths(0) = 20
        gridRadiatori.ColWidths(1) = 70
        gridRadiatori.ColWidths(2) = 70


        ' Columns 3 and 4 share what remains after the two 70-pixel columns and the header. For
        ' example, (400 − 140 − 20) / 2 gives 120, and column 4 is one pixel narrower at 119.
        gridRadiatori.ColWidths(3) = (gridRadiatori.GridBounds.Width - 140 - gridRadiatori.ColWidths(0)) / 2
        gridRadiatori.ColWidths(4) = gridRadiatori.ColWidths(3) - 1
        'Images utilizzate
        btnNuovo.Image = My.Resources.Resources.nuovo_
        btnElimina.Image = My.Resources.Resources.elimina_16

        btnNuovoPiano.Image = My.Resources.Resources.nuovo_
        btnEliminaPiano.Image = My.Resources.Resources.elimina_16

        'Tooltip
        btnNuovo.ToolTipText = "Aggiunge una colonna verticale alla distribuzione"
        btnElimina.ToolTipText = "Elimina la colonna selezionata"
        btnNuovoPiano.ToolTipText = "Aggiunge un piano alla colonna"
        btnEliminaPiano.ToolTipText = "Elimina il piano selezionato"

        'Toolbar
        ToolStrip1.Renderer = New MyRendererToolbarPiatta
        ToolStrip2.Renderer = New MyRendererToolbarPiatta

    End Sub

    ''' <summary>
    ''' Public reload. Setting pEsci first keeps the cell moves made during repopulation from
    ''' calling SalvaPiani.
    ''' </summary>
    Public Sub New_Load()
        pEsci = True
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next

        If Edificio Is Nothing OrElse Distribuzione Is Nothing Then
            Exit Sub
        End If

        cmbDiametro.Text = Distribuzione.Diametro
        txtNome.Text = Distribuzione.Nome
        txtLunghezza.Text = Distribuzione.L.ToString("N2")
        ' DeltaPDisp is shown with no decimals, while lengths use two.
        txtDeltaPMedio.Text = Distribuzione.DeltaPDisp.ToString("N0")

        ' The upper grid is rebuilt from scratch out of Distribuzione.Montanti.
        gridMontanti.RowCount = 0

        For Each m As Montante In Distribuzione.Montanti
            gridMontanti.RowCount += 1
            gridMontanti(gridMontanti.RowCount, 1).Tag = m.GUID
            gridMontanti(gridMontanti.RowCount, 1).Text = m.Nome
            gridMontanti(gridMontanti.RowCount, 2).CellValue = m.AscissaAttacco
            gridMontanti(gridMontanti.RowCount, 3).CellValue = m.L
            gridMontanti(gridMontanti.RowCount, 4).Text = m.Diametro
            gridMontanti(gridMontanti.RowCount, 5).Text = m.Terminali.Count

            gridMontanti(gridMontanti.RowCount, 2).Format = "#,##0.00"
            gridMontanti(gridMontanti.RowCount, 3).Format = "#,##0.00"
            gridMontanti(gridMontanti.RowCount, 5).Format = "#,##0"

        Next

        ' The radiator choices are rebuilt on every load. Each entry, "apartment - code - room",
        ' must match the string GetGuidTerminale rebuilds, or no GUID will be found.
        Dim sc As New System.Collections.Specialized.StringCollection
        sc.Add("-")

        'Prendo le info
        For Each a As Appartamento In Edificio.Appartamenti
            For Each amb As Ambiente In a.Ambienti
                For Each r As Radiatore In amb.Radiatori
                    sc.Add(a.Nome & " - " & r.Codice & " - " & amb.Nome)
                Next
            Next
        Next

        For i As Integer = 3 To 4
            gridRadiatori.ColStyles(i).CellType = GridCellTypeName.ComboBox
            gridRadiatori.ColStyles(i).ChoiceList = sc
            gridRadiatori.ColStyles(i).ExclusiveChoiceList = False
            gridRadiatori.ColStyles(i).DropDownStyle = GridDropDownStyle.Exclusive
            gridRadiatori.ColStyles(i).ShowButtons = GridShowButtons.Show
        Next

        ' With no columns the lower grid is emptied. Otherwise, moving to row 1 lets
        ' CurrentCellMoved show that column's terminals while pEsci is still True.
        If gridMontanti.RowCount = 0 Then gridRadiatori.RowCount = 0
        gridMontanti.CurrentCell.MoveTo(1, 1, GridSetCurrentCellOptions.SelectCurrentCell)

        txtNome.Focus()
        ' From here on, row changes in the upper grid save the lower grid before switching.
        pEsci = False
        Modificato = False

    End Sub

    ''' <summary>
    ''' Returns False only when Controlla rejects the input; otherwise it copies everything back,
    ''' clears Modificato and raises Registrato.
    ''' </summary>
    Public Function Registra() As Boolean

        On Error Resume Next

        If Controlla() = False Then
            Return False
        End If

        Distribuzione.Diametro = cmbDiametro.Text
        Distribuzione.Nome = txtNome.Text
        ' Controlla has already rejected an empty or non-numeric value, so CDbl does not throw here.
        Distribuzione.DeltaPDisp = CDbl(txtDeltaPMedio.Text)

        Dim cod As String = ""
        'Salvo i Montanti
        For indice As Integer = 1 To gridMontanti.RowCount
            cod = gridMontanti(indice, 1).Tag
            For Each m As Montante In Distribuzione.Montanti
                If m.GUID <> cod Then Continue For

                'Salvo la descrizione
                m.Nome = gridMontanti(indice, 1).Text
                m.AscissaAttacco = gridMontanti(indice, 2).Text
                m.L = gridMontanti(indice, 3).Text
                m.Diametro = gridMontanti(indice, 4).Text

                'Salvo i piani
                Dim codT As String = ""
                ' The lower grid holds only the selected column's terminals. Each row Tag is
                ' looked up in this Montante's Terminali, and the floor number is set to the row
                ' position, as MostraMontante does.
                For s As Integer = 1 To gridRadiatori.RowCount
                    codT = gridRadiatori(s, 1).Tag
                    Dim t As TerminaleEmissione = m.Terminali.Find(codT)

                    t.HPiano = gridRadiatori(s, 1).CellValue
                    t.Diametro = gridRadiatori(s, 2).Text
                    t.Piano = s
                Next

                Exit For

            Next
        Next
        Modificato = False
        RaiseEvent Registrato(Distribuzione.GUID)
        Return True

    End Function

    ''' <summary>
    ''' Linear search that rebuilds each radiator's display string and returns the first match,
    ''' setting guidApp only on a match; it returns "" when nothing matches.
    ''' </summary>
    Private Function GetGuidTerminale(ByVal nome As String, ByRef guidApp As String) As String

        On Error Resume Next

        For Each a As Appartamento In Edificio.Appartamenti
            For Each amb As Ambiente In a.Ambienti
                For Each r As Radiatore In amb.Radiatori
                    If nome = a.Nome & " - " & r.Codice & " - " & amb.Nome Then
                        guidApp = a.GUID
                        Return r.GUID
                    End If
                Next
            Next
        Next
        Return ""

    End Function

    Private Sub MostraMontante()
        On Error Resume Next
        ' The caption names the column whose terminals are about to be shown.
        Label4.Text = "Terminali di emissione della colonna: " & gridMontanti(gridMontanti.CurrentCell.RowIndex, 1).Text

        Dim indiceRiga As Integer = gridMontanti.CurrentCell.RowIndex
        Dim cod As String = gridMontanti(indiceRiga, 1).Tag

        For Each m As Montante In Distribuzione.Montanti
            If m.GUID <> cod Then Continue For

            ' The row count is set first. Row riga maps to Terminali(riga − 1), so row 1 is the
            ' first terminal whichever way the loop runs.
            gridRadiatori.RowCount = m.Terminali.Count

            For riga As Integer = gridRadiatori.RowCount To 1 Step -1
                gridRadiatori(riga, 1).Tag = m.Terminali(riga - 1).GUID
                gridRadiatori(riga, 1).CellValue = m.Terminali(riga - 1).HPiano
                gridRadiatori(riga, 2).Text = m.Terminali(riga - 1).Diametro

                If m.Terminali(riga - 1).TerminaleSX Then
                    gridRadiatori(riga, 3).Text = m.Terminali(riga - 1).NomeSx
                Else
                    gridRadiatori(riga, 3).Text = "-"
                End If

                If m.Terminali(riga - 1).TerminaleDX Then
                    gridRadiatori(riga, 4).Text = m.Terminali(riga - 1).NomeDx
                Else
                    gridRadiatori(riga, 4).Text = "-"
                End If

                gridRadiatori(riga, 1).Format = "#,##0.00"

                ' Piano is renumbered to the 1-based grid position each time the column is shown.
                m.Terminali(riga - 1).Piano = riga

            Next

            Exit For
        Next

    End Sub

    ''' <summary>
    ''' Each lower-grid row is tried against the terminals of every column, skipping where Find
    ''' returns Nothing. Only HPiano and Diametro are written; radiator choices are saved when the
    ''' drop-down closes.
    ''' </summary>
    Private Sub SalvaPiani()
        On Error Resume Next
        For Each m As Montante In Distribuzione.Montanti
            For s As Integer = 1 To gridRadiatori.RowCount
                Dim t As TerminaleEmissione = Nothing
                t = m.Terminali.Find(CStr(gridRadiatori(s, 1).Tag))
                If t Is Nothing Then Continue For
                t.HPiano = gridRadiatori(s, 1).CellValue
                t.Diametro = gridRadiatori(s, 2).Text
            Next
        Next
    End Sub

    Public Sub SetFocus()
        txtNome.Focus()
    End Sub
    Public Sub Calcola(ByVal dove As GridControl, Optional ByVal riga As Integer = 1)

        On Error Resume Next

    End Sub
    ''' <summary>
    ''' Requires a non-blank name and a numeric ΔP, moving focus to the offending box. Registra
    ''' stops when this returns False.
    ''' </summary>
    Private Function Controlla() As Boolean

        On Error Resume Next
        If txtNome.Text.Trim = "" Then
            MsgBox("Il nome è necessario", vbInformation, "Attenzione")
            txtNome.Focus()
            Return False
        End If
        ' IsNumeric judges the text by the current culture's number format.
        If Not IsNumeric(txtDeltaPMedio.Text) Then
            MsgBox("Il valore di ΔP non è valido", vbInformation, "Attenzione")
            txtDeltaPMedio.Focus()
            Return False
        End If
        Return True
    End Function
End Class
End Namespace
