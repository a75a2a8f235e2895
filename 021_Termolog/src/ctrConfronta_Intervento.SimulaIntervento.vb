' Loads the candidate structures for the current element type from the local SQL Server Compact
' database into two matching drop-down trees, one for before and one for after. It turns the
' chosen extension and structure type into an area and element count for the cost panel, and
' reopens the editor for a chosen structure. Mostra_StruttureNeiCombo fills cmbPrima, cmbDopo and
' ListaStruttureCombo in step, so index i names the same record in all three, and Modifica relies
' on this when it reselects by ID. SimulaIntervento reads the extension through GetEstensione,
' which also rewrites Sostituzione.Estensione, then passes the results to CtrConfronta_Costi1.
' Every method runs under On Error Resume Next, so a failing statement is skipped and the next one
' runs.
Imports Termolog.Archivi.Certificazione
Imports Termolog.Archivi.Certificazione.Sostituzione

Partial Public Class ctrConfronta_Intervento
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rebuilds both trees from scratch for the type returned by SimulaCmbTipo, and optionally
    ''' selects in cmbDopo the node whose text equals nomeIntervento. The previous cmbPrima
    ''' selection is restored by its text. A type with no branch in the Select leaves both trees and
    ''' ListaStruttureCombo empty.
    ''' </summary>
    Private Sub Mostra_StruttureNeiCombo(Optional ByVal nomeIntervento As String = "")
        On Error Resume Next

        ' The selection is remembered by its text, not by its node, because the nodes are cleared
        ' and recreated below.
        Dim idxSelected_Prima As String = ""
        If cmbPrima.SelectedNode IsNot Nothing Then
            idxSelected_Prima = cmbPrima.SelectedNode.Text
        End If

        ' The connection stays open for every reader below and is closed only at the end through
        ' ChiudiDB. Because errors are skipped, a failed query still reaches that call.
        Dim cn As SqlServerCe.SqlCeConnection = Archivi.ClGlobal.ApriConnessioneDB(False)
        Dim cm As SqlServerCe.SqlCeCommand = cn.CreateCommand

        ' One shared style aligns to the far side every U and thickness cell in both trees.
        Dim center As New DevComponents.DotNetBar.ElementStyle()
        center.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

        ' Updates on both trees are suspended until the EndUpdate calls at the end, so the many
        ' node additions are drawn once.
        cmbPrima.AdvTree.BeginUpdate()
        cmbPrima.Nodes.Clear()
        cmbDopo.AdvTree.BeginUpdate()
        cmbDopo.Nodes.Clear()
        ' ListaStruttureCombo is cleared together with the nodes. Each record is then added to it
        ' just before its two nodes, which keeps the list index and the node index equal.
        ListaStruttureCombo.Clear()

        Select Case SimulaCmbTipo()
            Case E_CMBTIPO.Parete, E_CMBTIPO.Copertura, E_CMBTIPO.Porta, E_CMBTIPO.Pavimento, E_CMBTIPO.Cassonetto, E_CMBTIPO.Soffitto

                Dim strSQL As String
                Dim sWhere As String = String.Empty
                ' This is the text filter for the Struttura table. Parete and Copertura both use
                ' Tipo 'Parete' and differ only by disposizione: vertical for walls, horizontal or
                ' inclined for roofs.
                Select Case SimulaCmbTipo()
                    Case E_CMBTIPO.Parete
                        sWhere = " Tipo = 'Parete' AND disposizione='Verticale'"
                    Case E_CMBTIPO.Copertura
                        sWhere = " Tipo = 'Parete' AND (disposizione='Orizzontale' or disposizione='Inclinata')"
                    Case E_CMBTIPO.Porta
                        sWhere = " Tipo = 'Porta'"
                    Case E_CMBTIPO.Pavimento
                        sWhere = " Tipo = 'Pavimento'"
                    Case E_CMBTIPO.Cassonetto
                        sWhere = " Tipo = 'Cassonetto'"
                    Case E_CMBTIPO.Soffitto
                        sWhere = " Tipo = 'Soffitto'"
                End Select
                ' The filter and the sort column are spliced in with String.Format. For Porta the
                ' query becomes SELECT * FROM Struttura WHERE  Tipo = 'Porta' ORDER BY
                ' Descrizione.
                strSQL = "SELECT * FROM Struttura WHERE {0} ORDER BY {1}"
                strSQL = String.Format(strSQL, sWhere, "Descrizione")

                cm.CommandText = strSQL
                Dim dr As SqlServerCe.SqlCeDataReader = cm.ExecuteReader

                If Not dr.IsClosed Then
                    While dr.Read
                        Dim a As New StrutturaIntervento
                        a.ReadFromStruttura(dr)

                        ListaStruttureCombo.Add(a)


                        ' Each record gets two separate but identical nodes, one for each tree.
                        ' With U = 0.4567 and Spessore = 30.4 the cells read U=0.457 and S=30,
                        ' because N3 and N0 round the values and use the current culture's
                        ' separators.
                        Dim node As New DevComponents.AdvTree.Node(a.Desc)
                        Dim cell As New DevComponents.AdvTree.Cell("U=" & a.U.ToString("N3"))
                        cell.StyleNormal = center
                        node.Cells.Add(cell)
                        cell = New DevComponents.AdvTree.Cell("S=" & a.Spessore.ToString("N0"))
                        cell.StyleNormal = center
                        ' The Tag marks the source table: opaca for Struttura rows and precalc for
                        ' Precalcolate rows.
                        node.Tag = "opaca"
                        node.Cells.Add(cell)
                        cmbPrima.Nodes.Add(node)

                        Dim node1 As New DevComponents.AdvTree.Node(a.Desc)
                        Dim cell1 As New DevComponents.AdvTree.Cell("U=" & a.U.ToString("N3"))
                        cell1.StyleNormal = center
                        node1.Cells.Add(cell1)
                        cell1 = New DevComponents.AdvTree.Cell("S=" & a.Spessore.ToString("N0"))
                        cell1.StyleNormal = center
                        node1.Tag = "opaca"
                        node1.Cells.Add(cell1)
                        cmbDopo.Nodes.Add(node1)

                    End While
                End If
                dr.Close()


                'precalc
                Select Case SimulaCmbTipo()
                    ' The Precalcolate table uses numeric codes instead of text: Parete 0,
                    ' Pavimento 1, Copertura 2, Porta 3, Cassonetto 4, Soffitto 5. Its rows are
                    ' appended after all the Struttura rows, so each group keeps its own
                    ' Descrizione order.
                    Case E_CMBTIPO.Parete
                        sWhere = " Tipo=0"
                    Case E_CMBTIPO.Copertura
                        sWhere = " Tipo=2"
                    Case E_CMBTIPO.Porta
                        sWhere = " Tipo=3"
                    Case E_CMBTIPO.Pavimento
                        sWhere = " Tipo=1"
                    Case E_CMBTIPO.Cassonetto
                        sWhere = " Tipo=4"
                    Case E_CMBTIPO.Soffitto
                        sWhere = " Tipo=5"
                End Select
                strSQL = "SELECT * FROM Precalcolate WHERE {0} ORDER BY {1}"
                strSQL = String.Format(strSQL, sWhere, "Descrizione")

                cm.CommandText = strSQL
                dr = cm.ExecuteReader
                If Not dr.IsClosed Then
                    While dr.Read
                        Dim a As New StrutturaIntervento()
                        a.ReadFromPrecalcolata(dr)
                        ListaStruttureCombo.Add(a)


                        Dim node As New DevComponents.AdvTree.Node(a.Desc)
                        Dim cell As New DevComponents.AdvTree.Cell("U=" & a.U.ToString("N3"))
                        cell.StyleNormal = center
                        node.Cells.Add(cell)
                        cell = New DevComponents.AdvTree.Cell("S=" & a.Spessore.ToString("N0"))
                        cell.StyleNormal = center
                        node.Tag = "precalc"
                        node.Cells.Add(cell)
                        cmbPrima.Nodes.Add(node)

                        Dim node1 As New DevComponents.AdvTree.Node(a.Desc)
                        Dim cell1 As New DevComponents.AdvTree.Cell("U=" & a.U.ToString("N3"))
                        cell1.StyleNormal = center
                        node1.Cells.Add(cell1)
                        cell1 = New DevComponents.AdvTree.Cell("S=" & a.Spessore.ToString("N0"))
                        cell1.StyleNormal = center
                        node1.Tag = "precalc"
                        node1.Cells.Add(cell1)
                        cmbDopo.Nodes.Add(node1)

                    End While
                End If
                dr.Close()

            ' Ground-facing structures, windows and thermal bridges come from their own tables.
            ' Their nodes carry only the U value, with no U= prefix, no thickness cell and no Tag.
            Case E_CMBTIPO.Struttura_verso_terreno

                cm.CommandText = "SELECT * FROM Pavimenti ORDER BY Descrizione"
                Dim dr As SqlServerCe.SqlCeDataReader = cm.ExecuteReader
                If Not dr.IsClosed Then
                    While dr.Read
                        Dim a As New StrutturaIntervento()
                        a.ReadFromPavimento(dr)

                        ListaStruttureCombo.Add(a)

                        Dim node As New DevComponents.AdvTree.Node(a.Desc)
                        Dim cell As New DevComponents.AdvTree.Cell(a.U.ToString("N3"))
                        cell.StyleNormal = center
                        node.Cells.Add(cell)
                        cmbPrima.Nodes.Add(node)

                        Dim node1 As New DevComponents.AdvTree.Node(a.Desc)
                        Dim cell1 As New DevComponents.AdvTree.Cell(a.U.ToString("N3"))
                        cell1.StyleNormal = center
                        node1.Cells.Add(cell1)
                        cmbDopo.Nodes.Add(node1)
                    End While
                End If
                dr.Close()

            Case E_CMBTIPO.Serramento

                cm.CommandText = "SELECT * FROM Finestre ORDER BY Descriziones"
                Dim dr As SqlServerCe.SqlCeDataReader = cm.ExecuteReader
                If Not dr.IsClosed Then
                    While dr.Read
                        Dim a As New StrutturaIntervento
                        a.ReadFromFinestra(dr)

                        ListaStruttureCombo.Add(a)


                        Dim node As New DevComponents.AdvTree.Node(a.Desc)
                        Dim cell As New DevComponents.AdvTree.Cell(a.U.ToString("N3"))
                        cell.StyleNormal = center
                        node.Cells.Add(cell)
                        cmbPrima.Nodes.Add(node)

                        Dim node1 As New DevComponents.AdvTree.Node(a.Desc)
                        Dim cell1 As New DevComponents.AdvTree.Cell(a.U.ToString("N3"))
                        cell1.StyleNormal = center
                        node1.Cells.Add(cell1)
                        cmbDopo.Nodes.Add(node1)

                    End While
                End If
                dr.Close()

            Case E_CMBTIPO.Ponte_termico

                cm.CommandText = "SELECT * FROM PontiTermici ORDER BY Descrizione"
                Dim dr As SqlServerCe.SqlCeDataReader = cm.ExecuteReader
                If Not dr.IsClosed Then
                    While dr.Read
                        Dim a As New StrutturaIntervento()
                        a.ReadFromPonteTermico(dr)

                        ListaStruttureCombo.Add(a)


                        Dim node As New DevComponents.AdvTree.Node(a.Desc)
                        Dim cell As New DevComponents.AdvTree.Cell(a.U.ToString("N3"))
                        cell.StyleNormal = center
                        node.Cells.Add(cell)
                        cmbPrima.Nodes.Add(node)

                        Dim node1 As New DevComponents.AdvTree.Node(a.Desc)
                        Dim cell1 As New DevComponents.AdvTree.Cell(a.U.ToString("N3"))
                        cell1.StyleNormal = center
                        node1.Cells.Add(cell1)
                        cmbDopo.Nodes.Add(node1)

                    End While
                End If
                dr.Close()
        End Select


        ' Matching is case-insensitive under the current culture and stops at the first hit. When
        ' two descriptions are equal, the earlier one is chosen, which for opaque types is the
        ' Struttura row.
        If nomeIntervento <> "" Then
            For i As Integer = 0 To cmbDopo.Nodes.Count - 1
                If cmbDopo.Nodes(i).Text.Equals(nomeIntervento, System.StringComparison.CurrentCultureIgnoreCase) Then
                    cmbDopo.SelectedNode = cmbDopo.Nodes(i)
                    Exit For
                End If
            Next
        End If

        If idxSelected_Prima <> "" Then
            For i As Integer = 0 To cmbPrima.Nodes.Count - 1
                If cmbPrima.Nodes(i).Text.Equals(idxSelected_Prima, System.StringComparison.CurrentCultureIgnoreCase) Then
                    cmbPrima.SelectedNode = cmbPrima.Nodes(i)
                    Exit For
                End If
            Next
        End If

        ' This loop counts the cmbPrima nodes but also indexes cmbDopo. That works because both
        ' trees received the same number of nodes above.
        For i As Integer = 0 To cmbPrima.Nodes.Count - 1
            cmbPrima.Nodes(i).Tooltip = cmbPrima.Nodes(i).Text
            cmbDopo.Nodes(i).Tooltip = cmbDopo.Nodes(i).Text
        Next

        ' Each EndUpdate pairs with a BeginUpdate above. The size and items are refreshed
        ' afterwards so the drop-down matches the new nodes.
        cmbPrima.AdvTree.EndUpdate()
        cmbPrima.UpdateTreeSize()
        cmbPrima.RefreshItems()
        cmbDopo.AdvTree.EndUpdate()
        cmbDopo.UpdateTreeSize()
        cmbDopo.RefreshItems()

        Archivi.clHelperDBSqlCE.ChiudiDB(cn)
        Archivi.helper.advTree_SistemaColori(cmbPrima.AdvTree, True, False, 3)
        Archivi.helper.advTree_SistemaColori(cmbDopo.AdvTree, True, False, 3)

    End Sub

    ''' <summary>
    ''' Computes the quantity for the cost panel: the area and element count for the selected
    ''' structure type and extension. It then hands these, with the type and the Sostituzione, to
    ''' CtrConfronta_Costi1 and recalculates. It does nothing while PanelCosto.Tag is A, when there
    ''' is no Sostituzione, or when no extension is selected.
    ''' </summary>
    Public Sub SimulaIntervento()

        On Error Resume Next
        If PanelCosto.Tag = "A" OrElse Me.Sostituzione Is Nothing Then Exit Sub
        If cmbEstensione.SelectedIndex < 0 Then Exit Sub

        Dim U As Single
        Dim Area As Single
        Dim Nr As Integer
        Dim NrElementi As Integer
        Dim l_a As Integer

        ' The extension combo's index is cast straight to E_AZIONE_INTERVENTO, so the combo items
        ' must stay in the enum's order.
        Dim azione As E_AZIONE_INTERVENTO = cmbEstensione.SelectedIndex

        Dim lista As List(Of String)
        If azione = E_AZIONE_INTERVENTO.Tutto Then
            lista = Nothing
        Else

            ' A partial extension with nothing ticked falls back to Tutto with no list. An empty
            ' selection therefore acts on every element instead of on none.
            lista = GetEstensione()
            If lista.Count = 0 Then
                azione = E_AZIONE_INTERVENTO.Tutto
                lista = Nothing
            End If

        End If

        Dim tipo As E_TIPO_STRUTTURAS

        ' A type with no branch here leaves tipo at its default, the enum value 0.
        Select Case SimulaCmbTipo()
            Case E_CMBTIPO.Parete
                tipo = E_TIPO_STRUTTURAS.E_PARETE
            Case E_CMBTIPO.Copertura
                tipo = E_TIPO_STRUTTURAS.E_COPERTURA
            Case E_CMBTIPO.Porta
                tipo = E_TIPO_STRUTTURAS.E_PORTA
            Case E_CMBTIPO.Pavimento
                tipo = E_TIPO_STRUTTURAS.E_PAVIMENTO
            Case E_CMBTIPO.Soffitto
                tipo = E_TIPO_STRUTTURAS.E_SOFFITTO
            Case E_CMBTIPO.Struttura_verso_terreno
                tipo = E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
            Case E_CMBTIPO.Serramento
                tipo = E_TIPO_STRUTTURAS.Serramento
            Case E_CMBTIPO.Ponte_termico
                tipo = E_TIPO_STRUTTURAS.E_PONTE
            Case E_CMBTIPO.Cassonetto
                tipo = E_TIPO_STRUTTURAS.E_CASSONETTO
        End Select

        Dim DescrizionePrima As String

        ' This branch covers IDPrima = 0 and the case where both IDs are -1, and the calculation
        ' runs only in the second case, with its flag False. With IDPrima = 0, Area and Nr keep
        ' their initial 0, so the cost panel receives quantity 0.
        If (IDPrima = 0) OrElse (IDPrima = -1 AndAlso IDDopo = -1) Then

            l_a = IDPrima

            ' With chkColore ticked, the colour combo follows the after structure, using
            ' StrutturaDopo.Colore as the combo index.
            If chkColore.Checked AndAlso StrutturaDopo IsNot Nothing Then
                cmbColore.SelectedIndex = StrutturaDopo.Colore
            End If

            DescrizionePrima = cmbPrima.Text

            If l_a <> 0 Then
                Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(Me.pGUID_UI_o_EDIFICIO_o_EI, l_a, tipo, U, Area, Nr, NrElementi, False, azione, lista, False)
            End If

        Else

            ' Here the calculation always runs. The eighth argument is True when the GUID in use
            ' differs from the current building's GUID, and the description is taken from the
            ' Sostituzione.
            l_a = IDPrima

            Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(Me.pGUID_UI_o_EDIFICIO_o_EI, l_a, tipo, U, Area, Nr, NrElementi, (Me.pGUID_UI_o_EDIFICIO_o_EI <> Archivi.ClGlobal.edificio.GUID), azione, lista, False)
            DescrizionePrima = Sostituzione.DescPrima

        End If

        ' Windows are costed by area together with their counted number of elements. Every other
        ' type gets its area as quantity and a single element. For example, windows with Area 12.5
        ' and Nr 6 give Quantita 12.5 and NrElementi 6, while a wall with Area 80 gives 80 and 1.
        If tipo = E_TIPO_STRUTTURAS.Serramento Then
            Me.CtrConfronta_Costi1.CostoIntervento.Quantita = Area
            Me.CtrConfronta_Costi1.CostoIntervento.NrElementi = Nr
        Else
            Me.CtrConfronta_Costi1.CostoIntervento.Quantita = Area
            Me.CtrConfronta_Costi1.CostoIntervento.NrElementi = 1
        End If

        ' All the properties are assigned before New_Load, and Calcola runs only after New_Load.
        Me.CtrConfronta_Costi1.Serramento = (tipo = E_TIPO_STRUTTURAS.Serramento)
        Me.CtrConfronta_Costi1.TipoStruttura = tipo
        Me.CtrConfronta_Costi1.Tipo = E_TIPO_SOSTITUZIONES.NESSUNO
        Me.CtrConfronta_Costi1.Sostituzione = Me.Sostituzione
        Me.CtrConfronta_Costi1.New_Load()
        Me.CtrConfronta_Costi1.Calcola()

    End Sub


    ''' <summary>
    ''' Rebuilds Sostituzione.Estensione from the controls and returns its items in a new list,
    ''' which is a different object from Estensione. The branch follows
    ''' Sostituzione.EstensioneIntervento, not the combo read by SimulaIntervento. If nothing is
    ''' ticked the result is an empty list, which SimulaIntervento turns into Tutto.
    ''' </summary>
    Private Function GetEstensione() As List(Of String)

        On Error Resume Next

        Dim lista As New List(Of String)
        Me.Sostituzione.Estensione.Clear()

        ' Exposures are read from the eight check boxes in the fixed order N, NE, E, SE, S, SW, W,
        ' NW. Ticking N and SE, for example, gives the list N, SE.
        If Me.Sostituzione.EstensioneIntervento = E_AZIONE_INTERVENTO.Esposizione Then

            ' Estensione is rebuilt from the ticked boxes, so an exposure whose box is now
            ' unticked is left out of the result. The Contains test prevents
            ' duplicates.
            If chkEsposizioneN.Checked And (Not Me.Sostituzione.Estensione.Contains("N")) Then
                Me.Sostituzione.Estensione.Add("N")
            End If

            If chkEsposizioneNE.Checked And (Not Me.Sostituzione.Estensione.Contains("NE")) Then
                Me.Sostituzione.Estensione.Add("NE")
            End If

            If chkEsposizioneE.Checked And (Not Me.Sostituzione.Estensione.Contains("E")) Then
                Me.Sostituzione.Estensione.Add("E")
            End If

            If chkEsposizioneSE.Checked And (Not Me.Sostituzione.Estensione.Contains("SE")) Then
                Me.Sostituzione.Estensione.Add("SE")
            End If

            If chkEsposizioneS.Checked And (Not Me.Sostituzione.Estensione.Contains("S")) Then
                Me.Sostituzione.Estensione.Add("S")
            End If

            If chkEsposizioneSW.Checked And (Not Me.Sostituzione.Estensione.Contains("SW")) Then
                Me.Sostituzione.Estensione.Add("SW")
            End If

            If chkEsposizioneW.Checked And (Not Me.Sostituzione.Estensione.Contains("W")) Then
                Me.Sostituzione.Estensione.Add("W")
            End If

            If chkEsposizioneNW.Checked And (Not Me.Sostituzione.Estensione.Contains("NW")) Then
                Me.Sostituzione.Estensione.Add("NW")
            End If

        Else

            ' Every other action reads the ticked rows of listaEstensione in display order. If two
            ' rows have the same text, only the first one is kept.
            Dim n As Integer = (listaEstensione.Items.Count - 1)
            For i As Integer = 0 To n
                If listaEstensione.GetItemChecked(i) And (Not Me.Sostituzione.Estensione.Contains(listaEstensione.Items(i).ToString)) Then
                    Me.Sostituzione.Estensione.Add(listaEstensione.Items(i).ToString)
                End If
            Next

        End If

        lista.AddRange(Me.Sostituzione.Estensione.ToArray())

        Return lista

    End Function

    ''' <summary>
    ''' Loads the choices for an extension action into listaEstensione: the eight exposures plus
    ''' "-", the groups in GruppiPresenti, or three colour shades. Selezione, and any value without
    ''' a branch, leaves the list empty after the Clear.
    ''' </summary>
    Private Sub RiempiComboEstensione(ByVal quale As Termolog.Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO)

        On Error Resume Next

        listaEstensione.BeginUpdate()
        listaEstensione.Items.Clear()

        Select Case quale
            Case Sostituzione.E_AZIONE_INTERVENTO.Esposizione
                Dim str() As String = New String() {"N", "S", "E", "W", "NE", "NW", "SE", "SW", "-"}
                listaEstensione.Items.AddRange(str)
            Case Sostituzione.E_AZIONE_INTERVENTO.Gruppo
                listaEstensione.Items.AddRange(Me.GruppiPresenti.ToArray)
            Case Sostituzione.E_AZIONE_INTERVENTO.Selezione

            Case Sostituzione.E_AZIONE_INTERVENTO.Colore
                Dim str() As String = New String() {"Chiaro", "Medio", "Scuro"}
                listaEstensione.Items.AddRange(str)
        End Select

        listaEstensione.EndUpdate()

    End Sub

    ''' <summary>
    ''' Opens, as a modal dialog, the editor for the before structure (statoDiFatto True, using
    ''' IDPrima) or for the after structure (using IDDopo). It then reloads both trees so the edits
    ''' show up, and puts the selections back.
    ''' </summary>
    Private Sub Modifica(ByVal statoDiFatto As Boolean)

        On Error Resume Next
        Dim idx As Integer

        If statoDiFatto Then
            idx = Me.IDPrima
        Else
            idx = Me.IDDopo
        End If

        Dim percorsoDB As String = Archivi.ClGlobal.File_DB

        Select Case SimulaCmbTipo()

            Case E_CMBTIPO.Parete, E_CMBTIPO.Copertura, E_CMBTIPO.Porta, E_CMBTIPO.Pavimento, E_CMBTIPO.Cassonetto, E_CMBTIPO.Soffitto

                ' For opaque types the sign of the ID chooses the editor: a positive ID opens
                ' frm_Progetta, a negative one opens frm_Precalcolate, and 0 opens nothing. The
                ' trees are still reloaded in every case.
                If idx > 0 Then

                    Dim fProgetta As New frm_Progetta(Archivi.ClGlobal.folderTemp, idx, "", percorsoDB, Archivi.ClGlobal.prog, Nothing, False, Nothing, False, Nothing, "", "")
                    fProgetta.ShowDialog()

                ElseIf idx < 0 Then

                    Dim fPrecalc As New frm_Precalcolate(idx, False, Nothing, False, Nothing, frmTermolog.E_QUALE_STRUTTURA.E_PARETE, -1, "")
                    fPrecalc.ShowDialog()

                End If

            ' Windows, thermal bridges and ground structures open their editor whatever the ID,
            ' including 0.
            Case E_CMBTIPO.Serramento

                Dim fFinestra As New frm_FinestraNew(False, idx, Archivi.ClGlobal.edificio, Archivi.ClGlobal.prog, Nothing, False, Archivi.ClGlobal.folderTemp, Nothing)
                fFinestra.ShowDialog()

            Case E_CMBTIPO.Ponte_termico

                Dim fPonte As New frm_Ponte2(Archivi.ClGlobal.prog, idx, False, False, Archivi.ClGlobal.folderTemp, False)
                fPonte.ShowDialog(Me.ParentForm)

            Case E_CMBTIPO.Struttura_verso_terreno

                Dim fPavimento As New frm_Pavimento(Archivi.ClGlobal.prog, idx, Nothing, False, Archivi.ClGlobal.folderTemp, Nothing)
                fPavimento.ShowDialog()

        End Select

        ' The before node text and the after ID are saved now, because Mostra_StruttureNeiCombo
        ' clears the nodes and ListaStruttureCombo.
        Dim nomeElemento As String = cmbPrima.Nodes(cmbPrima.SelectedIndex).Text
        Dim idSelDopo As Integer = Me.IDDopo

        ' 4. Aggiorna i combo per quello che è appena stato aggiunto
        Call Mostra_StruttureNeiCombo()

        ' 5. Solo per il caso di Aggiungi struttura mi devo posizionare sul combo che sto creando
        For i As Integer = 0 To cmbPrima.Nodes.Count - 1
            ' The before tree is reselected by its node text, taking the first node that matches.
            If cmbPrima.Nodes(i).Text = nomeElemento Then
                cmbPrima.SelectedIndex = i
                Exit For
            End If
        Next

        For i As Integer = 0 To cmbDopo.Nodes.Count - 1
            ' ListaStruttureCombo(i) describes node i of cmbDopo because the reload adds them in
            ' step. Matching by record ID finds the right row even when two rows share a
            ' description. If no ID matches, the after selection is left unchanged.
            If ListaStruttureCombo(i).ID = idSelDopo Then
                cmbDopo.SelectedIndex = i
                Exit For
            End If
        Next


    End Sub


End Class
