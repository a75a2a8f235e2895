' Provides a user control for the elements attached to a window: up to four thermal-bridge rows in
' a Syncfusion grid, plus one box above the window and one wall below it, each chosen from a combo
' box with width and height fields. MostraAssociazioni loads istanzaFinestra.Finestre_Associazioni
' into these controls, ControllaCampi validates the grid, and registraAssociazioni rebuilds the
' list from the controls. The host must set istanzaFinestra, nomeDB and Perimetro before calling
' them. Combo lists are built from the project's structure table by GetCassonetti and refilled
' after every search or design dialog, restoring the previous choice by its text. Edits raise
' Modificato, and the two overloads of DisegnaAssociazioni and getDeltaH turn the attached
' elements into drawn rectangles and added heights, either from the live controls or from a saved
' window object.
Imports TERMOLOG.Archivi

Imports Syncfusion.Windows.Forms.Grid
Imports System.Data.SqlServerCe

Partial Public Class ctrFinestreAssociazioni
    Private Const chiavePARETE As String = "&&&SE"
    Private Const chiavePONTE As String = "&&&P"
    Private Const chiaveCASSONETTO As String = "&&&SK"

    Private Const tbOPACA As String = "KS"
    Private Const tbPRECALCOLATA As String = "KZ"
    ''' <summary>
    ''' Prefix for tree node names built in StruttureDD_MostraAlbero, followed by the bridge
    ''' structure's id.
    ''' </summary>
    Private Const tbPONTE As String = "KT"
    ''' <summary>
    ''' Names the six grid columns; the handlers index the same columns with literal numbers.
    ''' Columns 4 to 6 are hidden, and 5 and 6 hold the structure type and id that
    ''' registraAssociazioni_SingolaGriglia reads back.
    ''' </summary>
    Private Enum E_COLONNA_ASSOCIAZIONI
        E_POSIZIONE = 1
        E_DESCRIZIONE = 2
        E_L = 3
        E_H = 4
        E_TIPOSTRU = 5
        E_IDSTRU = 6

    End Enum
    ''' <summary>
    ''' Font shared by every tree node that StruttureDD_MostraAlbero creates.
    ''' </summary>
    Dim fntRegular As New Font("Tahoma", 8, FontStyle.Regular)

    ''' <summary>
    ''' Default heights in metres for a newly chosen box and under-window wall, loaded by
    ''' getHCassonetto and written into the height fields by cmbCassonetto_SelectedIndexChanged.
    ''' </summary>
    Private pHCassonetto, pHSottoFinestra As Double

    ' Usato da frmFINESTRE per propagare la modifica
    Public Event Modificato()

    Public Property istanzaFinestra As Archivi.Elementi.Finestra
    Public Property nomeDB As String
    ''' <summary>
    ''' Length in metres that auto mode splits evenly among the bridge rows, and that ControllaCampi
    ''' compares against the sum of the manual widths.
    ''' </summary>
    Public Property Perimetro As Double
    ''' <summary>
    ''' When true, ControllaCampi skips the check that the manual widths add up to Perimetro.
    ''' </summary>
    Public Property Duplicazione As Boolean

    ''' <summary>
    ''' InitForm touches the designer's controls, so it can only run after InitializeComponent.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    ''' <summary>
    ''' In auto mode the box width is pushed in through AggiornaLCassonetto, so the field is locked
    ''' against manual input.
    ''' </summary>
    Private Sub chkAutoCassonetoo_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoCassonetoo.CheckedChanged
        Me.txtLCassonetto.Enabled = Not chkAutoCassonetoo.Checked
    End Sub

    Private Sub chkAutoSottoFinestra_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoSottoFinestra.CheckedChanged
        Me.txtLSottofinestra.Enabled = Not chkAutoSottoFinestra.Checked
    End Sub

    ''' <summary>
    ''' Switches every grid row's width cell between a read-only display ("Static"), used when
    ''' widths are computed, and an editable text box. Rows run from 1 to RowCount because row 0 is
    ''' the header.
    ''' </summary>
    Private Sub btnLAuto_Click(sender As Object, e As EventArgs) Handles btnLAuto.Click
        On Error Resume Next

        Dim j As Integer
        For j = 1 To GridElementiSopra.RowCount
            Me.GridElementiSopra(j, 3).CellType = IIf(btnLAuto.Checked, "Static", "TextBox")
        Next j
    End Sub
    ''' <summary>
    ''' Fills a grid row when a drop-down closes. A new position writes a default width into column
    ''' 3, and a new bridge name fills the rest of the row.
    ''' </summary>
    Private Sub GridElementiSopra_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles GridElementiSopra.CurrentCellCloseDropDown
        On Error Resume Next
        ' A cancelled or dismissed drop-down leaves the row as it was.
        If e.PopupCloseType = Syncfusion.Windows.Forms.PopupCloseType.Canceled OrElse e.PopupCloseType = Syncfusion.Windows.Forms.PopupCloseType.Deactivated Then
            Exit Sub
        End If

        ' The ColIndex value is the column being edited: 1 is the position list and 2 is the
        ' bridge list.
        Select Case Me.GridElementiSopra.CurrentCell.Renderer.ColIndex
            Case 1: ' Posizione
                ' The integer cases match the indexes that posizioneDaStringaAIndex returns for
                ' the position texts listed in MettiCombo.
                Select Case (posizioneDaStringaAIndex(Me.GridElementiSopra.CurrentCell.Renderer.ControlText))
                    Case 0 ' Davanzale
                        ' Window geometry is divided by 100 to give the metre value shown under
                        ' the "L [m]" header; for example, a width of 120 gives 1.20.
                        Me.GridElementiSopra.Item(Me.GridElementiSopra.CurrentCell.Renderer.RowIndex, 3).CellValue = Math.Round(istanzaFinestra.primoGeometria.Larghezza / 100, 2)

                    Case 1 ' Altro
                    Case 2 ' Mazzette
                        ' For the side reveals the two heights are summed, and a single height is
                        ' doubled when Altezza2 is zero. For example, Altezza 140 with Altezza2 0
                        ' gives 280 / 100 = 2.80.
                        Dim comp As Double = 0
                        If istanzaFinestra.primoGeometria.Altezza2 <> 0 Then
                            comp += istanzaFinestra.primoGeometria.Altezza
                            comp += istanzaFinestra.primoGeometria.Altezza2
                        Else
                            comp = istanzaFinestra.primoGeometria.Altezza * 2
                        End If
                        comp /= 100
                        Me.GridElementiSopra.Item(Me.GridElementiSopra.CurrentCell.Renderer.RowIndex, 3).CellValue = Math.Round(comp, 2)
                    Case 3  ' perimetro
                        Me.GridElementiSopra.Item(Me.GridElementiSopra.CurrentCell.Renderer.RowIndex, 3).CellValue = Math.Round(istanzaFinestra.primoGeometria.PerimetroEsterno / 100, 2)
                    Case 4  ' architrave
                        Me.GridElementiSopra.Item(Me.GridElementiSopra.CurrentCell.Renderer.RowIndex, 3).CellValue = Math.Round(istanzaFinestra.primoGeometria.Larghezza / 100, 2)

                End Select
            Case 2 ' descrizione
                Dim st As String = Me.GridElementiSopra.CurrentCell.Renderer.ControlText

                ' The combo text has the form "Name [U = x]" as built in MettiCombo. With no "["
                ' the text cannot be matched to a bridge, so nothing is done.
                Dim i As Integer = st.LastIndexOf("[")
                If i = -1 Then
                    Exit Sub
                End If
                ' Cuts at one character before the last "[" so the separating space is dropped
                ' too: "Ponte A [U = 0.120]" has "[" at index 8 and becomes "Ponte A".
                st = st.Substring(0, i - 1)
                StrutturaInGriglia_Associazioni(GridElementiSopra, st, GridElementiSopra.CurrentCell.RowIndex)
        End Select

    End Sub

    ''' <summary>
    ''' Copies the attachments of the window chosen in cmbSerramenti into this window, after asking
    ''' for confirmation. If the chosen window has no attachments, nothing happens.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        If cmbSerramenti.SelectedIndex < 0 Then
            Exit Sub
        End If

        Dim id As Integer = CType(cmbSerramenti.SelectedItem, Strumenti.clElementoCombo).Id
        Dim finestra As New Archivi.Elementi.Finestra(nomeDB, prog, folderTemp)
        finestra.RetrieveFromId(nomeDB, id, Nothing)
        ' The question is asked only when there is something to copy, because the copy replaces
        ' this window's whole attachment list.
        If finestra.Finestre_Associazioni.Count > 0 Then
            If MsgBox(My.Resources.Resources.Attenzione_proseguendo_perdera, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then
                Exit Sub
            End If
            Me.istanzaFinestra.Finestre_Associazioni = finestra.Finestre_Associazioni
            ' Copied lengths belong to the source window, so each one is recomputed from this
            ' window's geometry. Each element is read out, changed and written back by index.
            For i As Integer = 0 To Me.istanzaFinestra.Finestre_Associazioni.Count - 1
                With istanzaFinestra.Finestre_Associazioni(i)
                    Dim associazione As Archivi.Elementi.Finestra.E_ASSOCIAZIONE = istanzaFinestra.Finestre_Associazioni(i)
                    ' Select Case
                    Select Case .Tipo
                        Case 4  ' architrave
                            ' Tipo 4 entries are the grid's bridge rows, and they take the
                            ' external perimeter; boxes and under-window walls take the window
                            ' width. For example, PerimetroEsterno 480 gives 4.80.
                            associazione.Lunghezza = istanzaFinestra.primoGeometria.PerimetroEsterno / 100

                        Case Else
                            associazione.Lunghezza = istanzaFinestra.primoGeometria.Larghezza / 100
                    End Select
                    Me.istanzaFinestra.Finestre_Associazioni(i) = associazione
                End With
            Next i
            ' Redisplays the new list through the same path used for a saved window.
            Me.MostraAssociazioni()
        End If
    End Sub

    ''' <summary>
    ''' Shared by both combos. Index 0 is always "Nessuna struttura" (inserted by GetCassonetti), so
    ''' a selection above 0 enables the size fields. The width stays locked while its auto check box
    ''' is set.
    ''' </summary>
    Private Sub cmbCassonetto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCassonetto.SelectedIndexChanged, cmbSottoFinestra.SelectedIndexChanged
        On Error Resume Next
        Me.txtLCassonetto.Enabled = cmbCassonetto.SelectedIndex > 0 And Not Me.chkAutoCassonetoo.Checked
        Me.txtHCassonetto.Enabled = cmbCassonetto.SelectedIndex > 0

        Me.txtLSottofinestra.Enabled = cmbSottoFinestra.SelectedIndex > 0 And Not Me.chkAutoSottoFinestra.Checked
        Me.txtHSottofinestra.Enabled = cmbSottoFinestra.SelectedIndex > 0
        ' Only the combo that raised the event gets its sizes reset: width from the window
        ' (divided by 100) and height from the defaults loaded by getHCassonetto.
        If sender Is Me.cmbCassonetto Then
            Me.txtLCassonetto.Value = istanzaFinestra.primoGeometria.Larghezza / 100
            Me.txtHCassonetto.Value = pHCassonetto
        End If
        If sender Is Me.cmbSottoFinestra Then
            Me.txtLSottofinestra.Value = istanzaFinestra.primoGeometria.Larghezza / 100
            Me.txtHSottofinestra.Value = pHSottoFinestra
        End If
        RaiseEvent Modificato()
    End Sub

    Private Sub GridElementiSopra_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles GridElementiSopra.CurrentCellEditingComplete
        RaiseEvent Modificato()
    End Sub

    Private Sub txtLCassonetto_ValueChanged(sender As Object, e As EventArgs) Handles txtLCassonetto.ValueChanged, txtHCassonetto.ValueChanged, txtLSottofinestra.ValueChanged, txtHSottofinestra.ValueChanged
        RaiseEvent Modificato()
    End Sub

    ''' <summary>
    ''' After the structure browser closes, the project structures are reloaded and the combo is
    ''' refilled. Refilling resets the selection to index 0, so the earlier text is saved first and
    ''' then restored.
    ''' </summary>
    Private Sub btnCerca_cassonetto_Click(sender As Object, e As EventArgs) Handles btnCerca_cassonetto.Click
        On Error Resume Next
        Dim loDiFinestra As New frmView(nomeDB, ClGlobal.edificio, prog, frmView.ETIPOSTRUTTURA.OPACA_CASSONETTO, Nothing, folderTemp)
        loDiFinestra.ShowDialog()
        loDiFinestra = Nothing
        clDati.AggiornaStrutture(folderTemp, prog, Nothing)
        Dim selez As String = Me.cmbCassonetto.Text
        riempicomboCassonetti()
        If selez <> "" Then
            Me.cmbCassonetto.Text = selez

        End If

    End Sub

    ''' <summary>
    ''' Opens the structure designer for a new box. If it saved or deleted something, the item whose
    ''' text starts with the designer's name plus " [U = " (the item format from GetCassonetti) is
    ''' selected, which overrides the restored text.
    ''' </summary>
    Private Sub btnNuovo_cassonetto_Click(sender As Object, e As EventArgs) Handles btnNuovo_cassonetto.Click
        On Error Resume Next
        Dim loDiFinestra As New frm_Progetta(folderTemp, 0, "Cassonetto", nomeDB, prog, Nothing, False, Nothing, False, Nothing, "", "")
        loDiFinestra.ShowDialog()
        clDati.AggiornaStrutture(folderTemp, prog, Nothing)
        Dim selez As String = Me.cmbCassonetto.Text
        riempicomboCassonetti()
        If selez <> "" Then
            Me.cmbCassonetto.Text = selez
        End If

        If loDiFinestra.HoRegistrato_Cancellato_Qualcosa Then
            For j As Integer = 0 To cmbCassonetto.Items.Count - 1
                If CType(cmbCassonetto.Items(j), Strumenti.clElementoCombo).Text.StartsWith(loDiFinestra.txtNome.Text & " [U = ") Then
                    cmbCassonetto.SelectedIndex = j
                    Exit For
                End If
            Next
        End If
        loDiFinestra = Nothing

    End Sub
    ''' <summary>
    ''' Returns the id of the selected box (when cassonetto is true) or under-window wall. It
    ''' returns 0 for "Nessuna struttura" or no selection, and negative values for the two synthetic
    ''' boxes that GetCassonetti adds.
    ''' </summary>
    Private Function getId(cassonetto As Boolean) As Integer
        On Error Resume Next
        Dim toReturn As Integer
        Dim k As Strumenti.clElementoCombo

        If cassonetto Then
            If Me.cmbCassonetto.SelectedIndex <= 0 Then
                Return 0
            End If

            k = cmbCassonetto.SelectedItem
        Else
            If Me.cmbSottoFinestra.SelectedIndex <= 0 Then
                Return 0
            End If

            k = Me.cmbSottoFinestra.SelectedItem
        End If
        toReturn = k.Id
        Return toReturn
    End Function

    ''' <summary>
    ''' Opens the designer on the selected box. Because getId returns 0 or less for "Nessuna
    ''' struttura" and for the synthetic boxes, those cannot be opened for editing.
    ''' </summary>
    Private Sub btnModifica_cassonetto_Click(sender As Object, e As EventArgs) Handles btnModifica_cassonetto.Click
        On Error Resume Next

        Dim loDiFinestra As New frm_Progetta(folderTemp, 0, "Cassonetto", nomeDB, prog, Nothing, False, Nothing, False, Nothing, "", "")
        Dim opaca As Archivi.Elementi.Opaca = New Archivi.Elementi.Opaca

        loDiFinestra.IDStruttura = getId(True)
        If loDiFinestra.IDStruttura <= 0 Then
            GoTo esci
        End If

        loDiFinestra.ShowDialog()
        clDati.AggiornaStrutture(folderTemp, prog, Nothing)
        Dim selez As String = Me.cmbCassonetto.Text
        riempicomboCassonetti()
        If selez <> "" Then
            Me.cmbCassonetto.Text = selez

        End If
        If loDiFinestra.HoRegistrato_Cancellato_Qualcosa Then
            For j As Integer = 0 To cmbCassonetto.Items.Count - 1
                If CType(cmbCassonetto.Items(j), Strumenti.clElementoCombo).Text.StartsWith(loDiFinestra.txtNome.Text & " [U = ") Then
                    cmbCassonetto.SelectedIndex = j
                    Exit For
                End If
            Next
        End If

esci:
        loDiFinestra = Nothing

    End Sub

    ''' <summary>
    ''' Same as btnCerca_cassonetto_Click, but browses walls and refills the under-window list.
    ''' </summary>
    Private Sub btnCerca_sottofinestra_Click(sender As Object, e As EventArgs) Handles btnCerca_sottofinestra.Click
        On Error Resume Next
        Dim loDiFinestra As New frmView(nomeDB, ClGlobal.edificio, prog, frmView.ETIPOSTRUTTURA.OPACA_PARETE, Nothing, folderTemp)
        loDiFinestra.ShowDialog()
        loDiFinestra = Nothing
        clDati.AggiornaStrutture(folderTemp, prog, Nothing)
        Dim selez As String = Me.cmbSottoFinestra.Text
        riempicomboSottoFinestra()
        If selez <> "" Then
            Me.cmbSottoFinestra.Text = selez
        End If

    End Sub

    ''' <summary>
    ''' Lets the user choose between a precalculated wall and a designed one before opening the
    ''' matching form. The user may cancel the choice dialog, and then nothing is opened.
    ''' </summary>
    Private Sub btnNuovo_sottofinestra_Click(sender As Object, e As EventArgs) Handles btnNuovo_sottofinestra.Click
        On Error Resume Next

        Dim loDiChoice As New frm_PrecalcolataOOpaca
        Dim loDiFinestra As frm_Progetta = Nothing
        Dim procalcolata As frm_Precalcolate = Nothing

        If loDiChoice.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        ' Only the designer path leaves loDiFinestra set. A wall created through the precalculated
        ' form is therefore not selected automatically; only the previous text is restored.
        If loDiChoice.RadioPrecalcolata.Checked Then
            procalcolata = New frm_Precalcolate(0, False, Nothing, False, Nothing, frmTermolog.E_QUALE_STRUTTURA.E_PARETE, -1, "")
            procalcolata.ShowDialog()

        Else
            loDiFinestra = New frm_Progetta(folderTemp, 0, "Parete", nomeDB, prog, Nothing, False, Nothing, False, Nothing, "", "")
            loDiFinestra.ShowDialog()
        End If
        clDati.AggiornaStrutture(folderTemp, prog, Nothing)
        Dim selez As String = Me.cmbSottoFinestra.Text
        riempicomboSottoFinestra()
        If selez <> "" Then
            Me.cmbSottoFinestra.Text = selez
        End If
        If loDiFinestra IsNot Nothing AndAlso loDiFinestra.HoRegistrato_Cancellato_Qualcosa Then
            For j As Integer = 0 To cmbSottoFinestra.Items.Count - 1
                If CType(cmbSottoFinestra.Items(j), Strumenti.clElementoCombo).Text.StartsWith(loDiFinestra.txtNome.Text & " [U = ") Then
                    cmbSottoFinestra.SelectedIndex = j
                    Exit For
                End If
            Next
        End If

        loDiFinestra = Nothing
        procalcolata = Nothing
    End Sub

    ''' <summary>
    ''' Opens the designer on the selected under-window wall. A non-positive id (no wall selected)
    ''' skips straight to the exit.
    ''' </summary>
    Private Sub btnModifica_sottofinestra_Click(sender As Object, e As EventArgs) Handles btnModifica_sottofinestra.Click
        On Error Resume Next
        Dim loDiFinestra As New frm_Progetta(folderTemp, 0, "Parete", nomeDB, prog, Nothing, False, Nothing, True, Nothing, "", "")
        Dim opaca As Archivi.Elementi.Opaca = New Archivi.Elementi.Opaca

        loDiFinestra.IDStruttura = getId(False)
        If loDiFinestra.IDStruttura <= 0 Then
            GoTo esci
        End If
        opaca.Id = loDiFinestra.IDStruttura
        loDiFinestra.ShowDialog()
        clDati.AggiornaStrutture(folderTemp, prog, Nothing)
        Dim selez As String = Me.cmbSottoFinestra.Text
        riempicomboSottoFinestra()
        If selez <> "" Then
            Me.cmbSottoFinestra.Text = selez
        End If
        If loDiFinestra.HoRegistrato_Cancellato_Qualcosa Then
            For j As Integer = 0 To cmbSottoFinestra.Items.Count - 1
                If CType(cmbSottoFinestra.Items(j), Strumenti.clElementoCombo).Text.StartsWith(loDiFinestra.txtNome.Text & " [U = ") Then
                    cmbSottoFinestra.SelectedIndex = j
                    Exit For
                End If
            Next
        End If

