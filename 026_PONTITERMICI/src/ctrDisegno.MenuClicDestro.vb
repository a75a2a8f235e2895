' Handles the drawing control's user-input events: the inline text box for typed values, the
' right-click buttons, the context-menu items that switch the editing mode, grid edits in the
' property grid, and the tree that lists the drawing's contents. Tree selection links the two
' views by prefix. The first letter of a node name picks a category, and that category maps to an
' EntityData prefix such as "P|", "E|", "W|", "M|", "Q|", "D|" or "C|". Matching viewport entities
' are then marked selected, and the viewport is invalidated so the selection is redrawn. Single
' items are looked up in the Globale.ilPonte collections through the node Tag, and their GUID is
' used to find the entity. Double clicks can route to btnModifica, and material nodes and colors
' start drag-and-drop.
Imports TERMOLOG.Archivi
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry


Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging


Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    'EDITING
   
    Private Sub txtTextInput_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTextInput.KeyDown
        ' With On Error Resume Next, any exception in this handler is skipped and execution
        ' continues with the following statement.
        On Error Resume Next

        ' Escape hides the box and returns focus to the control without passing the text on.
        If e.KeyCode = Keys.Escape Then
            txtTextInput.Visible = False
            txtTextInput.SendToBack()
            Me.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            Dim myComboIsUnique As Boolean

            ' Linear scan for an exact match, so pressing Enter repeatedly with the same text adds
            ' only one autocomplete suggestion.
            For iIndex As Integer = 0 To txtTextInput.AutoCompleteCustomSource.Count - 1
                If txtTextInput.AutoCompleteCustomSource(iIndex) = txtTextInput.Text Then
                    myComboIsUnique = True
                    Exit For
                End If
            Next
            If myComboIsUnique = False Then
                txtTextInput.AutoCompleteCustomSource.Add(txtTextInput.Text)
            End If

            ' The box is hidden before the value is applied. Text that is empty or only spaces
            ' after trimming never reaches Edit_InputDaTastiera.
            txtTextInput.Visible = False
            If txtTextInput.Text.Trim <> "" Then Edit_InputDaTastiera(txtTextInput.Text)
            txtTextInput.SendToBack()
            Me.Focus()
        End If
    End Sub

    Private Sub txtTextInput_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTextInput.KeyPress
        On Error Resume Next

        'Accetta sia virgola che punto
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' Mid$(1.1, 2, 1) formats the number 1.1 with the current culture and takes its second
            ' character, which is the locale's decimal separator: "," under Italian settings and
            ' "." under English ones. Typing either "." (ASCII 46) or "," (ASCII 44) is rewritten
            ' to that separator, so the typed number always uses the local format.
            If Not e.KeyChar.ToString.Equals(Trim(Mid$(1.1, 2, 1))) Then
                e.KeyChar = CChar(Trim(Mid$(1.1, 2, 1)))
            End If
        End If
    End Sub

    Private Sub txtTextInput_LostFocus(sender As Object, e As System.EventArgs) Handles txtTextInput.LostFocus
        ' Hides any tooltip left showing over the text box once it loses focus.
        ToolTip1.Hide(Me.txtTextInput)
    End Sub

    Private Sub btnClicDestro_Calcola_Click(sender As System.Object, e As System.EventArgs) Handles btnClicDestro_Calcola.Click
        ' The calculation is not done here; it is raised as the Calcola event for whoever
        ' subscribes to it.
        RaiseEvent Calcola()
    End Sub

    Private Sub btnClicDestro_Copia_Click(sender As System.Object, e As System.EventArgs) Handles btnClicDestro_Copia.Click
        CopiaMateriale()
    End Sub

    Private Sub btnClicDestro_Elimina_Click(sender As System.Object, e As System.EventArgs) Handles btnClicDestro_Elimina.Click
        SelectDelete()
    End Sub

    Private Sub btnClicDestro_Incolla_Click(sender As System.Object, e As System.EventArgs) Handles btnClicDestro_Incolla.Click
        IncollaMateriale(False)
    End Sub

    Private Sub btnClicDestro_Stampa_Click(sender As System.Object, e As System.EventArgs) Handles btnClicDestro_Stampa.Click
        Stampa()
    End Sub

