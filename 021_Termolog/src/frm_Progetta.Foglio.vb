' Drives the layer grid of the project form. It decides which toolbar buttons and panels are
' usable, limits what can be typed into the grid, and turns drag-and-drop from the material tree
' or list into inserted or replaced rows. Rows start at 1. Text in column 1 marks a filled layer,
' and a column 9 value of 0 on a filled row marks an adduttanza row, which cannot be edited or
' typed into. Drops, deletions and moves go through the Struttura_ helpers, most then rerun
' Calcolo_Calcola, set pModificato and call AbilitaTasti so the toolbar matches the current row.
' Structures for which Struttura_isVetro(True) holds follow extra rules for columns 10 and 11.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports RensaTra
Imports RensaTra.Controlli
Imports RensaTra.Grafica
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Bibliografia
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Impostazioni
Imports TERMOLOG.Calcolo
Imports TERMOLOG.ArchiviUI.Elementi
Imports TERMOLOG.Archivi.Opzioni
Imports System.Web
Imports System.Web.Services
Imports TERMOLOG.Archivi.ClGlobal
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti
Imports TERMOLOG.ArchiviUI

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Nothing changes without a current project. With SuperBonus on, the intervention panel is
    ''' shown, the automatic-check controls and the CC and Cip panels are hidden, and the Uprima
    ''' field follows SuperBonusProgettista. Otherwise only Panel_RelX is set: visible when
    ''' VisualizzaComeCERTIFICATORE is False and the general archive is in use.
    ''' </summary>
    Private Sub mostraNascondiPannelloVerifiche()
        On Error Resume Next
        If progettoCorrente IsNot Nothing Then
            If progettoCorrente.SuperBonus Then
                PanelIntervento.Visible = True
                Panel_RelX.Visible = False
                Panel_ChkVerifiche.Visible = True
                LabelUprima.Visible = progettoCorrente.SuperBonusProgettista
                txtboxUprima.Visible = progettoCorrente.SuperBonusProgettista
                PanelCC.Visible = False

                chkVerificheAutomatiche.Visible = False
                tipVerificheAuto.Visible = False
                PanelCip.Visible = False

                chkIntervento.Enabled = True
                lblisolamento.Enabled = True
                CmbIsolamento.Enabled = True
            Else
                Panel_RelX.Visible = (Not VisualizzaComeCERTIFICATORE) And LavoroSuArchivioGenerale
            End If
        End If

    End Sub
    ''' <summary>
    ''' The computo panel shows only outside the general archive, with a current project whose
    ''' global settings have both SuperBonusProgettista and CostiMiTE set. Struttura_isVetro hides
    ''' it in every case.
    ''' </summary>
    Private Sub mostraNascondiPannelloComputo()

        On Error Resume Next
        Dim mostra As Boolean = False
        If Not LavoroSuArchivioGenerale Then
            If progettoCorrente IsNot Nothing Then
                mostra = ClGlobal.prog.SuperBonusProgettista AndAlso ClGlobal.prog.CostiMiTE
            End If
        End If

        If Struttura_isVetro(True) Then
            mostra = False
        End If

        ExpandablePanelComputo.Visible = mostra
    End Sub
    ''' <summary>
    ''' With no row given, the current row is used. Header row 0 or below counts as empty. Otherwise
    ''' a row is empty when column 1 has no text.
    ''' </summary>
    Private Function isStratoVuoto(Optional ByVal riga As Integer = -1) As Boolean
        On Error Resume Next
        If riga = -1 Then riga = foglio.CurrentCell.RowIndex
        If riga <= 0 Then Return True
        Return foglio.Item(riga, 1).Text = ""
    End Function
    ''' <summary>
    ''' Needs text in column 1 and a numeric column 9 equal to 0. Rows at or below 0 and non-numeric
    ''' column 9 give False, so the neighbour checks in AbilitaTasti can pass row 0 harmlessly.
    ''' </summary>
    Private Function isAdduttanza(Optional ByVal riga As Integer = -1) As Boolean
        On Error Resume Next
        If riga = -1 Then riga = foglio.CurrentCell.RowIndex
        If riga <= 0 Then Return False
        If IsNumeric(foglio.Item(riga, 9).Text) Then
            Return foglio.Item(riga, 1).Text <> "" And foglio.Item(riga, 9).CellValue = 0
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Counterpart of isAdduttanza: a filled row whose numeric column 9 is not 0.
    ''' </summary>
    Private Function isMateriale(Optional ByVal riga As Integer = -1) As Boolean
        On Error Resume Next
        If riga = -1 Then riga = foglio.CurrentCell.RowIndex
        If riga <= 0 Then Return False
        If IsNumeric(foglio.Item(riga, 9).Text) Then
            Return foglio.Item(riga, 1).Text <> "" And foglio.Item(riga, 9).CellValue <> 0
        Else
            Return False
        End If
    End Function

    Private Sub foglio_CellClick(sender As Object, e As GridCellClickEventArgs) Handles foglio.CellClick
        AbilitaTasti()
    End Sub
    ''' <summary>
    ''' Button state comes from the current row and Struttura_dammiLastRow. Example with last row 5:
    ''' on row 5 butToolDopo and btnFind are off, on row 1 butToolPrima is off, and on row 0 delete
    ''' and insert are off.
    ''' </summary>
    Private Sub AbilitaTasti()
        On Error Resume Next
        Dim lastRiga As Integer = Struttura_dammiLastRow()
        butToolDopo.Enabled = If(foglio.CurrentCell.RowIndex = lastRiga, False, True)
        butToolElimina.Enabled = If(foglio.CurrentCell.RowIndex > 0 And foglio.CurrentCell.RowIndex <= lastRiga, True, False)
        butToolPrima.Enabled = If(foglio.CurrentCell.RowIndex = 1, False, True)
        btnEqv.Enabled = If(isStratoVuoto(), False, True)
        btnInverti.Enabled = True
        btnModifica.Enabled = If(isStratoVuoto(), False, True)
        butToolAggiungi.Enabled = If(foglio.CurrentCell.RowIndex > 0 And foglio.CurrentCell.RowIndex <= lastRiga, True, False)
        butToolDuplica.Enabled = isMateriale()
        ' btnFind copies butToolDopo before the adduttanza rules below narrow butToolDopo further.
        btnFind.Enabled = butToolDopo.Enabled

        ' On an adduttanza row, butToolDopo is also off on row 1 and butToolPrima on the last row.
        ' The neighbour checks below are then skipped.
        If isAdduttanza() Then
            butToolDopo.Enabled = butToolDopo.Enabled And foglio.CurrentCell.RowIndex <> 1
            butToolPrima.Enabled = butToolPrima.Enabled And foglio.CurrentCell.RowIndex <> lastRiga
            Exit Sub
        End If
        ' Material and empty rows lose butToolDopo when the next row is an adduttanza and
        ' butToolPrima when the previous one is. Example: a material on row 2 below an adduttanza
        ' on row 1 gets butToolPrima disabled.
        If isMateriale() Then
            butToolDopo.Enabled = butToolDopo.Enabled And Not isAdduttanza(foglio.CurrentCell.RowIndex + 1)
            butToolPrima.Enabled = butToolPrima.Enabled And Not isAdduttanza(foglio.CurrentCell.RowIndex - 1)
        ElseIf isStratoVuoto() Then
            butToolDopo.Enabled = butToolDopo.Enabled And Not isAdduttanza(foglio.CurrentCell.RowIndex + 1)
            butToolPrima.Enabled = butToolPrima.Enabled And Not isAdduttanza(foglio.CurrentCell.RowIndex - 1)
        End If
    End Sub

    ''' <summary>
    ''' Column 2 keeps only absolute values. Typing -12 passes 12 to Struttura_AggiornaRiga and then
    ''' writes 12 back into the cell. Empty text leaves the row alone.
    ''' </summary>
    Private Sub foglio_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles foglio.CurrentCellEditingComplete
        On Error Resume Next
        If foglio.CurrentCell.ColIndex = 2 Then
            Dim Testo = foglio.Item(foglio.CurrentCell.RowIndex, foglio.CurrentCell.ColIndex).Text
            If Testo = "" Then Exit Sub
            Dim r As Integer = foglio.CurrentCell.RowIndex
            Dim sp As Single = Math.Abs(CSng(Testo))
            Struttura_AggiornaRiga(r, sp, False)
            foglio.Item(foglio.CurrentCell.RowIndex, foglio.CurrentCell.ColIndex).Text = sp
        Else
            ' Glazed structures likewise make columns 10 and 11 positive and rerun the calculation
            ' at once.
            If Struttura_isVetro(True) AndAlso (foglio.CurrentCell.ColIndex = 10 Or foglio.CurrentCell.ColIndex = 11) Then
                foglio.Item(foglio.CurrentCell.RowIndex, foglio.CurrentCell.ColIndex).Text = Math.Abs(CSng(foglio.Item(foglio.CurrentCell.RowIndex, foglio.CurrentCell.ColIndex).Text))
                Calcolo_Calcola(False)

            End If
        End If
    End Sub

    ''' <summary>
    ''' For column 2, the grid's own error handling is cancelled and the resource message is shown.
    ''' Other columns keep the default behaviour.
    ''' </summary>
    Private Sub foglio_CurrentCellErrorMessage(sender As Object, e As GridCurrentCellErrorMessageEventArgs) Handles foglio.CurrentCellErrorMessage
        If foglio.CurrentCell.ColIndex = 2 Then
            e.Cancel = True
            MsgBox(My.Resources.E_necessario_inserire_un_valor9, MsgBoxStyle.Information, "TERMOLOG")
        End If
    End Sub

    ''' <summary>
    ''' Adduttanza rows (filled column 1, column 9 equal to 0) are locked against editing in every
    ''' column.
    ''' </summary>
    Private Sub foglio_CurrentCellStartEditing(sender As Object, e As CancelEventArgs) Handles foglio.CurrentCellStartEditing
        On Error Resume Next
        If foglio.Item(foglio.CurrentCell.RowIndex, 1).Text <> "" Then
            If foglio.Item(foglio.CurrentCell.RowIndex, 9).CellValue = 0 Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same lock as when editing starts: keys typed on adduttanza rows are discarded.
    ''' </summary>
    Private Sub foglio_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles foglio.CurrentCellKeyPress
        On Error Resume Next
        If foglio.Item(foglio.CurrentCell.RowIndex, 1).Text <> "" Then
            If foglio.Item(foglio.CurrentCell.RowIndex, 9).CellValue = 0 Then
                e.Handled = True
                Exit Sub
            End If
        End If

        ' Columns 29 and 30 take keystrokes unchanged.
        If foglio.CurrentCell.ColIndex = 29 Or foglio.CurrentCell.ColIndex = 30 Then
        ElseIf Struttura_isVetro(True) AndAlso (foglio.CurrentCell.ColIndex = 10 Or foglio.CurrentCell.ColIndex = 11) Then

            ' A '.' or ',' that is not Programma.Sep_Dec is swallowed, and Sep_Dec is appended to
            ' the editor text with the caret at the end. Example: with ',' as separator, typing
            ' '.' after 3 gives '3,'.
            If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
                If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                    pModificato = True
                    e.Handled = True

                    With CType(foglio.CurrentCell.Renderer, GridTextBoxCellRenderer)
                        .ControlText = .ControlText & Programma.Sep_Dec
                        .TextBox.SelectionStart = .TextBox.TextLength
                        .TextBox.SelectionLength = 1
                    End With
                End If
            End If
        Else

            'non ammetto testi nel foglio
            If foglio.CurrentCell.ColIndex = 2 Then
                ' In the remaining case only column 2 accepts typing, and only on a filled row
                ' whose column 9 is not 0. Any other column discards the key.
                If foglio.Item(foglio.CurrentCell.RowIndex, 1).Text = "" Then
                    e.Handled = True
                    Exit Sub
                Else
                    If foglio.Item(foglio.CurrentCell.RowIndex, 9).CellValue = 0 Then
                        e.Handled = True
                        Exit Sub
                    End If

                End If
                ' Same separator substitution as for the glazed columns, which also marks the
                ' structure modified.
                If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
                    If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                        pModificato = True
                        e.Handled = True

                        With CType(foglio.CurrentCell.Renderer, GridTextBoxCellRenderer)
                            .ControlText = .ControlText & Programma.Sep_Dec
                            .TextBox.SelectionStart = .TextBox.TextLength
                            .TextBox.SelectionLength = 1
                        End With
                    End If
                End If
            Else
                e.Handled = True
                Exit Sub

            End If
            ' Reached only for column 2 keys that were not rejected, so the toolbar follows the
            ' row being typed in.
            AbilitaTasti()
        End If
    End Sub

    Private Sub foglio_DragDrop(sender As Object, e As DragEventArgs) Handles foglio.DragDrop
        On Error Resume Next
        e.Effect = DragDropEffects.None
        Dim tag As Long
        Dim posizione As Point = foglio.PointToClient(New Point(e.X, e.Y))
        Dim row As Integer
        Dim col As Integer
        foglio.PointToRowCol(posizione, row, col)
        ' The material id comes from the dragged tree node's tag when p_SorgenteTree is set,
        ' otherwise from a ListViewItem's tag. An id of 0 or a material not found skips all
        ' insertion.
        If p_SorgenteTree Then
            If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
                tag = CInt(e.Data.GetData(GetType(DevComponents.AdvTree.Node)).tag)
            End If

        Else
            tag = CInt(e.Data.GetData(GetType(System.Windows.Forms.ListViewItem)).tag)
        End If


        If tag > 0 Then
            Dim mat As New Archivi.Elementi.Materiale
            mat.RetrieveFromId(nomeDb, tag, False)
            If mat.Id > 0 Then
                ' Glazed structures accept Nothing_, Aria and Gas silently. Any other material
                ' only raises a notice and is still inserted.
                If Struttura_isVetro(True) Then
                    If Not (mat.Tipo = Materiale.E_TIPO.Nothing_ Or mat.Tipo = Materiale.E_TIPO.Aria Or mat.Tipo = Materiale.E_TIPO.Gas) Then
                        MsgBox(String.Format("Attenzione, usando il materiale [{0}] il calcolo della trasmittanza dell'elemento vetrato sarà effettuato con la ISO 6946", mat.Nome), MsgBoxStyle.Information, My.Resources.Attenzione)
                    End If
                End If

                ' Drops below the last filled row count as drops on it.
                If row > Struttura_dammiLastRow() Then row = Struttura_dammiLastRow()
                Dim primaAdduttanza As Boolean = False
                Dim ultimaAdduttanza As Boolean = False
                Dim sostituzione As Boolean = False
                ' For Nothing_ materials, a drop on a row whose column 9 is 0 replaces that row.
                ' On an inner material row it is refused when both end rows already hold one. On a
                ' last row that is not yet an adduttanza, it goes after it. Example: last row 6
                ' holds a material and the drop lands on row 6, so row becomes 7 and nothing is
                ' replaced.
                If mat.Tipo = Archivi.Elementi.Materiale.E_TIPO.Nothing_ Then 'adduttanza
                    If foglio.Item(1, 1).Text <> "" Then
                        If foglio.Item(1, 9).CellValue = 0 Then
                            primaAdduttanza = True
                        End If
                    End If

                    If foglio.Item(Struttura_dammiLastRow, 1).Text <> "" Then
                        If foglio.Item(Struttura_dammiLastRow, 9).CellValue = 0 Then
                            ultimaAdduttanza = True
                        End If
                    End If

                    If foglio.Item(row, 9).CellValue = 0 Then
                        sostituzione = True
                    ElseIf row <> 1 And row <> Struttura_dammiLastRow Then
                        If primaAdduttanza And ultimaAdduttanza Then
                            MsgBox(My.Resources.Hai_già_inserito_le_adduttanze, MsgBoxStyle.Information, My.Resources.Attenzione)
                            Exit Sub
                        End If

                    End If

                    If row = Struttura_dammiLastRow And Not ultimaAdduttanza Then
                        row = Struttura_dammiLastRow + 1
                    End If
                Else
                    ' Other materials replace the target by default. They go to the next row
                    ' instead when the target is an adduttanza on row 1, when its column 9 equals
                    ' E_TIPO.Adduttanza, or, for any row with column 9 text, when the structure is
                    ' a Pavimento and VERSO_DaStringaAEnum gives 1.
                    sostituzione = True
                    If row = 1 And foglio.Item(row, 1).Text <> "" Then
                        If foglio.Item(row, 9).CellValue = 0 Then
                            row = row + 1
                            sostituzione = False
                        End If

                    ElseIf foglio.Item(row, 9).Text <> "" Then
                        If foglio.Item(row, 9).CellValue = Archivi.Elementi.Materiale.E_TIPO.Adduttanza Then
                            sostituzione = False
                            row = row + 1
                        End If
                        If cmbTipo.Text = "Pavimento" AndAlso ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = 1 Then
                            sostituzione = False
                            row = row + 1
                        End If
                    End If
                    ' A drop on the last row never replaces an adduttanza sitting there: the
                    ' replacement flag is cleared.
                    If row = Struttura_dammiLastRow() And foglio.Item(row, 1).Text <> "" Then
                        If foglio.Item(row, 9).CellValue = 0 Then
                            sostituzione = False
                        End If
                    End If
                End If
                ' Drops on the header row land on row 1.
                If row <= 0 Then row = 1
                ' The replacement flag is cleared when btnSost_Sost is checked or when exactly one
                ' of Control, Shift or Alt is held. ModifierKeys must equal a single key, so held
                ' combinations leave the flag as it is.
                If (sostituzione And btnSost_Sost.Checked) OrElse (sostituzione And (System.Windows.Forms.Control.ModifierKeys = Keys.Control Or System.Windows.Forms.Control.ModifierKeys = Keys.Shift Or System.Windows.Forms.Control.ModifierKeys = Keys.Alt)) Then

                    sostituzione = False
                End If
                Materiale_Aggiungi(row, mat, sostituzione, True)
                ' For materials whose Tipo is not 0, the row is refreshed from its column 2 value.
                ' After the recalculation, column 2 of that row is opened for editing so the value
                ' can be typed straight away.
                If mat.Tipo <> 0 Then
                    If IsNumeric(foglio.Item(row, 2).Text) Then
                        Struttura_AggiornaRiga(row, foglio.Item(row, 2).CellValue, True)
                    End If
                End If
                Calcolo_Calcola(False)
                If mat.Tipo <> 0 Then
                    foglio.CurrentCell.MoveTo(row, 2, CType(32, GridSetCurrentCellOptions))
                    foglio.CurrentCell.Activate(row, 2, CType(8, GridSetCurrentCellOptions))
                    foglio.CurrentCell.BeginEdit(True)
                End If
                foglio.Focus()

            End If
        End If
        ' Runs even when nothing was inserted, so every drop marks the structure modified and
        ' calls Struttura_SistemaRighe.
        pModificato = True
        Struttura_SistemaRighe()
    End Sub

    Private Sub foglio_DragEnter(sender As Object, e As DragEventArgs) Handles foglio.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    ''' <summary>
    ''' Only tree nodes give feedback. The current cell follows the pointer, and the material id is
    ''' the node name without its first character (a name "M42" gives 42). Sostituisco returning
    ''' True shows Move, otherwise Copy.
    ''' </summary>
    Private Sub foglio_DragOver(sender As Object, e As DragEventArgs) Handles foglio.DragOver
        On Error Resume Next
        If Not e.Data.GetDataPresent(GetType(DevComponents.AdvTree.Node)) Then Exit Sub
        Dim posizione As Point = foglio.PointToClient(New Point(e.X, e.Y))
        Dim row As Integer
        Dim col As Integer
        foglio.PointToRowCol(posizione, row, col)
        posizione = foglio.PointToClient(posizione)
        Dim sost As Boolean
        ' A pointer over headers or outside the cells shows no drop.
        If row > 0 And col > 0 Then
            foglio.CurrentCell.MoveTo(row, col, CType(4, GridSetCurrentCellOptions), True)
            Dim str As String = e.Data.GetData(GetType(DevComponents.AdvTree.Node)).name
            Dim mDrag As New TERMOLOG.Archivi.Elementi.Materiale
            mDrag.RetrieveFromId(nomeDb, CInt(str.Substring(1)), False)
            Dim tag As Integer = mDrag.Tipo
            If Sostituisco(row, tag, sost, e.KeyState) = True Then
                e.Effect = DragDropEffects.Move

            Else
                e.Effect = DragDropEffects.Copy
            End If
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    ''' <summary>
    ''' Shortcuts: Ctrl+D clicks btnDuplica, Shift+F12 and Ctrl+N save (Ctrl+N then starts a new
    ''' structure), and Ctrl+G clicks btnVERIFICA. Ctrl+Y and Delete remove the current row. +, -
    ''' and Insert click the move and add buttons. F5 and Return do nothing here.
    ''' </summary>
    Private Sub foglio_KeyDown(sender As Object, e As KeyEventArgs) Handles foglio.KeyDown
        Select Case e.KeyCode
            Case Keys.D
                If e.Control Then btnDuplica.RaiseClick(eEventSource.Keyboard)
            Case Keys.F5
            Case Keys.F12
                If e.Shift Then btnSalva.RaiseClick(eEventSource.Keyboard)
            Case Keys.Y
                If e.Control Then
                    Struttura_DeleteRiga(foglio.CurrentCell.RowIndex)

                End If
            Case Keys.Add
                butToolDopo.RaiseClick(eEventSource.Keyboard)
            Case Keys.Subtract
                butToolPrima.RaiseClick(eEventSource.Keyboard)
            Case Keys.Insert
                butToolAggiungi.RaiseClick(eEventSource.Keyboard)
            Case Keys.G
                If e.Control Then btnVERIFICA.RaiseClick(eEventSource.Keyboard)
            Case Keys.N
                If e.Control Then
                    btnSalva.RaiseClick(eEventSource.Keyboard)
                    Struttura_Nuova()
                End If
            ' Only Delete marks the structure modified and stops further handling of the key.
            ' Ctrl+Y deletes without either.
            Case Keys.Delete
                Struttura_DeleteRiga(foglio.CurrentCell.RowIndex)
                pModificato = True
                e.Handled = True
            ' PageUp moves five rows only when the target stays above header row 0, so from row 5
            ' the cursor stays put.
            Case Keys.PageUp
                If foglio.CurrentCell.RowIndex - 5 > 0 Then
                    foglio.CurrentCell.MoveTo((foglio.CurrentCell.RowIndex - 5), foglio.CurrentCell.ColIndex)
                End If
            Case Keys.PageDown
                foglio.CurrentCell.MoveTo((foglio.CurrentCell.RowIndex + 5), foglio.CurrentCell.ColIndex)
            Case Keys.Return


        End Select
    End Sub
    ''' <summary>
    ''' Deletion is followed by a full recalculation and a toolbar refresh, since the rows around
    ''' the current one have changed.
    ''' </summary>
    Private Sub butToolElimina_Click(sender As Object, e As EventArgs) Handles butToolElimina.Click
        On Error Resume Next
        If foglio.CurrentCell.RowIndex = 0 Then
            Struttura_DeleteRiga(0)
        Else
            Struttura_DeleteRiga(foglio.CurrentCell.RowIndex)
        End If
        Calcolo_Calcola(False)
        pModificato = True
        AbilitaTasti()
    End Sub

    ''' <summary>
    ''' Adding and duplicating mark the structure modified but do not recalculate or refresh the
    ''' buttons here.
    ''' </summary>
    Private Sub butToolAggiungi_Click(sender As Object, e As EventArgs) Handles butToolAggiungi.Click
        Struttura_AddRiga(foglio.CurrentCell.RowIndex)
        pModificato = True
    End Sub
    Private Sub butToolDuplica_Click(sender As Object, e As EventArgs) Handles butToolDuplica.Click
        Struttura_DuplicaRiga(foglio.CurrentCell.RowIndex)
        pModificato = True
    End Sub

    ''' <summary>
    ''' Moving changes which rows neighbour the current one, so AbilitaTasti re-evaluates the
    ''' adduttanza limits.
    ''' </summary>
    Private Sub butToolPrima_Click(sender As Object, e As EventArgs) Handles butToolPrima.Click
        Struttura_UpRiga()
        pModificato = True
        AbilitaTasti()
    End Sub

    Private Sub butToolDopo_Click(sender As Object, e As EventArgs) Handles butToolDopo.Click
        Struttura_DownRiga()
        pModificato = True
        AbilitaTasti()
    End Sub


End Class
