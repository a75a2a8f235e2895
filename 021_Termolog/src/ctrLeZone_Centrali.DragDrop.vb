' Handles dragging generator nodes onto centrale nodes of AdvTree1, plus the Registra/Annulla
' buttons and the separator lines of two panels. NodeDragStart passes the selected Node object to
' DoDragDrop, and DragOver highlights the node under the cursor. DragDrop reads that Node back,
' takes the generator's category and service code from its Name, finds the centrale the drop lands
' on, and checks whether the two services fit. When they fit it calls Nuovo_Generatore with flags
' chosen for that pair; otherwise a frmAvviso dialog explains why the drop was refused. The button
' handlers only raise Registra and Annulla for the hosting code.
Imports TERMOLOG.Archivi

Partial Public Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl


    Private Sub AdvTree1_DragDrop1(sender As Object, e As DragEventArgs) Handles AdvTree1.DragDrop
        ' With On Error Resume Next, any failing statement (a short Split result, a bad Tag key)
        ' is skipped and execution goes on at the next line, so no exception leaves the handler;
        ' variables it fails to set keep their earlier values.
        On Error Resume Next
        ' As a local enum this starts at 0, so a category field other than "0", "1" or "3" leaves
        ' category 0.
        Dim cat_generatore As TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE
        ' See if the node was dropped on a match. 
        Dim pt As Point = AdvTree1.PointToClient(New Point(e.X, e.Y))
        Dim targetNode As DevComponents.AdvTree.Node = AdvTree1.GetNodeAt(pt)
        ' The drop landed on empty tree space, so there is no centrale to add to.
        If targetNode Is Nothing Then
            MsgBox(My.Resources.Rilascia_il_generatore_su_una_, MsgBoxStyle.Information, My.Resources.attenzione1)
            Exit Sub
        End If
        ' Selecting the target and scrolling it into view shows the user which node received the
        ' drop.
        AdvTree1.SelectedNode = targetNode
        AdvTree1.SelectedNode.EnsureVisible()
        ' Retrieve the node. 
        Dim dragNode As DevComponents.AdvTree.Node = CType(e.Data.GetData(GetType(DevComponents.AdvTree.Node)), DevComponents.AdvTree.Node)
        ' CInt of a Nothing Tag gives 0, so a dragged node without a positive Tag ends in the
        ' "select a generator" message at the bottom.
        Dim nuovoGeneratore As Integer = CInt(dragNode.Tag)
        If nuovoGeneratore > 0 Then
            ' Name is split on "|"; field 1 maps "0" to category 0, "1" to category 2 and "3" to
            ' category 1. For example, a Name of "x|3|HW+" gives category 1.
            Select Case dragNode.Name.Split("|")(1)
                Case "0"
                    cat_generatore = 0
                Case "1"
                    cat_generatore = 2
                Case "3"
                    cat_generatore = 1
            End Select
            ' Field 2 is the generator's service code; for "x|3|HW+" this gives "HW+", which
            ' becomes "HW" once the plus is removed and is then matched in the Select Case below.
            Dim CodGENERATORE As String = dragNode.Name.Split("|")(2)
            CodGENERATORE = CodGENERATORE.Replace("+", "")
            Dim CodCentraleTermica As String = String.Empty
            Dim Descrizione_C_Termica As String = String.Empty
            ' The target is normalised to the node whose Tag indexes the centrale list. An "X"
            ' node redirects to its first child, a "C" node is used as it is, and a "_FISC" node
            ' redirects to its parent.
            If targetNode.Name.StartsWith("X") Then
                targetNode = targetNode.Nodes(0)
                If targetNode Is Nothing Then
                    MsgBox(My.Resources.Devi_aggiungere_le_centrali, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    Exit Sub
                End If
            ElseIf targetNode.Name.StartsWith("C") Then
            ElseIf targetNode.Name.StartsWith("_FISC") Then
                targetNode = targetNode.Parent
            End If
            ' targetNode.Tag is the key into the list of active centrali. A hybrid centrale turns
            ' service H into code HC and HW into HCW, and any other service into an empty code
            ' with an empty description, which no generator case below accepts.
            If pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)(targetNode.Tag).Ibrida Then
                Select Case pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)(targetNode.Tag).Servizio
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        CodCentraleTermica = "HC"
                        Descrizione_C_Termica = "Riscaldamento e raffrescamento"
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        CodCentraleTermica = "HCW"
                        Descrizione_C_Termica = "Riscaldamento, raffrescamento e produzione di ACS"
                    Case Else
                        CodCentraleTermica = ""
                End Select
            Else
                ' A non-hybrid centrale maps its service straight to a code and a localised
                ' description; a service not listed leaves both empty.
                Select Case pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)(targetNode.Tag).Servizio
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        CodCentraleTermica = "C"
                        Descrizione_C_Termica = My.Resources.Raffrescamento
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        CodCentraleTermica = "H"
                        Descrizione_C_Termica = My.Resources.Riscaldamento
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        CodCentraleTermica = "HW"
                        Descrizione_C_Termica = My.Resources.Riscaldamento_e_produzione_di_
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        CodCentraleTermica = "W"
                        Descrizione_C_Termica = My.Resources.produzione_ACS
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                        CodCentraleTermica = "HC"
                        Descrizione_C_Termica = "Riscaldamento e raffrescamento"
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                        CodCentraleTermica = "HCW"
                        Descrizione_C_Termica = "Riscaldamento, raffrescamento e produzione di ACS"
                End Select
            End If
            ' The With block evaluates the lookup once, and Carica_INPUT_Generatori runs before
            ' any read of .generatori_XML in the checks below.
            With pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)(targetNode.Tag)
                .Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
                ' CorrispondenzaGenerPDC means the drop was accepted. MessaggioErrore means
                ' Descrizione_C_Termica now holds a specific resource message. BackupGas means the
                ' pair matched but nothing was added because the category is not 0.
                Dim CorrispondenzaGenerPDC As Boolean = False
                Dim MessaggioErrore As Boolean = False
                Dim BackupGas As Boolean = False
                ' Simple pairs add the generator at once. Onto HW, HC or HCW centrali, the
                ' generator is accepted only if .generatori_XML already holds one with a fitting
                ' service. Example: an "H" generator of category 0 dropped on an HC centrale that
                ' holds an H generator calls Nuovo_Generatore(True, False, id, 0, True); with
                ' category 1 or 2 it sets BackupGas instead and adds nothing.
                Select Case CodGENERATORE
                    Case "H"

                        If (CodCentraleTermica = "H") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "HW") Then
                            ' If generatori_XML is Nothing, no flag is set, so the user gets the
                            ' generic "does not provide this service" message rather than the
                            ' prerequisite one.
                            If IsNothing(.generatori_XML) = False Then
                                ' Exit For stops at the first fitting generator, so
                                ' Nuovo_Generatore is called at most once.
                                For ct = 0 To .generatori_XML.Count - 1
                                    If .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                                        CorrispondenzaGenerPDC = True
                                        Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, False)
                                        Exit For
                                    End If
                                Next
                                If CorrispondenzaGenerPDC = False Then
                                    MessaggioErrore = True
                                    Descrizione_C_Termica = My.Resources.E_necessario_inserire_prima_
                                End If
                            End If
                        ElseIf (CodCentraleTermica = "HC") Then
                            If IsNothing(.generatori_XML) = False Then
                                For ct = 0 To .generatori_XML.Count - 1
                                    If .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H OrElse
                                        .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC OrElse
                                        .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW Then
                                        CorrispondenzaGenerPDC = True
                                        ' Into an HC centrale only a category 0 generator is
                                        ' added, with the last argument True; other categories
                                        ' only raise the BackupGas warning.
                                        If cat_generatore = 0 Then
                                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, True)
                                        Else
                                            BackupGas = True
                                        End If

                                        Exit For
                                    End If
                                Next
                                If CorrispondenzaGenerPDC = False Then
                                    MessaggioErrore = True
                                    Descrizione_C_Termica = My.Resources.Prima_di_inserire_il_generatore_
                                End If
                            End If
                        ElseIf (CodCentraleTermica = "HCW") Then
                            ' Onto HCW, an H generator needs an existing HW or HCW generator, not
                            ' H or HC as the HC branch accepts.
                            If IsNothing(.generatori_XML) = False Then
                                For ct = 0 To .generatori_XML.Count - 1
                                    If .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW OrElse
                                        .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW Then
                                        CorrispondenzaGenerPDC = True
                                        If cat_generatore = 0 Then
                                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, True)
                                        Else
                                            BackupGas = True
                                        End If

                                        Exit For
                                    End If
                                Next
                                If CorrispondenzaGenerPDC = False Then
                                    MessaggioErrore = True
                                    Descrizione_C_Termica = My.Resources.Prima_di_inserire_il_generatore_
                                End If
                            End If
                        End If

                    ' A "W" generator goes straight into a W centrale with both flags False. HW
                    ' and HCW centrali need an existing generator as the "H" case does; H, HC and
                    ' C centrali have no branch and are refused.
                    Case "W"
                        If (CodCentraleTermica = "W") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(False, False, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "HW") Then
                            If IsNothing(.generatori_XML) = False Then
                                For ct = 0 To .generatori_XML.Count - 1
                                    If .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                                        CorrispondenzaGenerPDC = True
                                        Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, False)
                                        Exit For
                                    End If
                                Next
                                If CorrispondenzaGenerPDC = False Then
                                    MessaggioErrore = True
                                    Descrizione_C_Termica = My.Resources.E_necessario_inserire_prima_
                                End If
                            End If
                        ElseIf (CodCentraleTermica = "HCW") Then
                            If IsNothing(.generatori_XML) = False Then
                                For ct = 0 To .generatori_XML.Count - 1
                                    If .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW OrElse
                                         .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW Then
                                        CorrispondenzaGenerPDC = True
                                        If cat_generatore = 0 Then
                                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, True)
                                        Else
                                            BackupGas = True
                                        End If

                                        Exit For
                                    End If
                                Next
                                If CorrispondenzaGenerPDC = False Then
                                    MessaggioErrore = True
                                    Descrizione_C_Termica = My.Resources.Prima_di_inserire_il_generatore_
                                End If
                            End If
                        End If
                    ' A "C" generator fits only a C centrale; the empty Else leaves the drop
                    ' unmatched.
                    Case "C"
                        If (CodCentraleTermica = "C") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(False, True, nuovoGeneratore, cat_generatore, False)
                        Else

                        End If
                    ' An "HW" generator is added directly to HW and H centrali with (True, False)
                    ' and to W centrali with (False, False). HC and HCW centrali follow the same
                    ' prerequisite and category rules as the "H" case.
                    Case "HW"
                        If (CodCentraleTermica = "HW") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "H") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "W") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(False, False, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "HC") Then
                            If IsNothing(.generatori_XML) = False Then
                                For ct = 0 To .generatori_XML.Count - 1
                                    If .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H OrElse
                                         .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC OrElse
                                         .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW Then
                                        CorrispondenzaGenerPDC = True
                                        If cat_generatore = 0 Then
                                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, True)
                                        Else
                                            BackupGas = True
                                        End If

                                        Exit For
                                    End If
                                Next
                                If CorrispondenzaGenerPDC = False Then
                                    MessaggioErrore = True
                                    Descrizione_C_Termica = My.Resources.Prima_di_inserire_il_generatore_
                                End If
                            End If
                        ElseIf (CodCentraleTermica = "HCW") Then
                            If IsNothing(.generatori_XML) = False Then
                                For ct = 0 To .generatori_XML.Count - 1
                                    If .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW OrElse
                                        .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW Then
                                        CorrispondenzaGenerPDC = True
                                        If cat_generatore = 0 Then
                                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, True)
                                        Else
                                            BackupGas = True
                                        End If

                                        Exit For
                                    End If
                                Next
                                If CorrispondenzaGenerPDC = False Then
                                    MessaggioErrore = True
                                    Descrizione_C_Termica = My.Resources.Prima_di_inserire_il_generatore_
                                End If
                            End If
                        Else

                        End If
                    ' An "HC" generator is added directly to H, C and HC centrali, and to HW
                    ' centrali only after an existing HW generator is found. An HCW centrale has
                    ' no branch here, so that drop gets the generic message.
                    Case "HC"
                        If (CodCentraleTermica = "H") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "HW") Then
                            If IsNothing(.generatori_XML) = False Then
                                For ct = 0 To .generatori_XML.Count - 1
                                    If .generatori_XML(ct).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                                        CorrispondenzaGenerPDC = True
                                        Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, False)
                                        Exit For
                                    End If
                                Next
                                If CorrispondenzaGenerPDC = False Then
                                    MessaggioErrore = True
                                    Descrizione_C_Termica = My.Resources.E_necessario_inserire_prima_
                                End If
                            End If
                        ElseIf (CodCentraleTermica = "C") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(False, True, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "HC") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, False)
                        End If
                    ' An "HCW" generator is accepted by all six centrale codes without checking
                    ' existing generators. Note the HC pair passes (True, True) and the HCW pair
                    ' passes (False, False).
                    Case "HCW"
                        If (CodCentraleTermica = "H") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "W") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(False, False, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "HW") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(True, False, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "C") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(False, True, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "HC") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(True, True, nuovoGeneratore, cat_generatore, False)
                        ElseIf (CodCentraleTermica = "HCW") Then
                            CorrispondenzaGenerPDC = True
                            Nuovo_Generatore(False, False, nuovoGeneratore, cat_generatore, False)
                        Else

                        End If
                End Select
                ' Reporting happens only after the Select Case, so a single dialog is shown per
                ' drop.
                If CorrispondenzaGenerPDC = False Then
                    If MessaggioErrore = True Then
                        ' Descrizione_C_Termica was overwritten with the prerequisite message, so
                        ' it is shown unchanged.
                        Dim frmAvviso As New Termolog.Strumenti.frmAvviso(Descrizione_C_Termica)

                        frmAvviso.ShowDialog(Me.ParentForm)
                    Else
                        ' The resource text is formatted with the centrale's service description,
                        ' which is empty when the service was not mapped above.
                        Dim msg As String = String.Format(My.Resources.Questo_generatore_non_eroga_, Descrizione_C_Termica)

                        Dim frmAvviso As New Termolog.Strumenti.frmAvviso(msg)

                        frmAvviso.ShowDialog(Me.ParentForm)
                    End If

                Else
                    ' BackupGas is set only on paths that skipped Nuovo_Generatore, so this
                    ' warning is the user's only feedback for that drop.
                    If BackupGas Then
                        Dim msg As New Termolog.Strumenti.frmAvviso("Il generatore di backup deve essere alimentato a gas o combustibile fossile")

                        msg.ShowDialog(Me.ParentForm)
                    End If
                End If
            End With

        Else
            ' Reached when the dragged node's Tag converts to 0 or less.
            MsgBox(My.Resources.Seleziona_un_generatore, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub AdvTree1_DragEnter(sender As Object, e As DragEventArgs) Handles AdvTree1.DragEnter
        ' Accepts whatever effect the source allows, which is Move for drags started by
        ' NodeDragStart.
        e.Effect = e.AllowedEffect
    End Sub


    Private Sub AdvTree1_DragOver(sender As Object, e As DragEventArgs) Handles AdvTree1.DragOver
        ' Errors from hit-testing are ignored so hovering can never throw during a drag.
        On Error Resume Next
        Dim pt As Point = AdvTree1.PointToClient(New Point(e.X, e.Y))
        ' Selecting the hovered node gives live feedback of the drop target; off any node this
        ' selects Nothing.
        AdvTree1.SelectedNode = AdvTree1.GetNodeAt(pt)
    End Sub

    Private Sub AdvTree1_NodeDragStart(sender As Object, e As EventArgs) Handles AdvTree1.NodeDragStart
        On Error Resume Next
        ' No selection means there is nothing to drag.
        If AdvTree1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        ' Root nodes (no Parent) cannot be dragged; only child nodes start a drag.
        If AdvTree1.SelectedNode.Parent Is Nothing Then
            Exit Sub
        End If
        ' The Node itself is the drag data, which DragDrop reads back by type.
        AdvTree1.DoDragDrop(AdvTree1.SelectedNode, DragDropEffects.Move)
    End Sub

    Private Sub butREGISTRA_Click(sender As Object, e As EventArgs) Handles butREGISTRA.Click
        ' Only raises the event; the control's container decides what registering means.
        RaiseEvent Registra()
    End Sub

    Private Sub butANNULLA_Click(sender As Object, e As EventArgs) Handles butANNULLA.Click
        ' Only raises Annulla for the container to handle.
        RaiseEvent Annulla()
    End Sub

    Private Sub Panel_Registra_Annulla_Paint(sender As Object, e As PaintEventArgs) Handles Panel_Registra_Annulla.Paint
        ' Draws a silver separator along the top edge of the button panel.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, Panel_Registra_Annulla.Width, 0)
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' Height - 1 is the last visible pixel row, so the separator sits on the panel's bottom
        ' edge.
        e.Graphics.DrawLine(Pens.Silver, 0, Panel1.Height - 1, Panel1.Width, Panel1.Height - 1)
    End Sub
End Class
