' Shows every fuel from the database in a read-only grid, with toolbar actions to add, duplicate,
' edit and delete fuels, plus up to three slots that each pair a label with a fuel chosen in a
' combo box. On load, initForm lays out the grid and fills ElencoCombustibili through
' PreparaArchivio. Mostra then draws the rows, reads the swap file in the temp folder to decide
' which slots appear and what they show, and starts a background worker that loads the three
' current fuels. The combos stay disabled until that worker finishes, because their handlers
' compare against those fuels. OK saves the visible slots back to the same swap file through
' Registra.
Option Explicit On
Imports System.Windows.Forms

Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports System.IO

Public Class frmDiagnosi_Combustibili
    Inherits RensaTra.LogicalForm


#Region "Proprieta"
    ''' <summary>
    ''' Holds the fuels shown in the grid and in the three combos; after every add, edit, duplicate
    ''' or delete it is replaced by a new instance and reloaded before the grid is redrawn.
    ''' </summary>
    Public Property ElencoCombustibili As clCollezioneCombustibili
    ''' <summary>
    ''' Set when a grid cell is edited or a decimal key is rewritten; Cancel asks for confirmation
    ''' only while it is True.
    ''' </summary>
    Private Property Modificato As Boolean
    ''' <summary>
    ''' pComb1, pComb2 and pComb3 are filled by the background worker from the slot label texts, and
    ''' their Categoria is the reference that each matching combo choice must share.
    ''' </summary>
    Private Property pComb1 As New clCombustibile
    Private Property pComb2 As New clCombustibile
    Private Property pComb3 As New clCombustibile

#End Region

