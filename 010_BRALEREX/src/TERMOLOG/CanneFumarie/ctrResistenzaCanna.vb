' A user control that edits an ordered list of layers (material name, thickness in mm, thermal
' conductivity λ) in a grid and shows their total thickness and summed thermal resistance. The
' caller assigns Strati and then calls New_Load, which makes Mostra copy the layers and the three
' text fields into the grid and recalculate. Layers are added from the embedded materials picker
' by button, double-click or drop, and can be deleted or reordered in the grid. Each of these
' changes, or a thickness edit, runs Calcola, which writes Rt and S back into Strati. Registra
' rebuilds Strati from the grid, so Strati must not be Nothing when it is called.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Griglia

Namespace TERMOLOG.CanneFumarie
Public Class ctrResistenzaCanna

    ''' <summary>
    ''' Set to True by every character typed in a grid cell; nothing in this control resets it.
    ''' </summary>
    Public Property Modificato As Boolean
    ''' <summary>
    ''' Mostra returns early when this is Nothing, and Calcola writes its Rt and S properties on
    ''' every recalculation.
    ''' </summary>
    Public Property Strati As Archivi.CanneFumarie.ResistenzaTermica
    ''' <summary>
    ''' Raised again from the picker's own focus events so the host form can follow focus inside
    ''' this control.
    ''' </summary>
    Event gotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Event lostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' The grid stays empty after construction; rows appear only when New_Load runs Mostra.
    ''' </summary>
    Public Sub New()
        Call InitializeComponent()
        Call init_Form()
    End Sub

    Private Sub btnNuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        'Nuovo
        Call AggiungiMateriale()

    End Sub

    Private Sub btnElimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        'Cancella
        Call Elimina()

    End Sub

    Private Sub btnGiu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGiu.Click
        Call Struttura_DownRiga()
    End Sub

    Private Sub btnSu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSu.Click
        Call Struttura_UpRiga()
    End Sub

    Private Sub grigliaMat_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grigliaMat.CurrentCellEditingComplete
        On Error Resume Next

        ' Only column 2 (thickness) is editable, so only its edits change the totals; the error
        ' handler absorbs the case of a missing current cell.
        Select Case grigliaMat.CurrentCell.ColIndex
            Case 2
                'spessore
                Call Calcola()
            Case Else

        End Select
    End Sub

    Private Sub gridK_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grigliaMat.CurrentCellKeyPress
        Dim CellType As GridTextBoxCellRenderer
        ' A '.' or ',' that differs from Sep_Dec is swallowed, and Sep_Dec is appended to the end
        ' of the text instead. For example, with Sep_Dec "," typing '.' into "12" gives "12,",
        ' wherever the caret was.
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                CellType = CType(grigliaMat.CurrentCell.Renderer, GridTextBoxCellRenderer)
                CellType.ControlText = CellType.ControlText & Programma.Sep_Dec
                ' The caret is placed at the end; since nothing follows it, the selection length
                ' of 1 selects no text.
                CellType.TextBox.SelectionStart = CellType.TextBox.TextLength
                CellType.TextBox.SelectionLength = 1
            End If
        End If
        Modificato = True

    End Sub

    Public Sub New_Load()
        Call Mostra()


    End Sub


    Public Sub Aggiorna()
        On Error Resume Next
        ' Column 1 takes the remaining width, counted as twice column 3 because columns 2 and 3
        ' are both 120. For example, a width of 600 gives 600 - 240 - 30 = 330.
        grigliaMat.ColWidths(0) = 30
        grigliaMat.ColWidths(2) = 120
        grigliaMat.ColWidths(3) = 120
        grigliaMat.ColWidths(1) = grigliaMat.GridBounds.Width - (grigliaMat.ColWidths(3) * 2) - grigliaMat.ColWidths(0)
    End Sub


    Public Sub init_Form()
        On Error Resume Next
        Call init_Grid(grigliaMat)
        grigliaMat.Font = Programma.fontNuovo12
        grigliaMat.DefaultRowHeight = 26
        '
        ToolStrip1.Renderer = New MyRendererToolbarPiatta
        '
        btnNuovo.Image = Archivi.My.Resources.Resources.aggiungi_16
        btnElimina.Image = Archivi.My.Resources.Resources.elimina_16
        btnDuplica.Image = Archivi.My.Resources.Resources.duplica_16
        btnGiu.Image = Archivi.My.Resources.Resources.dopo_16
        btnSu.Image = Archivi.My.Resources.Resources.prima_16

        '
        CtrMaterialiProspettoB51.New_Load()
    End Sub

    Public Sub init_Grid(ByVal griglia As GridControl)
        On Error Resume Next
        Call Strumenti.Griglia.initGriglia(griglia, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Call Strumenti.Griglia.PulisciGriglia(griglia)
        Call Strumenti.Griglia.GrigliaDefaultAlignCenter(griglia)

        ' This sets the left borders of column 0 for rows 0 to 20 before RowCount is cleared
        ' below; Mostra and AggiungiMateriale set the border again for each row they create.
        For i As Integer = 0 To 20
            griglia(i, 0).Borders.Left = New GridBorder(CType(6, GridBorderStyle), Color.Silver)
        Next

        ' Column 1 shows the name, column 2 holds the editable thickness in mm, and column 3 holds
        ' λ, which is read-only.
        grigliaMat.ColStyles(1).CellType = "Static"
        grigliaMat.ColStyles(2).CellType = "TextBox"
        grigliaMat.ColStyles(3).CellType = "Static"

        '***** formatto le celle (con .NET
        grigliaMat.ColStyles(2).Format = "#,##0.0"
        grigliaMat.ColStyles(3).Format = "#,##0.0000"

        grigliaMat.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        grigliaMat.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaMat.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right

        '***** intestazione delle colonne
        grigliaMat(0, 1).Text = "MATERIALE"
        grigliaMat(0, 2).Text = "SPESSORE [mm]"
        grigliaMat(0, 3).Text = ChrW(&H3BB) & " [W/m" & ChrW(&HB2) & "K]"

        grigliaMat.ColWidths(2) = 120
        grigliaMat.ColWidths(3) = 120
        grigliaMat.ColWidths(1) = grigliaMat.GridBounds.Width - (grigliaMat.ColWidths(3) * 2) - grigliaMat.ColWidths(0)

        griglia.NumberedColHeaders = False

        griglia.NumberedRowHeaders = True
        ' Zero rows leaves only the header row, so data rows are numbered from 1.
        griglia.RowCount = 0

        Call Strumenti.Griglia.IntestazioneColonne(grigliaMat)


    End Sub

    Private Sub Mostra()
        On Error Resume Next
        ' The grid is cleared first, so each call rebuilds it fully; layer k of Strati becomes row
        ' k+1 by growing RowCount one row at a time.
        grigliaMat.RowCount = 0
        If Strati Is Nothing Then
            Exit Sub
        End If

        Dim nr As Integer = 1
        For Each s As Archivi.CanneFumarie.MaterialeStrato In Strati
            grigliaMat.RowCount = nr
            grigliaMat(nr, 1).Text = s.Nome
            grigliaMat(nr, 2).CellValue = s.Spessore
            grigliaMat(nr, 3).CellValue = s.Lambda

            grigliaMat(nr, 0).Borders.Left = bordoGrigio220
            nr = nr + 1
        Next

        grigliaMat.ColWidths(2) = 120
        grigliaMat.ColWidths(3) = 120
        grigliaMat.ColWidths(1) = grigliaMat.GridBounds.Width - (grigliaMat.ColWidths(3) * 2) - grigliaMat.ColWidths(0)

        ' These numeric values are converted implicitly to text; Registra converts them back with
        ' CDbl.
        txtDiamIdraulico.Text = Strati.Diametro
        txtFattoreForma.Text = Strati.fattoreForma
        txtTemp.Text = Strati.Temperatura
        Call Calcola()
    End Sub

    Public Function Registra() As Boolean
        ' Controlla returns True as shown, so this check never stops the save.
        If Controlla() = False Then
            Return False
        End If

        ' The list is cleared before it is refilled, so any row that fails the numeric test below
        ' is dropped from Strati. The function still returns True.
        Strati.Clear()

        For i As Integer = 1 To grigliaMat.RowCount
            If IsNumeric(grigliaMat(i, 2).Text) And IsNumeric(grigliaMat(i, 3).Text) Then
                Dim s As New Archivi.CanneFumarie.MaterialeStrato
                ' A numeric Tag becomes IdDB and any other Tag becomes GUID. Rows added by
                ' AggiungiMateriale carry the picker's GUID, while rows loaded by Mostra have no
                ' Tag, so neither is set for them.
                If grigliaMat(i, 3).Tag IsNot Nothing Then
                    ''' Identificativo 
                    If IsNumeric(grigliaMat(i, 3).Tag.ToString) Then
                        s.IdDB = CType(grigliaMat(i, 3).Tag, Integer)
                    Else
                        s.GUID = CType(grigliaMat(i, 3).Tag, String)
                    End If
                End If
                s.Nome = grigliaMat(i, 1).Text
                s.Spessore = grigliaMat(i, 2).CellValue
                s.Lambda = grigliaMat(i, 3).CellValue

                Strati.Add(s)
            Else
                MsgBox(String.Format("Attenzione, lo strato {0} non è definito correttamente. Correggi i dati", i), MsgBoxStyle.Information, "Attenzione")
            End If
        Next

        ' There is no error handler here, so text that CDbl cannot convert raises an exception
        ' after Strati has already been refilled.
        Strati.Diametro = CDbl(txtDiamIdraulico.Text)
        Strati.fattoreForma = CDbl(txtFattoreForma.Text)
        Strati.Temperatura = CDbl(txtTemp.Text)
        ''' aggiorno i valore delle resistenza e spessore
        Call Calcola()

        Return True
    End Function
    Private Function Controlla() As Boolean
        Return True
    End Function

    Private Sub Calcola()
        On Error Resume Next
        Dim Rt As Double
        Dim S As Double


        ' A row counts only if both thickness and λ are numeric. S sums thickness in mm, and Rt
        ' sums thickness in m divided by λ. For example, 100 mm at λ 0.04 gives 2.5 and 5 mm at λ
        ' 50 gives 0.0001, so Rt = 2.5001 and S = 105.0.
        For i As Integer = 1 To grigliaMat.RowCount
            If IsNumeric(grigliaMat(i, 2).Text) And IsNumeric(grigliaMat(i, 3).Text) Then
                S = S + grigliaMat(i, 2).CellValue
                Rt = Rt + (((grigliaMat(i, 2).CellValue / 1000D) / grigliaMat(i, 3).CellValue))
            End If
        Next
        Strati.Rt = Rt
        Strati.S = S
        txtRt.Text = Rt.ToString("N5")
        txtS.Text = S.ToString("N1")
    End Sub

    Private Sub AggiungiMateriale()
        On Error Resume Next
        ' A material must be selected in the picker and have a non-empty name.
        If CtrMaterialiProspettoB51.Materiale Is Nothing OrElse CtrMaterialiProspettoB51.Materiale.Materiale = "" Then
            MsgBox("Seleziona un materiale", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If

        Dim nr As Integer = grigliaMat.RowCount + 1
        grigliaMat.RowCount = nr
        grigliaMat(nr, 1).Text = CtrMaterialiProspettoB51.Materiale.Materiale
        ' The picker's thickness is multiplied by 1000 for the mm column; for example, 0.05 is
        ' shown as "50.0".
        grigliaMat(nr, 2).Text = (CtrMaterialiProspettoB51.Materiale.spessore * 1000).ToString("N1")
        grigliaMat(nr, 3).Text = CtrMaterialiProspettoB51.Materiale.lambda
        grigliaMat(nr, 3).Tag = CtrMaterialiProspettoB51.Materiale.GUID

        grigliaMat(nr, 0).Borders.Left = bordoGrigio220
        ' The new row is not totalled here; the focus moves to its thickness cell and editing
        ' starts, and the totals update when that edit completes.
        grigliaMat.CurrentCell.MoveTo(nr, 2, CType(32, GridSetCurrentCellOptions))
        grigliaMat.CurrentCell.Activate(nr, 2, CType(8, GridSetCurrentCellOptions))

        grigliaMat.CurrentCell.BeginEdit(True)

    End Sub

    Private Sub Duplica()

    End Sub

    Private Function Elimina() As Boolean
        ' Row 0 is the header, so a current cell there (or before any selection) deletes nothing.
        If grigliaMat.CurrentCell.RowIndex <= 0 Then
            Return False
        End If
        Dim riga As Integer = CInt(grigliaMat.CurrentCell.RowIndex)
        ' Passing the same index as both bounds removes only the current row.
        grigliaMat.Rows.RemoveRange(riga, riga)
        Call Calcola()
        Return True
    End Function

    Private Sub Struttura_UpRiga()
        On Error Resume Next
        If grigliaMat.CurrentCell Is Nothing Then
            Exit Sub
        End If
        'determino la riga in cui mi trovo
        Dim riga As Integer = CInt(grigliaMat.CurrentCell.RowIndex)
        If riga <= 0 Then
            Exit Sub
        End If
        ' Row 1 is already first, so asking to move it up only plays a warning sound.
        If riga > 1 Then
            grigliaMat.Rows.MoveRange(riga, riga - 1)
            Call Calcola()
        Else
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        End If
    End Sub

    Private Sub Struttura_DownRiga()
        On Error Resume Next
        If grigliaMat.CurrentCell Is Nothing Then
            Exit Sub
        End If
        'determino la riga in cui mi trovo
        Dim riga As Integer = CInt(grigliaMat.CurrentCell.RowIndex)
        If riga <= 0 Then
            Exit Sub
        End If
        ' A blank name in the row below is taken as the end of the list, so the last row stays in
        ' place.
        If grigliaMat(riga + 1, 1).Text.Trim = "" Then
            Exit Sub
        End If
        grigliaMat.Rows.MoveRange(riga, riga + 1)
        Call Calcola()
    End Sub

    ''' <summary>
    ''' Double-clicking a material in the picker appends it just like the add button does.
    ''' </summary>
    Private Sub CtrMaterialiProspettoB51_DoubleClickMateriale() Handles CtrMaterialiProspettoB51.DoubleClickMateriale
        Call AggiungiMateriale()
    End Sub

    Private Sub CtrMaterialiProspettoB51_gotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrMaterialiProspettoB51.GotFocus
        RaiseEvent gotFocus(sender, e)
    End Sub

    Private Sub CtrMaterialiProspettoB51_lostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrMaterialiProspettoB51.LostFocus
        RaiseEvent lostFocus(sender, e)
    End Sub

    Private Sub grigliaMat_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grigliaMat.DragEnter
        ' Any dragged data is accepted on entry; DragOver decides whether the current cell follows
        ' the pointer.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub grigliaMat_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grigliaMat.DragOver
        On Error Resume Next
        e.Effect = DragDropEffects.All
        ' Only tree-node drags move the current cell, and only over data cells, where both row and
        ' column are above 0.
        If Not e.Data.GetDataPresent(GetType(DevComponents.AdvTree.Node)) Then
            Exit Sub
        End If
        ' Drag coordinates arrive in screen units, so they are converted to grid client
        ' coordinates before the row and column are looked up.
        Dim pscreen As Point = grigliaMat.PointToClient(New Point(e.X, e.Y))
        Dim row As Integer
        Dim col As Integer

        grigliaMat.PointToRowCol(pscreen, row, col)
        grigliaMat.PointToClient(pscreen)

        If row > 0 And col > 0 Then
            grigliaMat.CurrentCell.MoveTo(row, col, CType(2, GridSetCurrentCellOptions), True)
        End If


    End Sub

    Private Sub grigliaMat_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grigliaMat.DragDrop
        On Error Resume Next
        Dim pscreen As Point = grigliaMat.PointToClient(New Point(e.X, e.Y))
        Dim row As Integer
        Dim col As Integer
        grigliaMat.PointToRowCol(pscreen, row, col)
        e.Effect = DragDropEffects.None
        ' The drop appends the material currently selected in the picker at the end of the list,
        ' whatever the drop position or the dragged data.
        Call AggiungiMateriale()
    End Sub

End Class
End Namespace