esci:
        loDiFinestra = Nothing

    End Sub

    Private Sub trv_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles trvStruR.ItemDrag
        ' Selects the node under the mouse pointer to indicate it is being
        ' dragged.

        ' Selects the  node before dragging operation. This is optional, use of this will be used when user initiate the drag and drop func
        trvStruR.SelectedNode = e.Item

        ' Refreshes treeview display to ensure that the drag node is
        ' selected.
        trvStruR.Refresh()
        ' Begins the dragging operation.
        Me.DoDragDrop((e.Item), System.Windows.Forms.DragDropEffects.Copy)

    End Sub 'trv_ItemDrag

    Private Sub trv_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles trvStruR.DragEnter
        ' Checks to ensure that the drop is of type TreeNode, otherwise drop is
        ' not allowed.
        If (e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True)) Then
            ' Drop is allowed.
            e.Effect = System.Windows.Forms.DragDropEffects.Copy
        Else
            ' Drop is not allowed.
            e.Effect = System.Windows.Forms.DragDropEffects.None
        End If
    End Sub 'trv_DragEnter

    Private Sub trv_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles trvStruR.DragOver
        ' Checks to ensure that the drop is of type TreeNode, otherwise drop is
        ' not allowed.
        If (e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True)) Then
        Else
            ' Drop is not allowed.

        End If
    End Sub 'trv_DragOver

    ''' <summary>
    ''' Enables the delete and move buttons only on a filled row. StrutturaInGriglia_Associazioni
    ''' and MostraAssociazioni always write column 4 ("-") and column 5 (type), so text in both
    ''' marks a stored bridge.
    ''' </summary>
    Private Sub GridElementiSopra_GridElementiSotto_CellClick(sender As Object, e As GridCellClickEventArgs) Handles GridElementiSopra.CellClick
        On Error Resume Next
        Dim gd As GridControl = CType(Me.GridElementiSopra, GridControl)

        Dim riga As Integer = gd.CurrentCell.RowIndex

        If (gd(riga, 4).Text <> "" And gd(riga, 5).Text <> "") Then
            Me.butElimina_Associazione.Enabled = True
            ' Up is allowed from row 2 onward. Down is allowed on every row except the last of
            ' RowCount (4 after PulisciGrigliaAssociazioni).
            Me.btnPrima.Enabled = (gd.CurrentCell.RowIndex - 1) > 0
            Me.btnDopo.Enabled = gd.CurrentCell.RowIndex <> gd.RowCount
        Else
            Me.butElimina_Associazione.Enabled = False
            Me.btnDopo.Enabled = False
            Me.btnPrima.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' In every column after the position list, a "." or "," typed while editing is replaced by the
    ''' system decimal separator. For example, with "," as the separator, typing "." appends ",".
    ''' </summary>
    Private Sub GridElementiSopra_GridElementiSotto_CurrentCellKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles GridElementiSopra.CurrentCellKeyPress
        On Error Resume Next
        Dim gd As GridControl = CType(sender, GridControl)

        If (gd.CurrentCell.ColIndex > 1) Then
            If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
                ' If the key already is the separator, normal key handling inserts it, so the
                ' handler steps aside.
                If Asc(e.KeyChar.ToString()) = Asc(Trim(Strumenti.Programma.Sep_Dec())) Then Exit Sub

                e.Handled = True
                Dim r As GridTextBoxCellRenderer = gd.CurrentCell.Renderer
                ' The separator is always appended at the end of the text, whatever the caret
                ' position, and then the caret is moved after it.
                r.ControlText = r.ControlText & Strumenti.Programma.Sep_Dec()
                r.TextBox.SelectionStart = r.TextBox.TextLength
                r.TextBox.SelectionLength = 1

            End If
        End If

    End Sub

    Private Sub GridElementiSopra_GridElementiSotto_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles GridElementiSopra.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' While something is dragged over the grid, the mouse point is converted from screen to grid
    ''' coordinates, and the whole row under it is selected and made current.
    ''' </summary>
    Private Sub GridElementiSopra_GridElementiSotto_DragOver(sender As Object, e As DragEventArgs) Handles GridElementiSopra.DragOver
        e.Effect = DragDropEffects.Copy

        Dim gridS As GridControl = CType(sender, GridControl)
        Dim clientRectangleScreen As Rectangle = gridS.RectangleToScreen(gridS.ClientRectangle)
        Dim row As Integer, col As Integer
        ' e.X and e.Y are screen coordinates, so the grid's screen origin is subtracted before
        ' PointToRowCol.
        gridS.PointToRowCol(New Point(e.X - clientRectangleScreen.Left, e.Y - clientRectangleScreen.Top), row, col)

        ' Select range of cells
        gridS.Selections.Clear()
        gridS.Selections.SelectRange(GridRangeInfo.Auto(row, 1, row, gridS.ColCount), True)
        gridS.CurrentCell.Activate(row, 1)
        gridS.CurrentCell.SetPositionNoActivate(row, 1)

        gridS.Refresh()

    End Sub

    ''' <summary>
    ''' Delete acts like the delete button, including its confirmation.
    ''' </summary>
    Private Sub GridElementiSopra_GridElementiSotto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridElementiSopra.KeyDown
        On Error Resume Next
        Select Case e.KeyCode

            Case Keys.Delete
                Me.butElimina_Associazione.PerformClick()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Clears the position, name and width of the current row after confirmation. An empty row is
    ''' only repositioned, without a question.
    ''' </summary>
    Private Sub butElimina_Associazione_Click(sender As Object, e As EventArgs) Handles butElimina_Associazione.Click
        On Error Resume Next
        Dim gd As GridControl = GridElementiSopra

        Dim riga As Integer = gd.CurrentCell.RowIndex
        If riga <= 0 Then
            Exit Sub
        End If
        If (gd(riga, 2).Text <> "") Then
            If (MsgBox(My.Resources.Resources.Elimino_la_riga_selezionata, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No) Then
                Exit Sub
            End If
            ' Only columns 1 to 3 are cleared and the row stays in place. Loops that read the grid
            ' stop at the first row whose column 2 is empty, so only the rows above a cleared row
            ' are counted or saved.
            gd(riga, 1).CellValue = ""
            gd(riga, 2).CellValue = ""
            gd(riga, 3).CellValue = ""
        End If
        gd.CurrentCell.SetPositionNoActivate(riga, 1)
        gd.Refresh()

    End Sub

    Private Sub btnDopo_Click(sender As Object, e As EventArgs) Handles btnDopo.Click
        Struttura_DownRiga(Me.GridElementiSopra)
    End Sub

    Private Sub btnPrima_Click(sender As Object, e As EventArgs) Handles btnPrima.Click
        Struttura_UpRiga(Me.GridElementiSopra)
    End Sub


    ''' <summary>
    ''' Loads the default box and under-window heights from the database into pHCassonetto and
    ''' pHSottoFinestra. The result reaches callers through those two fields.
    ''' </summary>
    Private Function getHCassonetto() As Double
        On Error Resume Next
        pHCassonetto = 0.3
        pHSottoFinestra = 1
        Dim toReturn As Double

        Dim coppia As Tuple(Of Double, Double) = Archivi.Elementi.clCollezioneFinestre.GetHCassonettoSottoFinestra(nomeDB)

        ' A zero from the database keeps the built-in default, 0.3 for the box or 1 for the wall.
        If coppia.Item1 <> 0 Then
            pHCassonetto = coppia.Item1
        End If
        If coppia.Item2 <> 0 Then
            pHSottoFinestra = coppia.Item2
        End If

        Return toReturn
    End Function
    ''' <summary>
    ''' Rebuilds the box list from GetCassonetti and resets the selection to index 0 ("Nessuna
    ''' struttura"). That raises cmbCassonetto_SelectedIndexChanged, which resets the size fields,
    ''' so callers that need a previous choice must restore it afterwards.
    ''' </summary>
    Private Sub riempicomboCassonetti()
        On Error Resume Next
        cmbCassonetto.BeginUpdate()
        cmbCassonetto.Items.Clear()
        Dim al As List(Of Strumenti.clElementoCombo) = GetCassonetti(True)
        cmbCassonetto.Items.AddRange(al.ToArray)
        cmbCassonetto.DisplayMember = "Text"
        cmbCassonetto.EndUpdate()
        cmbCassonetto.Enabled = cmbCassonetto.Items.Count > 0

        cmbCassonetto.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Same as riempicomboCassonetti, but for the under-window list (GetCassonetti(False)).
    ''' </summary>
    Private Sub riempicomboSottoFinestra()
        On Error Resume Next
        cmbSottoFinestra.BeginUpdate()
        cmbSottoFinestra.Items.Clear()
        Dim al As List(Of Strumenti.clElementoCombo) = GetCassonetti(False)
        cmbSottoFinestra.Items.AddRange(al.ToArray)
        cmbSottoFinestra.EndUpdate()
        cmbSottoFinestra.Enabled = cmbSottoFinestra.Items.Count > 0


        cmbSottoFinestra.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Draws the current box and wall around a window drawn at oxtt, oytt with size rettan, all
    ''' scaled by scalax. Both are centred on the window's horizontal middle.
    ''' </summary>
    Public Sub DisegnaAssociazioni(canvas As Graphics, oxtt As Single, oytt As Single, penna As Pen, scalax As Single, rettan As RectangleF)
        On Error Resume Next
        Dim fnt As New Font("Tahoma", 7, FontStyle.Regular)
        Dim x As Single = oxtt + rettan.Width * scalax / 2
        Dim y As Single = oytt
        Dim w, h As Single
        Dim sf As New StringFormat
        sf.LineAlignment = StringAlignment.Center
        sf.Alignment = StringAlignment.Center

        sf.Trimming = StringTrimming.EllipsisWord

        ' Cassonetto
        If cmbCassonetto.SelectedIndex > 0 Then
            ' Sizes are stored in metres and scaled as centimetres times scalax. For example, 1.20
            ' m at scalax 2 gives a width of 240.
            w = CType(txtLCassonetto.Value, Single) * scalax * 100
            h = CType(txtHCassonetto.Value, Single) * scalax * 100
            ' The box sits directly above the window, so its top is moved up by its own height.
            y -= h

            Dim r As New Rectangle(x - w / 2, y, w, h)

            canvas.FillRectangle(Brushes.WhiteSmoke, r)
            canvas.DrawRectangle(penna, r)
            canvas.DrawString(cmbCassonetto.Text, fnt, Brushes.Black, r, sf)

        End If

        ' Sotto Finestra
        y = oytt + rettan.Height * scalax
        ' The wall starts at the window's bottom edge and extends downward.
        If cmbSottoFinestra.SelectedIndex > 0 Then
            w = CType(txtLSottofinestra.Value, Single) * scalax * 100
            h = CType(txtHSottofinestra.Value, Single) * scalax * 100
            Dim r As New Rectangle(x - w / 2, y, w, h)

            canvas.FillRectangle(Brushes.WhiteSmoke, r)
            canvas.DrawRectangle(penna, r)
            canvas.DrawString(cmbSottoFinestra.Text, fnt, Brushes.Black, r, sf)
        End If
        sf.Dispose()
        fnt.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a saved window's attachments without the controls. Entries marked Sopra stack upward
    ''' from the window's top, and the rest stack downward from its bottom, in list order.
    ''' </summary>
    Public Shared Sub DisegnaAssociazioni(canvas As Graphics, oxtt As Single, oytt As Single, penna As Pen, scalax As Single, rettan As RectangleF, finestra As Archivi.Elementi.Finestra)
        On Error Resume Next

        If finestra Is Nothing OrElse finestra.Finestre_Associazioni Is Nothing Then
            Exit Sub
        End If

        Dim fnt As New Font("Tahoma", 7, FontStyle.Regular)
        Dim x As Single = oxtt + rettan.Width * scalax / 2
        Dim y As Single = oytt
        Dim w, h As Single
        Dim sf As New StringFormat
        sf.LineAlignment = StringAlignment.Center
        sf.Alignment = StringAlignment.Center

        sf.Trimming = StringTrimming.EllipsisWord

        ' Sopra
        For i As Integer = 0 To finestra.Finestre_Associazioni.Count - 1
            Dim assoc As TERMOLOG.Archivi.Elementi.Finestra.E_ASSOCIAZIONE = finestra.Finestre_Associazioni(i)
            If assoc.Sopra Then
                w = assoc.Lunghezza * scalax * 100
                h = assoc.Altezza * scalax * 100
                ' Grid bridge rows are saved with Altezza 0 by
                ' registraAssociazioni_SingolaGriglia, so they are skipped here and never drawn.
                If h = 0 Then Continue For

                ' Each box above is moved up by its height before drawing, so a second box sits on
                ' top of the first.
                y -= h
                Dim r As New Rectangle(x - w / 2, y, w, h)

                canvas.FillRectangle(Brushes.WhiteSmoke, r)
                canvas.DrawRectangle(penna, r)
                canvas.DrawString(assoc.Descrizione, fnt, Brushes.Black, r, sf)
            End If
        Next
        ' Sotto 
        y = oytt + rettan.Height * scalax

        For i As Integer = 0 To finestra.Finestre_Associazioni.Count - 1
            Dim assoc As TERMOLOG.Archivi.Elementi.Finestra.E_ASSOCIAZIONE = finestra.Finestre_Associazioni(i)
            If Not assoc.Sopra Then
                w = assoc.Lunghezza * scalax * 100
                h = assoc.Altezza * scalax * 100
                If h = 0 Then Continue For
                ' Each box below is drawn at the current y, and then y moves down by its height
                ' for the next one.
                Dim r As New Rectangle(x - w / 2, y, w, h)

                canvas.FillRectangle(Brushes.WhiteSmoke, r)
                canvas.DrawRectangle(penna, r)
                canvas.DrawString(assoc.Descrizione, fnt, Brushes.Black, r, sf)
                y += h
            End If
        Next


        sf.Dispose()
        fnt.Dispose()
    End Sub

    ''' <summary>
    ''' Returns in deltahass the height added above and below the window by the selected box and
    ''' wall, and in deltaHSotto only the part below. For example, box 0.3 and wall 1 give 1.3 and
    ''' 1.
    ''' </summary>
    Public Sub getDeltaH(ByRef deltahass As Single, ByRef deltaHSotto As Single)
        On Error Resume Next
        deltahass = 0
        deltaHSotto = 0

        If cmbSottoFinestra.SelectedIndex > 0 Then
            deltahass += CType(txtHSottofinestra.Value, Single)
            deltaHSotto += CType(txtHSottofinestra.Value, Single)
        End If
        If cmbCassonetto.SelectedIndex > 0 Then
            deltahass += CType(txtHCassonetto.Value, Single)
        End If
    End Sub

    ''' <summary>
    ''' Same totals as the instance overload, taken from a saved window. Zero is returned for a
    ''' missing window or list.
    ''' </summary>
    Public Shared Sub getDeltaH(ByRef deltahass As Single, ByRef deltaHSotto As Single, istanzaFinestra As Archivi.Elementi.Finestra)
        On Error Resume Next
        deltahass = 0
        deltaHSotto = 0
        If istanzaFinestra Is Nothing OrElse istanzaFinestra.Finestre_Associazioni Is Nothing Then
            Exit Sub
        End If

        For i As Integer = 0 To istanzaFinestra.Finestre_Associazioni.Count - 1
            ' Tipo 4 entries are grid bridge rows and add no height.
            If istanzaFinestra.Finestre_Associazioni(i).Tipo = 4 Then Continue For

            If Not istanzaFinestra.Finestre_Associazioni(i).Sopra Then
                ' sotto
                deltahass += istanzaFinestra.Finestre_Associazioni(i).Altezza
                deltaHSotto += istanzaFinestra.Finestre_Associazioni(i).Altezza
            Else
                ' sopra
                deltahass += istanzaFinestra.Finestre_Associazioni(i).Altezza
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the grid empty, with its headers and combo cells.
    ''' </summary>
    Public Sub Reset()
        On Error Resume Next
        PulisciGrigliaAssociazioni(GridElementiSopra)
    End Sub
    ''' <summary>
    ''' Returns True when the grid can be saved. It returns False (the default result of the
    ''' function) after showing the zero-width message, and False when the user rejects the width
    ''' mismatch.
    ''' </summary>
    Public Function ControllaCampi() As Boolean
        On Error Resume Next

        ' Moving the current cell ends any edit in progress, so its value is in the cell before
        ' the loop reads it.
        Me.GridElementiSopra.CurrentCell.MoveDown()

        Dim larghTot As Single = 0
        ' differente is true when exactly one bridge row is filled; a single bridge is exempt from
        ' the perimeter check below.
        Dim differente As Boolean = contaPonti(GridElementiSopra) = 1

        For i As Integer = 1 To GridElementiSopra.RowCount
            If GridElementiSopra(i, 2).Text = "" Then
                Exit For
            End If
            Dim largh As Single = 0
            largh = GridElementiSopra(i, 3).CellValue
            larghTot += largh
            ' In auto mode, widths are computed at save time, so zero is allowed.
            If largh = 0 And Not btnLAuto.Checked Then
                MsgBox(My.Resources.Resources.Le_dimensioni_di_un_componente, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                Me.GridElementiSopra.CurrentCell.SetCurrentCellNoActivate(i, 3)
                Exit Function
            End If
        Next

        ' With two or more manual rows, the user is asked to confirm when the widths miss
        ' Perimetro by more than 0.1. For example, Perimetro 5.0 with rows 2.0 and 2.5 gives a
        ' difference of 0.5, and the question is shown.
        If Not Me.btnLAuto.Checked AndAlso Not Me.Duplicazione AndAlso Not differente AndAlso larghTot > 0 AndAlso Math.Abs(Me.Perimetro - larghTot) > 0.1 Then
            If MsgBox(My.Resources.Resources.lpontifinetre, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then
                Return False
            End If

        End If

        Return True
    End Function

    ''' <summary>
    ''' Sets up the layout and button images, gives the size fields 0.01 steps, and fills
    ''' cmbSerramenti with project windows that already carry a box or bridge, as sources for
    ''' LinkLabel1.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        Me.SplitContainer1.Panel1Collapsed = True
        PanelLeft.Dock = DockStyle.Fill

        btnPrima.Image = My.Resources.Resources.prima_16
        btnDopo.Image = My.Resources.Resources.dopo_16
        butElimina_Associazione.Image = My.Resources.Resources.elimina_16
        butAggiungi_Associazione.Image = My.Resources.Resources.nuovo_

        ToolStripAssociazioni.Renderer = New Strumenti.MyRendererToolbarPiatta()
        ToolStripAssociazioni.Visible = True


        txtHCassonetto.Increment = 1 / 100
        txtLCassonetto.Increment = 1 / 100

        txtHSottofinestra.Increment = 1 / 100
        txtLSottofinestra.Increment = 1 / 100


        For i As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            With prog.IstanzaProprieta.gb_Strutture(i)
                If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                    If .haCassonettoAssociato OrElse .haPonteAssociato Then

                        Dim elemento As New Strumenti.clElementoCombo(.Nome, CType(.id, Integer), CType(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, String))
                        cmbSerramenti.Items.Add(elemento)
                    End If
                End If
            End With
        Next
        Me.cmbSerramenti.Enabled = Me.cmbSerramenti.Items.Count > 0
        Me.cmbSerramenti.DisplayMember = "Text"
        LinkLabel1.Enabled = Me.cmbSerramenti.Items.Count > 0
        ' Computed widths are the default for a new window; MostraAssociazioni overwrites this
        ' from saved bridge rows.
        btnLAuto.Checked = True


    End Sub


    Public Sub New_Load()

    End Sub

    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub
    ''' <summary>
    ''' Moves the current row up by one. Row 1 cannot move further and only produces a beep.
    ''' </summary>
    Private Sub Struttura_UpRiga(dove As GridControl)
        On Error Resume Next
        If dove.CurrentCell Is Nothing Then Exit Sub
        Dim riga As Integer = dove.CurrentCell.RowIndex
        If riga <= 0 Then Exit Sub

        If riga > 1 Then
            dove.Rows.MoveRange(riga, riga - 1)
        Else
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        End If

    End Sub


    ''' <summary>
    ''' Moves the current row down, but only when the row below holds a structure, so filled rows
    ''' never move below empty ones.
    ''' </summary>
    Private Sub Struttura_DownRiga(dove As GridControl)
        On Error Resume Next
        If dove.CurrentCell Is Nothing Then Exit Sub
        Dim riga As Integer = dove.CurrentCell.RowIndex
        If riga <= 0 Then Exit Sub

        If dove(riga + 1, 2).Text.Trim() = "" Then
            Exit Sub
        End If

        dove.Rows.MoveRange(riga, riga + 1)

    End Sub

    ''' <summary>
    ''' Clears and rebuilds the grid as four rows of six columns, hides columns 4 to 6, and gives
    ''' column 2 the remaining width. MettiCombo is called at the end because clearing removes the
    ''' combo cells.
    ''' </summary>
    Private Sub PulisciGrigliaAssociazioni(dove As GridControl)
        On Error Resume Next
        Strumenti.Griglia.initGriglia(dove, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        ' pulisce griglia
        Strumenti.Griglia.PulisciGriglia(dove)
        ' Ristabilisce il colore di default nell griglia
        Strumenti.Griglia.GrigliaDefaultAlignRight(dove)

        dove.DefaultRowHeight = 21

        dove.ActivateCurrentCellBehavior = GridCellActivateAction.ClickOnCell Or GridCellActivateAction.PositionCaret
        dove.VScrollBehavior = GridScrollbarMode.Automatic
        dove.NumberedRowHeaders = True
        ' dimensiona righe e colonne
        dove.ColCount = 6

        dove.RowCount = 4

        dove.Properties.RowHeaders = False
        dove.ColWidths(0) = 20

        dove.ListBoxSelectionMode = SelectionMode.One
        dove.Item(0, 1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
        dove.Item(0, 1).Text = "Posizione"
        dove.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        dove.Model.ColStyles(1).CellType = GridCellTypeName.Static
        dove.Item(0, 2).Text = My.Resources.Resources.Struttura
        dove.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left
        dove.Model.ColStyles(2).CellType = GridCellTypeName.Static
        dove.Item(0, 3).Text = "L [m]"
        dove.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        dove.ColStyles(3).CellTipText = My.Resources.Resources.Larghezza_in_metri_dell_elemen
        dove.Item(0, 4).Text = My.Resources.Resources.Alt_m
        dove.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Right
        dove.ColStyles(4).CellTipText = My.Resources.Resources.Altezza_in_metri_dell_elemento

        dove.ColStyles(1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
        dove.HideCols.Item(5) = True
        dove.HideCols.Item(6) = True
        dove.HideCols.Item(4) = True
        dove.BeginUpdate()

        ' Column 2 gets the grid width minus 5, minus columns 1 (120) and 3 (45). For example, a
        ' width of 400 gives 395 − 165 = 230. A non-positive result leaves column 2 unchanged.
        Dim larghezza As Single = dove.Width - 5
        dove.Model.ColWidths.SetSize(1, 120)
        dove.Model.ColWidths.SetSize(3, 45)
        dove.Model.ColWidths.SetSize(4, 70)
        larghezza -= dove.Model.ColWidths.GetSize(1)
        larghezza -= dove.Model.ColWidths.GetSize(3)

        If larghezza > 0 Then dove.Model.ColWidths.SetSize(2, larghezza)

        dove.EndUpdate()
        dove.Refresh()

        MettiCombo()
    End Sub

    ''' <summary>
    ''' Puts the position list in column 1 and the bridge list in column 2 of every row. The bridge
    ''' list is empty unless the project uses analytic thermal bridges; then the grid and toolbar
    ''' are hidden and Label6 is shown instead.
    ''' </summary>
    Private Sub MettiCombo()
        On Error Resume Next
        Dim opache As New Specialized.StringCollection()
        Dim tipo As New Specialized.StringCollection()
        Dim analitico As Boolean = Archivi.ClGlobal.prog.boolAnalitico_PontiTermici

        For i As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            With prog.IstanzaProprieta.gb_Strutture(i)
                Select Case .Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                        If analitico Then
                            If VERSO_DaStringaAEnum(.verso) = E_VERSO.ESTERNO Or VERSO_DaStringaAEnum(.verso) = E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Or VERSO_DaStringaAEnum(.verso) = E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Or
                               VERSO_DaStringaAEnum(.verso) = E_VERSO.SERRA_SOLARE Then
                                ' The "Name [U = x]" text is what
                                ' GridElementiSopra_CurrentCellCloseDropDown parses and what
                                ' StrutturaInGriglia_Associazioni looks up by name.
                                opache.Add(String.Format("{0} [U = {1}]", .Nome, .U.ToString(Strumenti.Formattazione.FormatU)))
                            End If

                        End If


                End Select
            End With
        Next

        ' These texts must match the ones handled by posizioneDaStringaAIndex and
        ' posizioneDaIndexAStringa.
        tipo.AddRange({"Davanzale", "Architrave", "Mazzette laterali", "Intero perimetro", "Altro"})
        ' colonna 1 - Posizione
        For i As Integer = 1 To Me.GridElementiSopra.RowCount
            Me.GridElementiSopra(i, 1).CellType = GridCellTypeName.ComboBox
            Me.GridElementiSopra(i, 1).ChoiceList = tipo
            Me.GridElementiSopra(i, 1).ExclusiveChoiceList = True
            Me.GridElementiSopra(i, 1).DropDownStyle = GridDropDownStyle.Exclusive
            Me.GridElementiSopra(i, 1).ShowButtons = GridShowButtons.Show
        Next

        ' Colonna 2 - Descrizione
        For i As Integer = 1 To Me.GridElementiSopra.RowCount
            Me.GridElementiSopra(i, 2).CellType = GridCellTypeName.ComboBox
            Me.GridElementiSopra(i, 2).ChoiceList = opache
            Me.GridElementiSopra(i, 2).ExclusiveChoiceList = True
            Me.GridElementiSopra(i, 2).DropDownStyle = GridDropDownStyle.Exclusive
            Me.GridElementiSopra(i, 2).ShowButtons = GridShowButtons.Show
        Next
        Me.GridElementiSopra.Visible = opache.Count > 0
        Me.ToolStripAssociazioni.Visible = opache.Count > 0
        Me.Label6.Visible = opache.Count = 0


    End Sub


    ''' <summary>
    ''' Selects the combo item with the given id, falling back to index 0 ("Nessuna struttura") when
    ''' none matches.
    ''' </summary>
    Private Sub SettaIDCombo(cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, id As Integer)
        On Error Resume Next
        If cmb Is Me.cmbCassonetto Then
            ' The size fields are disabled first. cmbCassonetto_SelectedIndexChanged re-enables
            ' them only if the selection actually changes to an item above 0.
            Me.txtHCassonetto.Enabled = False
            Me.txtLCassonetto.Enabled = False
        Else
            Me.txtHSottofinestra.Enabled = False
            Me.txtLSottofinestra.Enabled = False
        End If
        For i As Integer = 0 To cmb.Items.Count - 1
            With CType(cmb.Items(i), Strumenti.clElementoCombo)
                If .Id = id Then
                    cmb.SelectedIndex = i
                    Exit For
                End If

            End With
        Next
        If cmb.SelectedIndex = -1 Then cmb.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Called with a new box width. It is applied only while auto width is on, so a manual width is
    ''' kept.
    ''' </summary>
    Public Sub AggiornaLCassonetto(L As Double)
        On Error Resume Next
        If Me.chkAutoCassonetoo.Checked Then
            Me.txtLCassonetto.Value = L
        End If
    End Sub
    Public Sub AggiornaLParete(L As Double)
        On Error Resume Next
        If Me.chkAutoSottoFinestra.Checked Then
            Me.txtLSottofinestra.Value = L
        End If
    End Sub


    ''' <summary>
    ''' Refills both combos and reloads the default heights, then shows the saved attachments. A
    ''' window with Id 0 or less stops after the refill, with nothing selected.
    ''' </summary>
    Public Sub MostraAssociazioni()
        On Error Resume Next

        getHCassonetto()
        riempicomboCassonetti()

        riempicomboSottoFinestra()

        If istanzaFinestra.Id <= 0 Then Exit Sub

        Dim riga_griglia As Integer = 1
        For Each associazione As Archivi.Elementi.Finestra.E_ASSOCIAZIONE In istanzaFinestra.Finestre_Associazioni
            With associazione
                ' Select Case
                Select Case .Tipo
                    ' Tipo 4 entries fill the grid from row 1, at most four rows. After row 4 is
                    ' reached the counter stays there, so any later entries overwrite row 4. The
                    ' auto button takes the setting of the last such entry.
                    Case 4
                        GridElementiSopra(riga_griglia, 1).CellValue = Me.posizioneDaIndexAStringa(.Posizione)
                        GridElementiSopra(riga_griglia, 2).Text = .Descrizione
                        GridElementiSopra(riga_griglia, 3).Text = .Lunghezza.ToString("N2")
                        GridElementiSopra(riga_griglia, 4).Text = "-"
                        GridElementiSopra(riga_griglia, 4).ReadOnly = True
                        GridElementiSopra(riga_griglia, 5).Text = .Tipo
                        GridElementiSopra(riga_griglia, 6).Text = .IDStruttura

                        GridElementiSopra(riga_griglia, 3).CellType = IIf(associazione.Automatico, "Static", "TextBox")
                        Me.btnLAuto.Checked = associazione.Automatico


                        If riga_griglia = 4 Then Continue For
                        riga_griglia += 1

                    Case Else
                        ' Cssonetto o Sottofinestra
                        If associazione.Sopra Then
                            ' The combo is selected before the sizes are set, because the
                            ' selection change writes default sizes that these lines then replace.
                            SettaIDCombo(cmbCassonetto, .IDStruttura)
                            txtLCassonetto.Value = CType(associazione.Lunghezza.ToString("N2"), Decimal)
                            Me.txtHCassonetto.Value = CType(associazione.Altezza.ToString("N2"), Decimal)
                            Me.chkAutoCassonetoo.Checked = associazione.Automatico
                        Else
                            SettaIDCombo(Me.cmbSottoFinestra, .IDStruttura)
                            txtLSottofinestra.Value = CType(associazione.Lunghezza.ToString("N2"), Decimal)
                            Me.txtHSottofinestra.Value = CType(associazione.Altezza.ToString("N2"), Decimal)
                            Me.chkAutoSottoFinestra.Checked = associazione.Automatico
                        End If

                End Select

            End With
        Next
    End Sub


    ''' <summary>
    ''' Counts the filled bridge rows from the top, stopping at the first empty name cell.
    ''' </summary>
    Private Function contaPonti(dove As GridControl) As Integer
        On Error Resume Next

        Dim riga As Integer
        For i As Integer = 1 To dove.RowCount
            If dove(i, 2).Text = "" Then Exit For
            riga += 1

        Next

        Return riga

    End Function

    ''' <summary>
    ''' Appends one Sopra association per filled grid row, with zero height and Tipo taken from the
    ''' row's hidden structure type.
    ''' </summary>
    Private Sub registraAssociazioni_SingolaGriglia(dove As GridControl)
        On Error Resume Next
        Dim autoL As Boolean = Me.btnLAuto.Checked
        Dim conteggio As Double

        If autoL Then
            conteggio = contaPonti(dove)
        Else
            conteggio = 1
        End If
        For i As Integer = 1 To dove.RowCount
            If dove(i, 2).Text = "" Then Exit Sub

            Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(CType(dove(i, 5).CellValue, Integer), CType(dove(i, 6).CellValue, Integer), False)
            Dim associa As Archivi.Elementi.Finestra.E_ASSOCIAZIONE
            associa.Descrizione = struttura.Nome
            ' In auto mode each row gets an equal share of Perimetro; for example, Perimetro 6
            ' with three rows gives 2 each. Otherwise the row's own width cell is used.
            associa.Lunghezza = IIf(autoL, Me.Perimetro / conteggio, dove(i, 3).CellValue)
            associa.Altezza = 0
            associa.Tipo = struttura.Tipo
            associa.U = struttura.U
            associa.IDStruttura = struttura.id
            associa.Sopra = True
            associa.Posizione = posizioneDaStringaAIndex(CType(dove(i, 1).CellValue, String))
            associa.DeltaH = 0
            associa.DeltaHBar = 0
            associa.Automatico = autoL
            istanzaFinestra.Finestre_Associazioni.Add(associa)
        Next
    End Sub
    ''' <summary>
    ''' Replaces the window's attachment list with a new one built from the grid first, then the
    ''' box, then the under-window wall. The list order is the stacking order used by the shared
    ''' DisegnaAssociazioni.
    ''' </summary>
    Public Sub registraAssociazioni()
        On Error Resume Next
        istanzaFinestra.Finestre_Associazioni = New List(Of TERMOLOG.Archivi.Elementi.Finestra.E_ASSOCIAZIONE)()

        registraAssociazioni_SingolaGriglia(GridElementiSopra)

        Dim fatto As Boolean = False

        ' Index 0 is "Nessuna struttura", so nothing is added for it.
        If cmbCassonetto.SelectedIndex <> 0 Then
            Dim tipo As clProprietaProgetto.E_TIPO_STRUTTURA = CType(CType(cmbCassonetto.SelectedItem, Strumenti.clElementoCombo).Campo1, Integer)
            Dim id_struttura As Integer = CType(cmbCassonetto.SelectedItem, Strumenti.clElementoCombo).Id
            If id_struttura <> 0 Then
                Dim str As clProprietaProgetto.STRUTTURA_STRUTTURE
                Dim associa As Archivi.Elementi.Finestra.E_ASSOCIAZIONE

                ' Negative ids are the two synthetic boxes from GetCassonetti. A matching
                ' precalculated structure is written to the database: isolated for −1 and not
                ' isolated for −2.
                If id_struttura < 0 Then
                    Dim c As Archivi.Elementi.Precalcolata = CreaCassonetto(id_struttura = -1, nomeDB, 50)
                    associa.Descrizione = c.Nome
                    associa.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    associa.U = c.U
                    associa.IDStruttura = c.Id
                    fatto = True

                Else
                    str = prog.IstanzaProprieta.RecuperaStruttura(tipo, id_struttura, False)
                    associa.Descrizione = str.Nome
                    associa.Tipo = str.Tipo
                    associa.U = str.U
                    associa.IDStruttura = str.id
                End If
                associa.Lunghezza = CType(txtLCassonetto.Value, Double)
                associa.Altezza = CType(txtHCassonetto.Value, Double)
                associa.Sopra = True
                associa.Posizione = 1
                associa.DeltaH = 0
                ' DeltaHBar is half the box height plus half the window height (window height /
                ' 200, as heights are divided by 100 elsewhere). For example, box 0.3 and window
                ' 140 give 0.15 + 0.7 = 0.85.
                associa.DeltaHBar = associa.Altezza / 2 + istanzaFinestra.primoGeometria.Altezza / 200

                associa.Automatico = chkAutoCassonetoo.Checked
                istanzaFinestra.Finestre_Associazioni.Add(associa)
            End If

        End If
        If cmbSottoFinestra.SelectedIndex <> 0 Then
            Dim tipo As clProprietaProgetto.E_TIPO_STRUTTURA = CType(CType(cmbSottoFinestra.SelectedItem, Strumenti.clElementoCombo).Campo1, Integer)
            Dim id_struttura As Integer = CType(cmbSottoFinestra.SelectedItem, Strumenti.clElementoCombo).Id
            If id_struttura <> 0 Then
                Dim str As clProprietaProgetto.STRUTTURA_STRUTTURE = prog.IstanzaProprieta.RecuperaStruttura(tipo, id_struttura, False)
                Dim associa As Archivi.Elementi.Finestra.E_ASSOCIAZIONE
                associa.Descrizione = str.Nome
                associa.Lunghezza = CType(txtLSottofinestra.Value, Double)
                associa.Altezza = CType(txtHSottofinestra.Value, Double)
                associa.Tipo = str.Tipo
                associa.U = str.U
                associa.IDStruttura = str.id
                associa.Sopra = False
                associa.Posizione = 0
                associa.DeltaH = 0
                ' Same formula as the box, negated for the element below the window. For example,
                ' wall 1 and window 140 give −1.2.
                associa.DeltaHBar = -(associa.Altezza / 2 + istanzaFinestra.primoGeometria.Altezza / 200)

                associa.Automatico = chkAutoSottoFinestra.Checked
                istanzaFinestra.Finestre_Associazioni.Add(associa)
            End If
        End If

        ' A box created through CreaCassonetto is new in the database, so the project structures
        ' are reloaded.
        If fatto Then
            clDati.AggiornaStrutture(folderTemp, prog, Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Fills a tree with the project's bridges, using the same filter as MettiCombo (analytic
    ''' bridges with the four listed directions). Each node is named tbPONTE plus the id.
    ''' </summary>
    Private Sub StruttureDD_MostraAlbero(ByRef Albero As TreeView)
        On Error Resume Next
        Dim ponte_analitico As Boolean = Archivi.ClGlobal.prog.boolAnalitico_PontiTermici

        Albero.BeginUpdate()
        ' The tree is hidden during the rebuild and shown again at the end.
        Albero.Visible = False

        Albero.Nodes.Clear()
        For i As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            With prog.IstanzaProprieta.gb_Strutture(i)

                ' Select Case
                Select Case .Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                        If ponte_analitico Then
                            If VERSO_DaStringaAEnum(.verso) = E_VERSO.ESTERNO Or VERSO_DaStringaAEnum(.verso) = E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Or VERSO_DaStringaAEnum(.verso) = E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Or
                               VERSO_DaStringaAEnum(.verso) = E_VERSO.SERRA_SOLARE Then

                                Dim J As New TreeNode
                                J.Text = .Nome & " [U = " & Format(.U, "#,##0.000") & "] - [" & VERSO_DaStringaAStringaAbbreviata(.verso) & "]"

                                J.NodeFont = fntRegular
                                J.Name = tbPONTE & CType(.id, String)
                                Albero.Nodes.Add(J)
                                J = Nothing
                            End If
                        End If
                    Case Else

                End Select

            End With
        Next


        Albero.EndUpdate()
        If Not Albero.SelectedNode Is Nothing Then
            Albero.SelectedNode.EnsureVisible()
        End If
        Albero.Visible = True
        Me.Cursor = Cursors.Arrow


    End Sub

    ''' <summary>
    ''' Builds a combo list: boxes when cassonetto is true, or walls otherwise. Only structures
    ''' facing one of the four listed directions are included, and "Nessuna struttura" (id 0) is
    ''' always at index 0.
    ''' </summary>
    Public Function GetCassonetti(cassonetto As Boolean) As List(Of Strumenti.clElementoCombo)
        Dim choice As New List(Of Strumenti.clElementoCombo)
        Dim ponte_analitico As Boolean = Archivi.ClGlobal.prog.boolAnalitico_PontiTermici
        For i As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            With prog.IstanzaProprieta.gb_Strutture(i)
                Dim elemento As Strumenti.clElementoCombo
                ' Select Case
                Select Case .Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                        ' Select Case
                        Select Case .TipoPrecalcolata
                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                                If VERSO_DaStringaAEnum(.verso) = E_VERSO.ESTERNO Or VERSO_DaStringaAEnum(.verso) = E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Or VERSO_DaStringaAEnum(.verso) = E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Or
                                   VERSO_DaStringaAEnum(.verso) = E_VERSO.SERRA_SOLARE Then
                                    elemento = New Strumenti.clElementoCombo(.Nome & " [U = " & Format(.U, "#,##0.000") & "]", .id, "5")
                                    elemento.Campo2 = "0"
                                    ' Precalculated walls go only to the under-window list,
                                    ' and precalculated boxes only to the box list (Campo2
                                    ' carries their kind, 0 and 4).
                                    If Not cassonetto Then choice.Add(elemento)

                                End If
                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                                If VERSO_DaStringaAEnum(.verso) = E_VERSO.ESTERNO Or VERSO_DaStringaAEnum(.verso) = E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Or VERSO_DaStringaAEnum(.verso) = E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Or
                                   VERSO_DaStringaAEnum(.verso) = E_VERSO.SERRA_SOLARE Then

                                    elemento = New Strumenti.clElementoCombo(.Nome & " [U = " & Format(.U, "#,##0.000") & "]", .id, "5")
                                    elemento.Campo2 = "4"
                                    If cassonetto Then choice.Add(elemento)

                                End If

                        End Select
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA  ' Opache  con diversi tipi
                        ' Select Case
                        Select Case .TipoOpaca
                            Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                                If VERSO_DaStringaAEnum(.verso) = E_VERSO.ESTERNO Or VERSO_DaStringaAEnum(.verso) = E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Or VERSO_DaStringaAEnum(.verso) = E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Or
                                   VERSO_DaStringaAEnum(.verso) = E_VERSO.SERRA_SOLARE Then

                                    If Not cassonetto Then
                                        elemento = New Strumenti.clElementoCombo(.Nome & " [U = " & Format(.U, "#,##0.000") & "]", .id, "1")
                                        elemento.Campo2 = "0"
                                        choice.Add(elemento)
                                    End If
                                End If
                            ' Opaque ceilings go only into the box list.
                            Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO


                                If VERSO_DaStringaAEnum(.verso) = E_VERSO.ESTERNO Or VERSO_DaStringaAEnum(.verso) = E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Or VERSO_DaStringaAEnum(.verso) = E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Or
                                    VERSO_DaStringaAEnum(.verso) = E_VERSO.SERRA_SOLARE Then
                                    elemento = New Strumenti.clElementoCombo(.Nome & " [U = " & Format(.U, "#,##0.000") & "]", .id, "1")
                                    elemento.Campo2 = "5"

                                    If cassonetto Then choice.Add(elemento)
                                End If

                        End Select


                End Select
            End With
        Next

        ' With no usable box in the project, two synthetic boxes are offered: id −1 with U 1 and
        ' id −2 with U 6. registraAssociazioni creates them in the database when one is saved.
        If cassonetto AndAlso choice.Count = 0 Then
            choice.Add(New Strumenti.clElementoCombo(String.Format("Cassonetto isolato [U={0}]", 1.0.ToString(Strumenti.Formattazione.FormatU)), -1, "0"))
            choice.Add(New Strumenti.clElementoCombo(String.Format("Cassonetto non isolato [U={0}]", 6.0.ToString(Strumenti.Formattazione.FormatU)), -2, "0"))
        End If

        ' Inserted last so it sits at index 0 above both real and synthetic items. Code throughout
        ' treats index 0 and id 0 as "no structure".
        choice.Insert(0, New Strumenti.clElementoCombo("Nessuna struttura", 0, "100"))

        Return choice
    End Function
    ''' <summary>
    ''' Fills grid row r with the bridge named nomePonte. Its type and id go into the hidden columns
    ''' for saving, and its width defaults to the window's external perimeter when the width cell is
    ''' empty or zero.
    ''' </summary>
    Private Sub StrutturaInGriglia_Associazioni(dove As GridControl, nomePonte As String, Optional r As Integer = 0)
        On Error Resume Next
        Dim L As Double = istanzaFinestra.primoGeometria.PerimetroEsterno

        Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE = ClGlobal.prog.IstanzaProprieta.RecuperaStrutturaPerNome(clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, nomePonte, False)
        dove(r, 2).Text = struttura.Nome
        Dim larg As Double
        If (IsNumeric(dove(r, 3).Text)) Then larg = dove(r, 3).CellValue

        ' A width already in the cell is kept; otherwise the perimeter is divided by 100, for
        ' example 480 → "4.80". A perimeter of 0 or less writes "0".
        If larg = 0 Then
            dove(r, 3).Text = IIf(L > 0, Format(L / 100, "#,##0.00"), "0")
        End If

        dove(r, 4).Text = "-"

        dove(r, 4).ReadOnly = True
        dove(r, 3).CellType = IIf(Me.btnLAuto.Checked, "Static", "TextBox")


        dove(r, 5).Text = CInt(struttura.Tipo)
        dove(r, 6).Text = struttura.id
        ' The row is left in edit on the name column so the grid shows the chosen bridge as
        ' current.
        dove.CurrentCell.Activate(r, 2)
        dove.CurrentCell.SetPositionNoActivate(r, 2)
        dove.CurrentCell.BeginEdit(True)

        dove.Refresh()

    End Sub

    ''' <summary>
    ''' Opens an online help page with the system's default handler, but only when
    ''' Strumenti.Programma.ConnessoInternet reports a connection.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Dim Link As String = ""


        Dim NonHaConnessione As Boolean = False
        Dim OraDelloSpostamento As String = ""
        If Not Strumenti.Programma.ConnessoInternet(NonHaConnessione, OraDelloSpostamento) Then
            Exit Sub
        End If


        Link = "https://youtu.be/5-pnW03fo20"
        Process.Start(Link)

    End Sub

    ''' <summary>
    ''' Maps a position text from the column 1 list to its index, ignoring case. Unknown text
    ''' returns 0, the Integer default.
    ''' </summary>
    Private Function posizioneDaStringaAIndex(stringa As String) As Integer
        Dim toReturn As Integer

        ' Select Case
        Select Case stringa.ToLower
            Case "davanzale"
                toReturn = E_POSIZIONE.E_DAVANZALE
            Case "architrave"
                toReturn = E_POSIZIONE.E_ARCHITRAVE
            Case "mazzette laterali"
                toReturn = E_POSIZIONE.E_MAZZETTE
            Case "intero perimetro"
                toReturn = E_POSIZIONE.E_FINESTRA
            Case "altro"
                toReturn = E_POSIZIONE.ALTRO
            Case Else ' Not yet
        End Select
        Return toReturn

    End Function


    ''' <summary>
    ''' Inverse of posizioneDaStringaAIndex for the same five positions. An unknown index returns
    ''' Nothing.
    ''' </summary>
    Private Function posizioneDaIndexAStringa(index As Integer) As String
        Dim toReturn As String

        Select Case index
            Case E_POSIZIONE.E_DAVANZALE
                toReturn = "Davanzale"
            Case E_POSIZIONE.E_ARCHITRAVE
                toReturn = "Architrave"
            Case E_POSIZIONE.E_MAZZETTE
                toReturn = "Mazzette laterali"
            Case E_POSIZIONE.E_FINESTRA
                toReturn = "Intero perimetro"
            Case E_POSIZIONE.ALTRO
                toReturn = "Altro"
            Case Else ' Not yet
        End Select
        Return toReturn

    End Function


    ''' <summary>
    ''' Creates a precalculated box structure owned by the current client and stores it in the
    ''' database. It is returned with the values registraAssociazioni copies into the association.
    ''' </summary>
    Private Shared Function CreaCassonetto(isolato As Boolean, nomedb As String, Optional spessore As Double = 50) As Archivi.Elementi.Precalcolata
        On Error Resume Next
        Dim to_return As New Archivi.Elementi.Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
        to_return.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
        to_return.Nome = "Cassonetto"
        to_return.Spessore = spessore
        ' The insulated box gets U 1 and the other U 6, matching the two synthetic items in
        ' GetCassonetti; Yie is half of U, so 0.5 or 3.
        to_return.U = IIf(isolato, 1, 6)
        to_return.Yie = to_return.U * 1 / 2
        to_return.Capacita = 1
        to_return.Autore = Strumenti.Abilitazione.CodiceClienteStrong
        to_return.DisperdeVerso = "Esterno"
        to_return.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
        to_return.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO

        to_return.ValoreRicavatoDa = "UNITR 11552:2014"
        to_return.Note = ""
        to_return.Uunica = True
        ' The structure is written to the database before being returned, so its Id can be stored
        ' in the association.
        to_return.writeOnDB(nomedb, False, False, Nothing)
        Return to_return

    End Function

End Class