#Region "Menù cliccando nel piano di lavoro..."

    Private Sub AggiungiCalloutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AggiungiCalloutToolStripMenuItem.Click
        ' These menu items only change the Editing mode; nothing is added to the drawing at the
        ' moment of the click.
        Editing = E_EDITING.AggiungiCallout
    End Sub

    Private Sub AggiungiPoligonoDiMaterialeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AggiungiPoligonoDiMaterialeToolStripMenuItem.Click
        Editing = E_EDITING.Poligono
    End Sub

    Private Sub AggiungiCondizioneAlContornoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AggiungiCondizioneAlContornoToolStripMenuItem.Click
        Editing = E_EDITING.AggiungiCondizioneAlContorno
    End Sub

    Private Sub AggiungiInfittimentoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AggiungiInfittimentoToolStripMenuItem.Click
        Editing = E_EDITING.AggiungiInfittimento
    End Sub

#End Region

#Region "Controllo del PropertyGrid"

    Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        On Error Resume Next
        ' Only grid edits have an effect: an undo snapshot is taken first, then the viewport grid
        ' is resynchronised from Globale.ilPonte.Griglia.
        If TypeOf Me.PropertyGrid1.SelectedObject Is TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Griglia Then

            Undo_Push(True)
            ViewportLayout1.ActiveViewport.Grid.Visible = Globale.ilPonte.Griglia.Visibile
            ' Step is updated only when Dx is positive, so a zero or negative value keeps the
            ' previous step and avoids a zero-width grid. Example: Dx 10 and convertire 100 give a
            ' step of 0.1.
            If Globale.ilPonte.Griglia.Dx > 0 Then ViewportLayout1.ActiveViewport.Grid.Step = Globale.ilPonte.Griglia.Dx / Globale.ilPonte.Griglia.convertire
            ViewportLayout1.ActiveViewport.Grid.MajorLinesEvery = Globale.ilPonte.Griglia.DxPrimario
            ' The grid extent is symmetric around the origin. For example, L = 2 and H = 1 span
            ' from (-2,-1) to (2,1).
            ViewportLayout1.ActiveViewport.Grid.Max = New Point2D(Globale.ilPonte.Griglia.L, Globale.ilPonte.Griglia.H)
            ViewportLayout1.ActiveViewport.Grid.Min = New Point2D(-Globale.ilPonte.Griglia.L, -Globale.ilPonte.Griglia.H)
            ' The viewport must be invalidated, or the new grid settings would not show until the
            ' next repaint.
            ViewportLayout1.Invalidate()

        ElseIf TypeOf Me.PropertyGrid1.SelectedObject Is TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CondizioneAlContorno Then

            ' Every case is empty, so changing a boundary-condition property triggers no action in
            ' this handler.
            Select Case e.ChangedItem.Label
                Case "Visibile"
                Case "Passo"
                Case "L [m]"
                Case "H [m]"
                Case "Unità di misura passo"
                Case "infittimento"
            End Select

        End If
    End Sub

#End Region