#Region "Form ll'apertura e chiusura"

    ''' <summary>
    ''' Mostra sets the visibility of Label1 to Label3 from the swap file, and these three handlers
    ''' make Label7 to Label9 follow them.
    ''' </summary>
    Private Sub Label1_VisibleChanged(sender As Object, e As EventArgs) Handles Label1.VisibleChanged
        Label7.Visible = Label1.Visible
    End Sub
    Private Sub Label2_VisibleChanged(sender As Object, e As EventArgs) Handles Label2.VisibleChanged
        Label8.Visible = Label2.Visible
    End Sub
    Private Sub Label3_VisibleChanged(sender As Object, e As EventArgs) Handles Label3.VisibleChanged
        Label9.Visible = Label3.Visible
    End Sub
    ''' <summary>
    ''' The combo is only enabled after the worker has loaded pComb1, so the category check always
    ''' runs against the loaded fuel; if the category differs, the combo text is put back to the
    ''' previous fuel name and a message is shown.
    ''' </summary>
    Private Sub cmb1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmb1.SelectionChangeCommitted
        On Error Resume Next
        Dim pcombustibile As clCombustibile = cmb1.SelectedItem
        If pcombustibile.Categoria <> pComb1.Categoria Then
            cmb1.Text = pComb1.NomeCombustibile
            MsgBox(My.Resources.combustibile_non_compat, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
    Private Sub cmb2_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmb2.SelectionChangeCommitted
        On Error Resume Next
        Dim pcombustibile As clCombustibile = cmb2.SelectedItem
        If pcombustibile.Categoria <> pComb2.Categoria Then
            cmb2.Text = pComb2.NomeCombustibile
            MsgBox(My.Resources.combustibile_non_compat, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
    Private Sub cmb3_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmb3.SelectionChangeCommitted
        On Error Resume Next
        Dim pcombustibile As clCombustibile = cmb3.SelectedItem
        If pcombustibile.Categoria <> pComb3.Categoria Then
            cmb3.Text = pComb3.NomeCombustibile
            MsgBox(My.Resources.combustibile_non_compat, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub


    ''' <summary>
    ''' getIdComb returns a negative Id for built-in fuels, so Math.Abs lets the editor open for
    ''' both kinds; 0 means the current row carries no fuel and nothing happens. After OK the list
    ''' is reloaded and the same fuel is selected again.
    ''' </summary>
    Private Sub btnModifica_Click(sender As System.Object, e As System.EventArgs) Handles btnModifica.Click
        On Error Resume Next
        Dim id_combusticile As Integer = Math.Abs(getIdComb)
        If id_combusticile <> 0 Then
            Dim pcombustibili As New Archivi.frm_Combustibili(id_combusticile, ClGlobal.prog)
            If pcombustibili.ShowDialog = Windows.Forms.DialogResult.OK Then
                ElencoCombustibili = New clCollezioneCombustibili
                PreparaArchivio()
                Mostra(id_combusticile)
            End If
            pcombustibili.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Math.Abs makes built-in fuels copyable too, and the copy is always marked editable. A new
    ''' GUID and an Id of 0 are set before writeOnDB so the copy gets its own identity; the Id it
    ''' holds after the write is what Mostra uses to select the new row.
    ''' </summary>
    Private Sub btnDuplica_Click(sender As System.Object, e As System.EventArgs) Handles btnDuplica.Click
        On Error Resume Next
        Dim id_combusticile As Integer = Math.Abs(getIdComb)
        If id_combusticile > 0 Then
            Dim pcombustibile As New Archivi.clCombustibile
            pcombustibile.readFromDB(id_combusticile, Nothing)
            pcombustibile.Modificabile = True
            pcombustibile.NomeCombustibile = "Copia di " & pcombustibile.NomeCombustibile
            pcombustibile.GUID = Guid.NewGuid.ToString
            pcombustibile.Id = 0
            pcombustibile.writeOnDB(Nothing, False, False)
            ElencoCombustibili = New clCollezioneCombustibili
            PreparaArchivio()
            Mostra(pcombustibile.Id)
        End If
    End Sub

    ''' <summary>
    ''' Deletes only positive Ids, which are user fuels, and only after a Yes answer. A negative Id
    ''' means a built-in fuel and produces a message, while 0 does nothing.
    ''' </summary>
    Private Sub btnElimina_Click(sender As System.Object, e As System.EventArgs) Handles btnElimina.Click
        On Error Resume Next
        Dim id As Integer = getIdComb()
        If id > 0 Then
            Dim result = MsgBox(My.Resources.Elimino_il_combustibile_corren, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)
            If result = MsgBoxResult.No Then Exit Sub

            clCollezioneCombustibili.Elimina(Nothing, id)
            ElencoCombustibili = New clCollezioneCombustibili
            PreparaArchivio()
            ' Both RemoveRange arguments are the current row index, so only that row is removed,
            ' for example RemoveRange(5, 5) drops row 5; Mostra is not called here, so the other
            ' rows keep their Tags.
            gridCombustibili.Rows.RemoveRange(gridCombustibili.CurrentCell.RowIndex, gridCombustibili.CurrentCell.RowIndex)
        Else
            If id < 0 Then
                MsgBox(My.Resources.non_posso_eliminare_materiale, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The editor opens with Id 0 to create a fuel; on OK the list is reloaded and the row with the
    ''' editor's IDCombustibile is selected.
    ''' </summary>
    Private Sub btnNuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        Dim corrente As Integer = getIdComb()

        Dim pcomb_new_form As New Archivi.frm_Combustibili(0, ClGlobal.prog)
        If pcomb_new_form.ShowDialog() = DialogResult.OK Then
            ElencoCombustibili = New clCollezioneCombustibili
            PreparaArchivio()
            Mostra(pcomb_new_form.IDCombustibile)
        End If
        pcomb_new_form.Dispose()
    End Sub

    ''' <summary>
    ''' A double-click behaves like the edit button, so the same Id and Math.Abs rules apply.
    ''' </summary>
    Private Sub gridBollette_CellDoubleClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridCombustibili.CellDoubleClick
        btnModifica.PerformClick()
    End Sub

    ''' <summary>
    ''' Registra runs before closing so the current slot choices are in the swap file the next time
    ''' Mostra reads it.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' If the user answers No, the form stays open; without pending edits it closes with no
        ' prompt.
        If Modificato Then If MsgBox(My.Resources.Abbandonare_le_modifiche, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' When "." or "," is typed and it is not the program decimal separator, the key is swallowed
    ''' and the separator is appended instead, with the caret moved to the end. For example, with
    ''' separator "," typing "." in "12" gives "12,".
    ''' </summary>
    Private Sub gridBollette_CurrentCellKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles gridCombustibili.CurrentCellKeyPress
        On Error Resume Next
        If e.KeyChar.Equals(System.Convert.ToChar(".")) Or e.KeyChar.Equals(System.Convert.ToChar(",")) Then
            If Not (Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec))) Then
                Modificato = True
                e.Handled = True
                Dim cell As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = CType(Me.gridCombustibili.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                cell.ControlText = cell.ControlText & Strumenti.Programma.Sep_Dec
                CType(cell.TextBox, System.Windows.Forms.TextBox).SelectionStart = CType(cell.TextBox, System.Windows.Forms.TextBox).TextLength
                CType(cell.TextBox, System.Windows.Forms.TextBox).SelectionLength = 1
            End If

        End If
    End Sub

    Private Sub gridBollette_CurrentCellEditingComplete(sender As Object, e As System.EventArgs) Handles gridCombustibili.CurrentCellEditingComplete
        Modificato = True
    End Sub

    ''' <summary>
    ''' Passes each slot label text to readFromDB; errors are ignored, so a failed read leaves that
    ''' fuel as it was.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        pComb1.readFromDB(Me.Label1.Text, Nothing)
        pComb2.readFromDB(Me.Label2.Text, Nothing)
        pComb3.readFromDB(Me.Label3.Text, Nothing)
    End Sub

    ''' <summary>
    ''' Enabling the combos only here keeps the category check in the SelectionChangeCommitted
    ''' handlers from running before the reference fuels are loaded.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        cmb1.Enabled = True
        cmb2.Enabled = True
        cmb3.Enabled = True
    End Sub

#End Region

#Region "Procedure e funzioni"
    ''' <summary>
    ''' Builds a grid with header row 0 and four data columns: name, PCI, cost and CO2. It then
    ''' creates the collection and loads it when it is empty.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
        btnNuovo.Image = Archivi.My.Resources.aggiungi_16
        btnDuplica.Image = Archivi.My.Resources.duplica_16

        btnElimina.Image = Archivi.My.Resources.elimina_16
        btnModifica.Image = Archivi.My.Resources.modifica_16

        Strumenti.Griglia.initGriglia(Me.gridCombustibili, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(213, 220, 226)))
        gridCombustibili.ColCount = 4
        gridCombustibili.RowCount = 1
        gridCombustibili(0, 1).Text = My.Resources.Combustibile
        gridCombustibili(0, 2).Text = "PCI"
        gridCombustibili(0, 3).Text = My.Resources.Costo
        gridCombustibili(0, 4).Text = "kem"
        '
        gridCombustibili.ColWidths(1) = 90
        gridCombustibili.ColWidths(2) = 80
        gridCombustibili.ColWidths(3) = 80
        gridCombustibili.ColWidths(4) = 80
        ' Column 1 is resized to fill what the three 80-pixel columns leave: for a 600-pixel grid
        ' and a 17-pixel scrollbar, 600 - 240 - 2 - 17 = 341.
        gridCombustibili.ColWidths(1) = gridCombustibili.Width - 240 - 2 - SystemInformation.VerticalScrollBarWidth

        gridCombustibili.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        gridCombustibili.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridCombustibili.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridCombustibili.ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        gridCombustibili.ColStyles(1).CellTipText = My.Resources.Nome_del_combustibile
        gridCombustibili.ColStyles(2).CellTipText = My.Resources.Potere_calorifico_inferiore
        gridCombustibili.ColStyles(3).CellTipText = My.Resources.Costo_del_combustibile
        gridCombustibili.ColStyles(4).CellTipText = "CO2"
        gridCombustibili.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.NotDefined
        gridCombustibili.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        gridCombustibili.Visible = True

        Me.ElencoCombustibili = New clCollezioneCombustibili

        If Me.ElencoCombustibili.Count = 0 Then
            PreparaArchivio()
        End If
    End Sub
    ''' <summary>
    ''' Writes one grid row per fuel starting at row 1, growing RowCount as it goes, then refreshes
    ''' the slot combos from the swap file and starts the worker. A non-zero id selects and scrolls
    ''' to that fuel's row.
    ''' </summary>
    Private Sub Mostra(Optional id As Integer = 0)
        On Error Resume Next

        Dim Cont As Integer = 1

        Me.gridCombustibili.BeginUpdate()

        Dim rigaselezionata As Integer

        For Each curcombustibili As clCombustibile In ElencoCombustibili
            gridCombustibili.RowCount = Cont

            gridCombustibili(Cont, 1).Text = curcombustibili.NomeCombustibile
            gridCombustibili(Cont, 2).CellValue = curcombustibili.PotereCalorificoInf
            gridCombustibili(Cont, 3).CellValue = curcombustibili.Costo
            gridCombustibili(Cont, 4).CellValue = curcombustibili.CO2

            gridCombustibili(Cont, 2).CellValueType = GetType(System.Double)
            gridCombustibili(Cont, 3).CellValueType = GetType(System.Double)
            gridCombustibili(Cont, 4).CellValueType = GetType(System.Double)
            gridCombustibili(Cont, 2).Format = "#,##0.000"
            gridCombustibili(Cont, 3).Format = "#,##0.000"
            gridCombustibili(Cont, 4).Format = "#,##0.000"

            ' The sign of the Tag marks whether a fuel is editable: a user fuel with Id 12 stores
            ' 12, and a built-in fuel with Id 12 stores -12. getIdComb and the toolbar handlers
            ' rely on this.
            gridCombustibili(Cont, 1).Tag = IIf(curcombustibili.Modificabile, curcombustibili.Id, 0 - curcombustibili.Id)
            gridCombustibili(Cont, 2).Tag = curcombustibili.UM_PotereCalorifico
            gridCombustibili(Cont, 3).Tag = curcombustibili.UM_Costo
            ' Static cells cannot be edited in place, so fuel values change only through the
            ' editor dialog.
            gridCombustibili(Cont, 1).CellType = "Static"
            gridCombustibili(Cont, 2).CellType = "Static"
            gridCombustibili(Cont, 3).CellType = "Static"
            gridCombustibili(Cont, 4).CellType = "Static"

            If curcombustibili.Modificabile = False Then
                gridCombustibili.RowStyles(Cont).TextColor = Color.Black
                gridCombustibili.RowStyles(Cont).CellTipText = "Combustibile di TERMOLOG"
            Else
                gridCombustibili.RowStyles(Cont).TextColor = Color.RoyalBlue
                gridCombustibili.RowStyles(Cont).CellTipText = "Combustibile creato dall'utente"
            End If
            gridCombustibili(Cont, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.FromArgb(230, 230, 230))
            ' rigaselezionata stays 0 when id is 0 or not found, and then no row is moved to.
            If id <> 0 AndAlso curcombustibili.Id = id Then
                rigaselezionata = Cont
            End If
            Cont += 1
        Next
        gridCombustibili(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)

        Strumenti.Griglia.IntestazioneColonne(Me.gridCombustibili)
        Me.gridCombustibili.EndUpdate()

        'recupero il file di swap salvato in precedenza
        Dim pfileswap As String = Path.Combine(ClGlobal.folderTemp, "swapcombustibili.txt")
        ' Registra writes each slot as "label|fuel;" with a trailing ";", so Split returns one
        ' more element than there are slots. For example, "A|x;B|y;" splits into 3 elements, which
        ' shows slots 1 and 2 and hides slot 3; this is why the checks below use 2, 3 and 4.
        Dim ss() As String = File.ReadAllText(pfileswap).Split(";")
        cmb1.Items.Clear()
        cmb1.Items.AddRange(Me.ElencoCombustibili.ToArray)
        cmb1.DisplayMember = "Text"
        cmb2.Items.Clear()
        cmb2.Items.AddRange(Me.ElencoCombustibili.ToArray)
        cmb2.DisplayMember = "Text"
        cmb3.Items.Clear()
        cmb3.Items.AddRange(Me.ElencoCombustibili.ToArray)
        cmb3.DisplayMember = "Text"

        Label1.Visible = ss.Count >= 2
        cmb1.Visible = ss.Count >= 2
        Label2.Visible = ss.Count >= 3
        cmb2.Visible = ss.Count >= 3
        Label3.Visible = ss.Count >= 4
        cmb3.Visible = ss.Count >= 4

        If ss.Count >= 2 Then
            Label1.Text = ss(0).Split("|")(0)
            Me.cmb1.Text = ss(0).Split("|")(1)
        End If
        If ss.Count >= 3 Then
            Label2.Text = ss(1).Split("|")(0)
            Me.cmb2.Text = ss(1).Split("|")(1)
        End If
        If ss.Count >= 4 Then
            Label3.Text = ss(2).Split("|")(0)
            Me.cmb3.Text = ss(2).Split("|")(1)
        End If

        ' Disabled until RunWorkerCompleted, so no combo change can be checked against fuels that
        ' are not loaded yet.
        cmb1.Enabled = False
        cmb2.Enabled = False
        cmb3.Enabled = False
        If id <> 0 Then
            If rigaselezionata > 0 Then
                gridCombustibili.TopRowIndex = rigaselezionata
                gridCombustibili.CurrentCell.MoveTo(rigaselezionata, 1, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SetFocus)
            End If
        End If
        BackgroundWorker1.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Saves each visible slot as label, "|", combo text and ";", which is the format Mostra
    ''' parses. Hidden slots are left out, and the old file is deleted before the new text is
    ''' written.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        Dim psettingCombustibili As String = Path.Combine(ClGlobal.folderTemp, "swapcombustibili.txt")
        Dim s As New Text.StringBuilder
        If Label1.Visible Then
            s.Append(Label1.Text)
            s.Append("|")
            s.Append(cmb1.Text)
            s.Append(";")
        End If
        If Label2.Visible Then
            s.Append(Label2.Text)
            s.Append("|")
            s.Append(cmb2.Text)
            s.Append(";")
        End If
        If Label3.Visible Then
            s.Append(Label3.Text)
            s.Append("|")
            s.Append(cmb3.Text)
            s.Append(";")
        End If
        If File.Exists(psettingCombustibili) Then File.Delete(psettingCombustibili)
        File.WriteAllText(psettingCombustibili, s.ToString)
    End Sub
    ''' <summary>
    ''' Empties the collection and reloads every fuel category (Tutti) with an empty filter; callers
    ''' then call Mostra to redraw.
    ''' </summary>
    Private Sub PreparaArchivio()
        On Error Resume Next

        ElencoCombustibili.Clear()
        ElencoCombustibili.CaricaCombustibiliDaDB(clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.Tutti, "")
    End Sub
    ''' <summary>
    ''' Reads the signed Id stored in column 1 of the current row: positive for user fuels, negative
    ''' for built-in ones. Because errors are ignored, a failed read returns 0, which every caller
    ''' treats as "no fuel".
    ''' </summary>
    Public Function getIdComb() As Integer
        On Error Resume Next
        Dim pidcomb As Integer = gridCombustibili(gridCombustibili.CurrentCell.RowIndex, 1).Tag
        Return pidcomb
    End Function
#End Region

    ''' <summary>
    ''' initForm must run first, because Mostra needs the grid layout and the loaded collection;
    ''' Mostra(0) draws the rows without selecting any.
    ''' </summary>
    Private Sub frmDiagnosi_Combustibili_Load(sender As Object, e As EventArgs) Handles Me.Load
        Application.DoEvents()
        initForm()
        Mostra(0)

    End Sub
End Class
