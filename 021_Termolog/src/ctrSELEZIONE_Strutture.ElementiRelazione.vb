' Handles edit and delete commands for structures shown in two AdvTree views: AdvTree1, which
' holds the structures of the Relazione, and trvStruA, which holds the general archive. Node names
' encode each element. The first two characters pick the structure kind, and the characters
' between them and the final character are parsed as the integer ID. Opaque structures take their
' sub-kind from an ancestor node's name. Edit commands decode the selected node, open
' Modifica_Struttura with the matching frmTermolog.E_QUALE_STRUTTURA value and then rebuild the
' tree. Deletion first gathers checked visible nodes into the shared pListaNodiCheck list, then
' checks each one against the owner form's dispersion tables, asks for confirmation once and
' removes the structures.
Imports DevComponents.AdvTree
Imports Servizi
Imports Termolog.Archivi
Imports Termolog.Archivi.clProprietaProgetto

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Opens the edit dialog for the node selected in AdvTree1 and rebuilds that tree afterwards.
    ''' The first argument to Modifica_Struttura is False here, while the archive counterpart passes
    ''' True.
    ''' </summary>
    Public Sub Modifica_Elemento_Relazione()
        ' Any runtime error is skipped, including one raised inside Relazione_GetID for an
        ' unparsable name. In that case IDDaModificare keeps its default of 0, and the user gets
        ' the "select an element" message instead.
        On Error Resume Next
        Dim IDDaModificare As Integer
        Dim dimodificare As E_TIPO_STRUTTURA
        IDDaModificare = Relazione_GetID()
        If IDDaModificare = 0 Then
            MsgBox(My.Resources.Seleziona_l_elemento_da_modifi, MsgBoxStyle.Information, My.Resources.Modifica)
            Exit Sub
        End If


        ' The two-character prefix of the node name picks the structure kind. A prefix that
        ' matches no case opens nothing, but the tree is still rebuilt below.
        Select Case AdvTree1.SelectedNode.Name.Substring(0, 2)
            Case tbOPACA
                Dim radiceNODO As String
                ' For opaque nodes, the parent's name decides the sub-kind. Only the text before
                ' the first backslash is compared, so a parent named "abc\def" is matched as
                ' "abc".
                radiceNODO = AdvTree1.SelectedNode.Parent.Name
                If radiceNODO.Contains("\") Then
                    radiceNODO = Split(radiceNODO, "\")(0)
                End If

                Select Case radiceNODO
                    Case chiavePARETE
                        Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_PARETE, IDDaModificare)
                    Case chiaveCOPERTURA
                        Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA, IDDaModificare)
                    Case chiavePAVIMENTO
                        Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO, IDDaModificare)
                    Case chiaveSOFFITTO
                        Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO, IDDaModificare)
                    Case chiavePORTA
                        Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_PORTA, IDDaModificare)
                    Case chiaveCASSONETTO
                        Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO, IDDaModificare)
                    Case chiaveVETRO
                        Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE, IDDaModificare)
                End Select


            ' Nodes with the opaque-opening prefix are edited as doors, the same kind as a door
            ' found under an opaque parent.
            Case tbOPACA_APERTURA : Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_PORTA, IDDaModificare)
            Case tbFINESTRA : Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA, IDDaModificare)
            Case tbPONTE : Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_PONTE, IDDaModificare)
            Case tbSTRUVSTERRENO : Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO, IDDaModificare)
            Case tbPRECALCOLATA : Modifica_Struttura(False, frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA, IDDaModificare)
        End Select

        ' The rebuild runs whether or not a dialog was opened.
        MostraStrutture_Relazione(AdvTree1, True)
    End Sub


    ''' <summary>
    ''' Turns the selected node's name into the ID by dropping the first two characters and the last
    ''' one. For example, "ab42c" becomes "42c" and then 42. This function has no error handler, so
    ''' any failure goes to the caller's handler.
    ''' </summary>
    Private Function Relazione_GetID() As Integer
        ' Relazione: Verifico quale struttura è stata selezionata
        Dim ID As Integer
        Dim CodiceElementoSelezionato As String
        ID = 0

        CodiceElementoSelezionato = Mid(AdvTree1.SelectedNode.Name, 3)        ' Tolgo dal codice gli identificatori del tipo di elemento
        ' A name shorter than three characters gives Left a negative length and throws. A
        ' non-numeric middle part makes CInt throw.
        ID = CInt(Strings.Left(CodiceElementoSelezionato, CodiceElementoSelezionato.Length - 1))

        Return ID
    End Function

    ''' <summary>
    ''' Walks the subtree recursively in pre-order and appends every checked node to
    ''' pListaNodiCheck, so the list follows the tree's top-to-bottom order.
    ''' </summary>
    Private Sub Relazione_GetElementiChecked(ByVal nodo As Node)
        ' A hidden node stops the walk for its whole subtree, so checked children under a hidden
        ' parent are never collected.
        If Not nodo.Visible Then
            Exit Sub
        End If
        If nodo.Checked Then
            pListaNodiCheck.Add(nodo)
        End If

        For i = 0 To nodo.Nodes.Count - 1
            Relazione_GetElementiChecked(nodo.Nodes(i))
        Next

    End Sub

    ''' <summary>
    ''' Deletes every checked structure from the Relazione with one confirmation. When nothing is
    ''' checked, it falls back to the highlighted node or nodes.
    ''' </summary>
    Public Sub Elimina_Elementi_Relazione()
        On Error Resume Next
        ' The shared list is cleared so that nodes collected by an earlier call are not deleted
        ' again.
        pListaNodiCheck.Clear()


        For i = 0 To AdvTree1.Nodes.Count - 1
            Relazione_GetElementiChecked(AdvTree1.Nodes(i))
        Next

        ' This flag stays False and is passed as the messaggio argument, so the per-item prompt in
        ' Elimina_Elementi_Relazione_EliminaNodoSelezionato is skipped. The single confirmation
        ' below replaces it.
        Dim elimATampello As Boolean = False
        Dim seletto As String = ""

        'Se ho più nodi checkati procedo ad eliminarli tutti
        If pListaNodiCheck.Count > 0 Then

            Dim idDaEliminare As Integer
            Dim cosaDaEliminare As E_TIPO_STRUTTURA
            idDaEliminare = 0

            'Verifico presenza delle strutture nelle tabelle
            Dim usataIntabelle As Boolean

            Dim elencoElementi As New Text.StringBuilder
            Dim stringaMessaggio As String

            AdvTree1.BeginUpdate()

            For i = 0 To pListaNodiCheck.Count - 1

                ' Checked nodes that are not structures, such as group labels, are skipped in both
                ' passes.
                If Not ElementoSelezionatoIsStruttura(pListaNodiCheck(i)) Then
                    'Se non è una struttura non devo effettuare nessuna verifica
                    GoTo salta
                End If

                GetElementoSelezionato(pListaNodiCheck(i), idDaEliminare, cosaDaEliminare, "")
                ' This first pass only detects which structures are referenced by the dispersion
                ' tables, so the user can be warned before anything is removed.
                usataIntabelle = CType(pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(pOggettoDispersioni, cosaDaEliminare, idDaEliminare, False)
                If usataIntabelle Then
                    'Effettuo un controllo per verificare la presenza della struttura in una o più tabelle
                    If elencoElementi.ToString <> "" Then
                        ' The separator is added only after the first entry, so two hits produce
                        ' "[A], [B]".
                        elencoElementi.Append(", ")
                    End If

                    elencoElementi.Append(String.Format("[{0}]", pListaNodiCheck(i).Text))

                End If
salta:
            Next
            ' Updating resumes before the dialog, so an early Exit Sub on "No" does not leave the
            ' tree suspended.
            AdvTree1.EndUpdate()

            If elencoElementi.ToString <> "" Then
                stringaMessaggio = My.Resources.Le_strutture_0_che_vuoi_elimin & vbCr
                stringaMessaggio = stringaMessaggio & My.Resources.Eliminandole_cancellerai_anche
                ' The combined resource text is used as a format string, with the bracketed name
                ' list as argument {0}.
                stringaMessaggio = String.Format(stringaMessaggio, elencoElementi.ToString)

                ' Answering No leaves every structure in place.
                If MsgBox(stringaMessaggio, vbYesNo + vbQuestion, My.Resources.Attenzione) = vbNo Then Exit Sub
            Else
                If MsgBox(My.Resources.L_eliminazione_è_una_operazion, vbYesNo + vbQuestion, My.Resources.Attenzione) = vbNo Then Exit Sub
            End If


            AdvTree1.BeginUpdate()

            For i = 0 To pListaNodiCheck.Count - 1

                If Not ElementoSelezionatoIsStruttura(pListaNodiCheck(i)) Then
                    'Se non è una struttura non devo effettuare nessuna verifica
                    GoTo salta2
                End If

                ' A literal is passed for the ByRef next-node key, so that value is discarded
                ' here.
                Elimina_Elementi_Relazione_EliminaNodoSelezionato(pListaNodiCheck(i), elimATampello, "")

salta2:
            Next
            AdvTree1.EndUpdate()

            ' The tree is rebuilt once after all deletions, not after each one.
            MostraStrutture_Relazione(AdvTree1, False)


        Else
            'Se non ho nodi checkati elimino quello evidenziato

            If Not ElementoSelezionatoIsStruttura(AdvTree1.SelectedNode) Then
                'Verifico che la mia selezione non sia un'etichetta
                MsgBox(My.Resources.Seleziona_l_elemento_da_elimin, vbInformation, My.Resources.Attenzione)
                Exit Sub
            End If

            ' The single-selection and multi-selection overloads of gestiscoDragDropDaRelAArchivio
            ' handle the deletion. The single overload receives False as a third argument.
            If AdvTree1.SelectedNodes.Count = 1 Then
                gestiscoDragDropDaRelAArchivio(AdvTree1.SelectedNode, seletto, False)
            Else
                gestiscoDragDropDaRelAArchivio(AdvTree1.SelectedNodes, seletto)
            End If
            ' If seletto is non-empty after the call, the node with that name is selected again.
            If seletto <> "" Then
                AdvTree1.SelectedNode = AdvTree1.FindNodeByName(seletto)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Deletes one structure node from the Relazione and, when it is used there, from the
    ''' dispersion tables as well. It returns False when the ID is 0 or the user declines.
    ''' chiaveNodoSuccessivo receives the name of the next sibling, or keeps its incoming value when
    ''' there is no next sibling.
    ''' </summary>
    Private Function Elimina_Elementi_Relazione_EliminaNodoSelezionato(ByVal nododaEliminare As Node, messaggio As Boolean, ByRef chiaveNodoSuccessivo As String) As Boolean
        ' Because errors are skipped, a failing deletion call still reaches Return True.
        On Error Resume Next
        Dim idStruttura As Integer
        Dim cosaStruttura As E_TIPO_STRUTTURA
        Dim usataIntabelle As Boolean
        Dim chiaveNodoPrecedente As String = ""
        idStruttura = 0

        GetElementoSelezionato(nododaEliminare,
                               idStruttura,
                               cosaStruttura,
                               chiaveNodoPrecedente)
        ' An ID of 0 means GetElementoSelezionato found no structure, so nothing is deleted.
        If idStruttura = 0 Then Return False


        ' Usage is checked before the deletion, because it decides both which warning is shown and
        ' whether the tables are cleaned afterwards.
        usataIntabelle = CType(pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(pOggettoDispersioni, cosaStruttura, idStruttura, False)

        If messaggio Then
            Dim msg As MsgBoxResult
            Dim msg1, msg2 As String
            msg1 = My.Resources.A_seguito_dell_eliminazione_i_ & vbCr
            msg1 = msg1 & My.Resources.Confermi_l_operazione
            msg2 = My.Resources.La_struttura_che_vuoi_eliminar & vbCr
            msg2 = msg2 & My.Resources.Eliminando_l_elemento_cancelli
            ' Structures referenced by a table get the stronger warning that table rows will also
            ' go. Unused ones get the generic confirmation.
            If usataIntabelle Then
                msg = MsgBox(msg2, vbYesNo + vbQuestion, My.Resources.Attenzione)
            Else
                msg = MsgBox(msg1, vbYesNo + vbQuestion, My.Resources.Attenzione)
            End If
            If msg = vbNo Then Return False
        End If

        'elimino la struttura dal database della relazione
        EliminaDaRelazione_Tabella(CStr(nododaEliminare.Tag), idStruttura, ClGlobal.folderTemp)


        ' The next sibling's name is read from the node itself, so a caller can restore the
        ' selection after the tree is rebuilt.
        If nododaEliminare.NextNode IsNot Nothing Then
            chiaveNodoSuccessivo = nododaEliminare.NextNode.Name
        End If

        ' Table rows are removed only after the structure has been deleted from the Relazione
        ' database.
        If usataIntabelle Then
            frmTermolog.DISPERSIONI_EliminaStrutturaDaTabella(pOggettoDispersioni, cosaStruttura, idStruttura)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Archive counterpart of Modifica_Elemento_Relazione. It works on trvStruA, passes True to
    ''' Modifica_Struttura and selects the edited node again after the rebuild.
    ''' </summary>
    Public Sub Modifica_Elemento_Archivio()
        Dim cosaStruttura As E_TIPO_STRUTTURA
        On Error Resume Next
        Dim idStruttura As Integer
        Dim chiaveSaved As String
        idStruttura = 0

        chiaveSaved = String.Empty
        GetElementoSelezionato(trvStruA.SelectedNode,
                           idStruttura,
                           cosaStruttura, chiaveSaved)
        ' An ID of 0, including after a skipped error, ends the command without opening a dialog.
        If idStruttura = 0 Then Exit Sub

        Dim chiave As String
        Dim tmpNode As Node

        ' The name is saved before the rebuild, because the rebuilt tree holds new Node objects.
        chiave = trvStruA.SelectedNode.Name

        Select Case cosaStruttura
            Case E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Dim chiaveStruttura As String

                chiaveStruttura = ""
                ' When the parent name contains a backslash, the sub-kind comes from the root
                ' ancestor rather than from the parent.
                If trvStruA.SelectedNode.Parent.Name.Contains("\") Then
                    tmpNode = trvStruA.SelectedNode

                    Do While True

                        ' This is overwritten on every step up, so the value kept is the first
                        ' five characters of the root's name. For a chain root, group, leaf, it
                        ' ends with root. A name shorter than five characters throws, and the
                        ' error is skipped.
                        chiaveStruttura = tmpNode.Name.Substring(0, 5)
                        If tmpNode.Parent Is Nothing Then
                            Exit Do
                        End If

                        tmpNode = tmpNode.Parent
                    Loop

                Else
                    ' Without a backslash, the parent's name is used when the grandparent is named
                    ' "---". Otherwise the grandparent's name is used.
                    If trvStruA.SelectedNode.Parent.Parent.Name = "---" Then
                        chiaveStruttura = trvStruA.SelectedNode.Parent.Name
                    Else
                        chiaveStruttura = trvStruA.SelectedNode.Parent.Parent.Name
                    End If
                End If

                Select Case chiaveStruttura
                    Case chiavePARETE
                        Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_PARETE, idStruttura)
                    Case chiaveCOPERTURA
                        Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA, idStruttura)
                    Case chiavePAVIMENTO
                        Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO, idStruttura)
                    Case chiaveSOFFITTO
                        Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO, idStruttura)
                    Case chiavePORTA
                        Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_PORTA, idStruttura)
                    Case chiaveCASSONETTO
                        Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO, idStruttura)
                    Case chiaveVETRO
                        Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE, idStruttura)
                End Select

            Case E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA : Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_PORTA, idStruttura)
            Case E_TIPO_STRUTTURA.FINESTRA : Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA, idStruttura)
            Case E_TIPO_STRUTTURA.PONTE : Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_PONTE, idStruttura)
            Case E_TIPO_STRUTTURA.STRU_VS_TERRENO : Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO, idStruttura)
            Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA : Modifica_Struttura(True, frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA, idStruttura)
        End Select

        ' Rebuilds the archive tree so that the edited values are shown.
        MostraStrutture_ArchivioGenerale(trvStruA, True, True)


        ' Only nodes at the second level are searched. A matching node deeper down is not selected
        ' again, and Exit For leaves only the inner loop.
        For Each nodo As Node In trvStruA.Nodes
            For Each nodo1 As Node In nodo.Nodes
                If nodo1.Name = chiave Then
                    trvStruA.SelectedNode = nodo1
                    trvStruA.SelectedNode.EnsureVisible()
                    Exit For
                End If

            Next
        Next

    End Sub

    ' FUNZIONI COMUNI
    Public Sub GetInfoSelezione_Archivio(ByRef id As Integer, ByRef cosa As frmTermolog.E_QUALE_STRUTTURA)
        ' Decodes the trvStruA selection into an ID and a structure kind, using the same name
        ' rules as the edit commands. cosa is not reset here, so it keeps the caller's value when
        ' the ID is 0 or no case matches.
        On Error Resume Next

        Dim CodiceElementoSelezionato As String
        id = 0
        CodiceElementoSelezionato = Mid(trvStruA.SelectedNode.Name, 3)        ' Tolgo dal codice gli identificatori del tipo di elemento
        ' For example, a node named "ab42c" gives an ID of 42. With a missing or unparsable name
        ' the error is skipped and id stays 0.
        id = CInt(Strings.Left(CodiceElementoSelezionato, CodiceElementoSelezionato.Length - 1))
        If id = 0 Then Exit Sub

        Select Case trvStruA.SelectedNode.Name.Substring(0, 2)

            Case tbOPACA
                Dim tmp As String
                ' The sub-kind comes from the first five characters of the parent's name, without
                ' splitting at a backslash.
                tmp = trvStruA.SelectedNode.Parent.Name.Substring(0, 5)

                Select Case tmp
                    Case chiavePARETE : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                    Case chiaveCOPERTURA : cosa = frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                    Case chiavePAVIMENTO : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                    Case chiaveSOFFITTO : cosa = frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                    Case chiavePORTA : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                    Case chiaveCASSONETTO : cosa = frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO
                    Case chiaveVETRO : cosa = frmTermolog.E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE
                End Select

            Case tbOPACA_APERTURA : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PORTA
            Case tbFINESTRA : cosa = frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
            Case tbPONTE : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PONTE
            Case tbSTRUVSTERRENO : cosa = frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
            Case tbPRECALCOLATA : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA
        End Select

    End Sub

    ''' <summary>
    ''' Same decoding as GetInfoSelezione_Archivio, but for AdvTree1, with both outputs reset first.
    ''' </summary>
    Public Sub GetInfoSelezione_Relazione(ByRef id As Integer, ByRef cosa As frmTermolog.E_QUALE_STRUTTURA)
        On Error Resume Next

        Dim CodiceElementoSelezionato As String
        id = 0
        ' Callers get E_GENERICA with ID 0 when nothing is selected or the name cannot be parsed.
        cosa = frmTermolog.E_QUALE_STRUTTURA.E_GENERICA
        If AdvTree1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        CodiceElementoSelezionato = Mid(AdvTree1.SelectedNode.Name, 3)        ' Tolgo dal codice gli identificatori del tipo di elemento
        id = CInt(Strings.Left(CodiceElementoSelezionato, CodiceElementoSelezionato.Length - 1))
        If id = 0 Then Exit Sub

        Select Case AdvTree1.SelectedNode.Name.Substring(0, 2)

            Case tbOPACA
                Dim tmp As String
                ' A parent name shorter than five characters throws here. The error is skipped,
                ' and cosa stays E_GENERICA.
                tmp = AdvTree1.SelectedNode.Parent.Name.Substring(0, 5)

                Select Case tmp
                    Case chiavePARETE : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                    Case chiaveCOPERTURA : cosa = frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                    Case chiavePAVIMENTO : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                    Case chiaveSOFFITTO : cosa = frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                    Case chiavePORTA : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                    Case chiaveCASSONETTO : cosa = frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO
                    Case chiaveVETRO : cosa = frmTermolog.E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE
                End Select

            Case tbOPACA_APERTURA : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PORTA
            Case tbFINESTRA : cosa = frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
            Case tbPONTE : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PONTE
            Case tbSTRUVSTERRENO : cosa = frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
            Case tbPRECALCOLATA : cosa = frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA
        End Select

    End Sub

End Class