#Region "Eventi dell'albero"

    Private Sub AdvTree1_NodeClick(sender As System.Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        If e.Node IsNot Nothing Then
            ' A right click zooms the viewport to fit the selected entities, with margin argument
            ' 100, but only when HoSelezione returns True.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If HoSelezione() Then
                    ViewportLayout1.ZoomFitSelectedLeaves(100)
                    ViewportLayout1.Invalidate()
                End If
            End If
        End If
    End Sub

    Private Sub AdvTree1_AfterNodeSelect(sender As System.Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next

        ' Selections made by code, or made while the tree Tag is "A", are ignored. This keeps
        ' programmatic tree updates from overwriting the viewport selection.
        If e.Action = DevComponents.AdvTree.eTreeAction.Code Or Me.AdvTree1.Tag = "A" Then Exit Sub

        'cancella le selezioni precedenti
        ViewportLayout1.Entities.ClearSelection()

        Dim id As Integer
        Dim idS As String = ""

        'cerca il tipo di elemento selezionato ed abilita i relativi bottoni...
        Select Case e.Node.Name.Substring(0, 1)

            ' Uppercase letters are category nodes that select every entity of a kind. Lowercase
            ' letters are single items whose node Tag is an index or id into a Globale.ilPonte
            ' collection.
            Case "M" 'il materiale è selezionato, seleziona tutti gli (eventuali) poligoni con quel materiale...
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("P|") Then
                        ViewportLayout1.Entities(iii).Selected = True
                    End If
                Next

            Case "m" 'manca il materiale...
                ' The Tag is a material Id. Each polygon entity's EntityData is split on "|", and
                ' its third field is used as the key into Poligoni. For example, "P|x|3" gives the
                ' key "3", and the entity is selected when that polygon's material Id equals the
                ' Tag.
                id = e.Node.Tag
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("P|") Then

                        idS = ViewportLayout1.Entities(iii).EntityData.ToString.Split(New Char() {"|"})(2)
                        If Globale.ilPonte.Poligoni(idS).Materiale.Id = id Then
                            ViewportLayout1.Entities(iii).Selected = True
                        End If
                    End If
                Next

            Case "P" 'il poligono è selezionato (eventualmente puntuale seleziona quel poligono)

                ' The bare name "P" is the category node. Names beginning "P|0" select polygons
                ' whose Nome equals the node name's third field. AndAlso keeps Substring(0, 3)
                ' from running on the one-character name.
                If e.Node.Name <> "P" AndAlso e.Node.Name.Substring(0, 3) = "P|0" Then
                    '---------------------
                    'Seleziona un poligono 
                    '---------------------
                    Dim nome As String = e.Node.Name.Split(New Char() {"|"})(2)
                    For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                        If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("P|") Then

                            idS = ViewportLayout1.Entities(iii).EntityData.ToString.Split(New Char() {"|"})(2)
                            ' The match is by Nome, so several polygons sharing a name are all
                            ' selected.
                            If Globale.ilPonte.Poligoni(idS).Nome = nome Then
                                ViewportLayout1.Entities(iii).Selected = True

                            End If
                        End If
                    Next

                Else
                    '------------------
                    'Seleziona tutti i poligoni 
                    '------------------
                    For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                        If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("P|") Then
                            ViewportLayout1.Entities(iii).Selected = True
                        End If
                    Next
                End If

            Case "E" 'levento è selezionato, seleziona tutti gli elementi...
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("E|") Then
                        ViewportLayout1.Entities(iii).Selected = True
                    End If
                Next

            Case "W" 'il camino selezionato, seleziona tutti gli elementi...
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("W|") Then
                        ViewportLayout1.Entities(iii).Selected = True
                    End If
                Next

            ' The tree letter "L" corresponds to the "M|" entity prefix, not to an "L|" one.
            Case "L" 'seleziona le linee di misura
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("M|") Then
                        ViewportLayout1.Entities(iii).Selected = True
                    End If
                Next

            Case "Q" 'le quote selezionate
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("Q|") Then
                        ViewportLayout1.Entities(iii).Selected = True
                    End If
                Next


            Case "D" 'le linee di costruzione selezionate
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("D|") Then
                        ViewportLayout1.Entities(iii).Selected = True
                    End If
                Next

             

            Case "e" 'un singolo evento...
                id = e.Node.Tag
                ' The entity prefix is built from the item's GUID, for example "E|" followed by
                ' the GUID. Exit For stops at the first match, so at most one entity is selected.
                idS = String.Format("E|{0}", Globale.ilPonte.Callout(id).GUID)
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith(idS) Then
                        ViewportLayout1.Entities(iii).Selected = True
                        Exit For
                    End If
                Next

            Case "w" 'un camino...
                id = e.Node.Tag
                ' Chimney items are looked up in the same Callout collection as events; only the
                ' "W|" prefix differs.
                idS = String.Format("W|{0}", Globale.ilPonte.Callout(id).GUID)
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith(idS) Then
                        ViewportLayout1.Entities(iii).Selected = True
                        Exit For
                    End If
                Next

            Case "q" 'una quota
                id = e.Node.Tag
                idS = String.Format("Q|{0}", Globale.ilPonte.Quote(id).GUID)
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith(idS) Then
                        ViewportLayout1.Entities(iii).Selected = True
                        Exit For
                    End If
                Next

            Case "d" 'una linea di costruzione
                id = e.Node.Tag
                idS = String.Format("D|{0}", Globale.ilPonte.LineeCostruzione(id).GUID)
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith(idS) Then
                        ViewportLayout1.Entities(iii).Selected = True
                        Exit For
                    End If
                Next

            Case "p" 'il poligono è selezionato...
                id = e.Node.Tag
                ' Disegna_Lettere runs only when an entity with this polygon's GUID is found, and
                ' it receives the same tree index.
                idS = String.Format("P|{0}", Globale.ilPonte.Poligoni(id).GUID)
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith(idS) Then
                        ViewportLayout1.Entities(iii).Selected = True
                        'disegna le lettere...
                        Disegna_Lettere(id)
                        Exit For
                    End If
                Next

            Case "l" 'la linea di misura
                id = e.Node.Tag
                idS = String.Format("M|{0}", Globale.ilPonte.SegmentiDiMisura(id).GUID)
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith(idS) Then
                        ViewportLayout1.Entities(iii).Selected = True
                        ' Disegna_SegmentoMisura is likewise called only after a matching
                        ' measuring-line entity is found.
                        Disegna_SegmentoMisura(id)
                        Exit For
                    End If
                Next

            Case "C" 'seleziona tutte le condizioni (aldilà della selezione puntuale sull'oggetto o sulla tipologia...)
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("C|") Then
                        ViewportLayout1.Entities(iii).Selected = True
                    End If
                Next


            Case "c" 'una condizione
                id = e.Node.Tag

                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1

                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("C|") Then

                        ' The third EntityData field is converted with CInt and compared with the
                        ' Tag. There is no Exit For, so every entity of that condition is
                        ' selected.
                        idS = ViewportLayout1.Entities(iii).EntityData.ToString.Split(New Char() {"|"})(2)

                        If CInt(idS) = id Then
                            ViewportLayout1.Entities(iii).Selected = True
                        End If

                        'disegna le lettere...
                        Disegna_CondizioneSelezionata(id)

                    End If
                Next

            Case Else

                'le nuove condizioni, seleziona tutte le condizioni (aldilà della selezione puntuale sull'oggetto...)
                For iii As Integer = 0 To ViewportLayout1.Entities.Count - 1
                    ' Any node name not covered above selects the condition entities ("C|").
                    If ViewportLayout1.Entities(iii).EntityData.ToString.StartsWith("C|") Then
                        ViewportLayout1.Entities(iii).Selected = True
                    End If
                Next

        End Select

        'rinfresca le entità...
        ViewportLayout1.Invalidate()
    End Sub

    Private Sub btnAggiorna_Click(sender As System.Object, e As System.EventArgs) Handles btnAggiorna.Click
        Albero_Aggiorna(False, True)
    End Sub

    Private Sub btnElimina_Click(sender As System.Object, e As System.EventArgs) Handles btnElimina.Click
        SelectDelete()
    End Sub

    Private Sub btnModifica_Click(sender As System.Object, e As System.EventArgs) Handles btnModifica.Click
        Selezione_Modifica()
    End Sub

#End Region

#Region "Finestra 3D"

    Private Sub ViewportLayout1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewportLayout1.DoubleClick

        ' Only in selection mode does a viewport double click open editing through btnModifica;
        ' the viewport Tag is then set to "A".
        If Me.Editing = E_EDITING.Seleziona Then
            Me.btnModifica.PerformClick()
            Me.ViewportLayout1.Tag = "A" 'setta la variabile...
        End If

    End Sub

#End Region
     

#Region "Eventi dell'albero"

    Private Sub AdvTree1_NodeDoubleClick(sender As System.Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeDoubleClick
        On Error Resume Next
        ' Only leaf nodes can be edited. AndAlso binds tighter than OrElse, so the handler exits
        ' when the name starts with none of p, c, l, e, w, d, q, or when it starts with "l". For
        ' example, "l…" and "M…" exit, while "p…" opens the editor.
        If e.Node.HasChildNodes Then Exit Sub
        If Not e.Node.Name.StartsWith("p") AndAlso _
            Not e.Node.Name.StartsWith("c") AndAlso _
           Not e.Node.Name.StartsWith("l") AndAlso _
           Not e.Node.Name.StartsWith("e") AndAlso _
            Not e.Node.Name.StartsWith("w") AndAlso _
           Not e.Node.Name.StartsWith("d") AndAlso _
            Not e.Node.Name.StartsWith("q") _
            OrElse e.Node.Name.StartsWith("l") _
            Then Exit Sub

        btnModifica.PerformClick()

    End Sub

    Private Sub AdvTree1_NodeMouseMove(sender As System.Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseMove
        On Error Resume Next
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        ' Only a left-button move over a material node ("m|") starts a drag, carrying the tree
        ' node itself as the data with a Copy effect.
        If Not e.Node.Name.StartsWith("m|") Then Exit Sub

        AdvTree1.DoDragDrop(e.Node, DragDropEffects.Copy)
    End Sub

    Private Sub ColorCombControl1_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ColorCombControl1.MouseMove
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        On Error Resume Next
        ' The selected color is dragged with every effect allowed. The button check comes before
        ' On Error Resume Next, so only left-button moves reach the drag.
        ColorCombControl1.DoDragDrop(ColorCombControl1.SelectedColor, DragDropEffects.All)
    End Sub

#End Region

End Class
