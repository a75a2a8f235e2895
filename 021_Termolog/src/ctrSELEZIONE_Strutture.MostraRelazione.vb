' Rebuilds the relazione tree of building structures from the project database. It reads opaque
' structures, windows, thermal bridges, ground structures and precalculated structures, and hangs
' each one, with its data cells, under one of a fixed set of category root nodes.
' MostraStrutture_Relazione first records which nodes are expanded and which is selected, then
' clears the tree and loads the heated-zone dispersions that StrutturaUsataRelazione uses to mark
' each structure as used or unused. It then fills the tree table by table over one SqlCe
' connection, placing nodes through Percorso2 with the row's percorso, while the search text
' filters the table queries. After closing the connection it restyles cells, restores or sets
' expansion and selection, hides empty categories and sorts through SortaStrutture_Relazione.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits UserControl


    ''' <summary>
    ''' With PreservaAperture True the previously expanded nodes are expanded again and the old
    ''' selection is found again by name. With False the whole tree is expanded, or, when
    ''' txtCercaGenerale has text, a first matching child is selected. Albero is rebuilt in place,
    ''' so its expansion and selection state must be read before ClearAndDisposeAllNodes runs.
    ''' </summary>
    Private Sub MostraStrutture_Relazione(ByRef Albero As DevComponents.AdvTree.AdvTree, PreservaAperture As Boolean)
        ' Any runtime error continues at the next statement, so the rebuild always reaches the
        ' final flag resets. For example, a name in pAperte that has no node in the new tree makes
        ' its Expand call fail, and the loop simply goes on to the next name.
        On Error Resume Next
        pListaCopia.Clear()
        PanelFloat.Visible = False
        Dim visibleTestFlag As Boolean
        Dim bu As String = ""
        ' bu keeps the selected node's name, not the node, because the nodes are disposed below.
        ' Structure node names are built from a prefix, the id and "R", so the same record gets
        ' the same name after the rebuild and Nodes.Find can locate it again.
        If Albero.SelectedNode IsNot Nothing Then
            bu = Albero.SelectedNode.Name
        Else
            bu = ""
        End If

        ' Column visibility depends on the program mode. Glaser and sfasamento are shown only when
        ' neither SoloCERTIFICAZIONE nor SoloBonusFiscali is set. Ht and U are also shown under
        ' SuperBonus. For example, SoloCERTIFICAZIONE=True with SuperBonus=True shows Note, Ht and
        ' U but hides Glaser and sfasamento.
        Me.ColumnHeaderNote.Visible = ClGlobal.prog.SoloCERTIFICAZIONE

        Me.ColumnHeaderVer_Glaser.Visible = (Not ClGlobal.prog.SoloCERTIFICAZIONE) AndAlso (Not ClGlobal.prog.SoloBonusFiscali)
        Me.ColumnHeaderVer_Ht.Visible = ((Not ClGlobal.prog.SoloCERTIFICAZIONE) AndAlso (Not ClGlobal.prog.SoloBonusFiscali)) OrElse ClGlobal.prog.SuperBonus
        Me.ColumnHeaderVer_Sfasa.Visible = (Not ClGlobal.prog.SoloCERTIFICAZIONE) AndAlso (Not ClGlobal.prog.SoloBonusFiscali)
        Me.ColumnHeaderVer_U.Visible = ((Not ClGlobal.prog.SoloCERTIFICAZIONE) AndAlso (Not ClGlobal.prog.SoloBonusFiscali)) OrElse ClGlobal.prog.SuperBonus
        Me.ColumnHeaderSostituzione.Visible = ClGlobal.prog.SoloBonusFiscali

        ' Any non-empty text switches the queries to their LIKE form. The thermal-bridge query
        ' tests the trimmed text instead, so a box holding only spaces filters every other table
        ' for "%  %" but leaves thermal bridges unfiltered.
        Dim filtroRicerca As Boolean = Me.txtCercaRel.Text <> ""

        Dim dbsqlce As SqlCeConnection
        ' One connection serves every query and UPDATE below, and it is closed by ChiudiDB before
        ' the tree post-processing, which works on the nodes only.
        dbsqlce = ClGlobal.ApriConnessioneDB(False)

        pAperte = New List(Of String)
        Dim sqlreader As SqlCeDataReader


        Dim collezioneZoneRiscaldate As clCollezione_ZoneRiscaldate

        ' The expanded state has to be read from the old nodes, whose names are the keys of the
        ' previous pDizioPercorsi, before ClearAndDisposeAllNodes removes them. Only the keys of
        ' nodes that still exist and are expanded end up in pAperte.
        If pDizioPercorsi IsNot Nothing Then
            For Each voce As KeyValuePair(Of String, String) In pDizioPercorsi
                Dim nodoAperto As DevComponents.AdvTree.Node = Albero.FindNodeByName(voce.Key)
                If nodoAperto IsNot Nothing AndAlso nodoAperto.Expanded Then
                    pAperte.Add(voce.Key)
                End If
            Next
        End If
        ' The dictionary is rebuilt from scratch for the new tree. Each category root below
        ' registers its own name as both key and value, and these keys are what the next call
        ' scans for expanded nodes.
        pDizioPercorsi = New Dictionary(Of String, String)

        ' Loads the heated zones of ClGlobal.edificio. Their dispersions are the input that
        ' StrutturaUsataRelazione receives to decide whether a structure is in use.
        collezioneZoneRiscaldate = New clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        collezioneZoneRiscaldate.RetrieveFromDB(dbsqlce, clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, ClGlobal.edificio, "", True, True, False)

        ' GetDispersioni("") is called twice. The first result is kept as the dispersion
        ' collection, and the second is used only for its list of bordering ZNR ids.
        Dim collezioneDispersioni As clCollezioneDispersioni_11300 = collezioneZoneRiscaldate.GetDispersioni("")
        Dim listaZNRESULT As List(Of Integer) = collezioneZoneRiscaldate.GetDispersioni("").GetZNRconfinanti
        'Recupero le Dispersioni non utilizzate che sono relative alle ZNR, ne avrò bisogno per sapere se le Strutture relative sono usate 


        Dim collezioneDispersioni_DispersioniDiZonaNON As New clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)


        ' The ZNR dispersion query runs only for a non-empty id list. Otherwise the collection
        ' passed on to StrutturaUsataRelazione is left as it was constructed.
        If listaZNRESULT.Count > 0 Then
            collezioneDispersioni_DispersioniDiZonaNON.RetrieveFromDB_DispersioniDiZonaNON(dbsqlce, listaZNRESULT.ToArray)
        End If

        ' BeginUpdate is paired with the EndUpdate near the end, so the tree is not repainted
        ' while thousands of cells may be added.
        Albero.BeginUpdate()
        Albero.ClearAndDisposeAllNodes()
        ' The wide-spacing option gives 6 pixels between nodes, otherwise 2.
        Albero.NodeSpacing = IIf(Programma.opzioniGenerali.legge10.InterlineaLarga, 6, 2)

        ' lista maps each category key to its index in Albero.Nodes. The thermal-bridge and ground
        ' roots are optional, so positions shift: with both present Strutture verso terreno is
        ' index 10 (after two bridge roots at 8 and 9), and without bridges it is index 8. Adding
        ' lista.Count at each root keeps the index equal to the node's position, because both grow
        ' in step.
        Dim lista As New Dictionary(Of String, Integer)

            ' Every category root follows the same pattern: it is not selectable, it shows a check
            ' box only when btnCheck_Relazione is checked, and its visibility comes from pFiltro.
            ' A root that ends up with no children is hidden again after the tree is filled.
            Dim nData As DevComponents.AdvTree.Node
            'Pareti
            nData = New DevComponents.AdvTree.Node
            nData.Style = Me.pStyleNorm2
            nData.Text = My.Resources.Pareti
            nData.Name = chiavePARETE
            nData.Image = My.Resources.Resources.parete_16
            nData.Selectable = False
            nData.CheckBoxVisible = Me.btnCheck_Relazione.Checked
            pDizioPercorsi.Add(nData.Name, nData.Name)
            Albero.Nodes.Add(nData)
            ' With pFiltro E_SHOW.TUTTO every root is visible. With, say, E_SHOW.PARETI only this
            ' root is visible, though the rows of the other categories are still loaded under
            ' their hidden roots.
            nData.Visible = pFiltro = E_SHOW.TUTTO OrElse pFiltro = E_SHOW.PARETI
            lista.Add(nData.Name, lista.Count)

            'Porte
            nData = New DevComponents.AdvTree.Node
            nData.Style = Me.pStyleNorm2
            nData.Text = My.Resources.Porte
            nData.Name = chiavePORTA
            nData.Image = My.Resources.Resources.porta_16
            nData.Selectable = False
            nData.CheckBoxVisible = Me.btnCheck_Relazione.Checked
            pDizioPercorsi.Add(nData.Name, nData.Name)
            Albero.Nodes.Add(nData)
            nData.Visible = pFiltro = E_SHOW.TUTTO OrElse pFiltro = E_SHOW.PORTE
            lista.Add(nData.Name, lista.Count)

            'Cassonetto
            nData = New DevComponents.AdvTree.Node
            nData.Style = Me.pStyleNorm2
            nData.Text = My.Resources.Cassonetti
            nData.Name = chiaveCASSONETTO
            nData.Image = My.Resources.Resources.cassonetto_16
            nData.Selectable = False
            nData.CheckBoxVisible = Me.btnCheck_Relazione.Checked
            pDizioPercorsi.Add(nData.Name, nData.Name)

            Albero.Nodes.Add(nData)
            nData.Visible = pFiltro = E_SHOW.TUTTO OrElse pFiltro = E_SHOW.CASSONETTI
            lista.Add(nData.Name, lista.Count)

            'Pavimenti
            nData = New DevComponents.AdvTree.Node
            nData.Style = Me.pStyleNorm2
            nData.Text = My.Resources.Pavimenti
            nData.Name = chiavePAVIMENTO
            nData.Image = My.Resources.Resources.pavimento_16
            nData.Selectable = False
            nData.CheckBoxVisible = Me.btnCheck_Relazione.Checked
            pDizioPercorsi.Add(nData.Name, nData.Name)
            Albero.Nodes.Add(nData)
            nData.Visible = pFiltro = E_SHOW.TUTTO OrElse pFiltro = E_SHOW.PAVIMENTI
            lista.Add(nData.Name, lista.Count)

            'Soffitti
            nData = New DevComponents.AdvTree.Node
            nData.Style = Me.pStyleNorm2
            nData.Text = My.Resources.Soffitti
            nData.Name = chiaveSOFFITTO
            nData.Image = My.Resources.Resources.soffitto_16
            nData.Selectable = False
            nData.CheckBoxVisible = Me.btnCheck_Relazione.Checked
            pDizioPercorsi.Add(nData.Name, nData.Name)
            Albero.Nodes.Add(nData)
            nData.Visible = pFiltro = E_SHOW.TUTTO OrElse pFiltro = E_SHOW.SOFFITTI
            lista.Add(nData.Name, lista.Count)

            'Coperture
            nData = New DevComponents.AdvTree.Node
            nData.Style = Me.pStyleNorm2
            nData.Text = My.Resources.Coperture
            nData.Name = chiaveCOPERTURA
            nData.Image = My.Resources.Resources.copertura_16
            nData.Selectable = False
            nData.CheckBoxVisible = Me.btnCheck_Relazione.Checked
            pDizioPercorsi.Add(nData.Name, nData.Name)
            Albero.Nodes.Add(nData)
            nData.Visible = pFiltro = E_SHOW.TUTTO OrElse pFiltro = E_SHOW.COPERTURE
            lista.Add(nData.Name, lista.Count)

            'Vetro
            nData = New DevComponents.AdvTree.Node
            nData.Style = Me.pStyleNorm2
            nData.Text = My.Resources.Vetri
            nData.Name = chiaveVETRO
            nData.Image = My.Resources.Resources.vetro_16
            nData.Selectable = False
            nData.CheckBoxVisible = Me.btnCheck_Relazione.Checked
            pDizioPercorsi.Add(nData.Name, nData.Name)
            Albero.Nodes.Add(nData)
            nData.Visible = pFiltro = E_SHOW.TUTTO OrElse pFiltro = E_SHOW.VETRI
            lista.Add(nData.Name, lista.Count)

            'Serramenti
            nData = New DevComponents.AdvTree.Node
            nData.Style = Me.pStyleNorm2
            nData.Text = My.Resources.Serramenti
            nData.Name = chiaveFINESTRA
            nData.Image = My.Resources.Resources.finestr_16
            nData.Selectable = False
            nData.CheckBoxVisible = Me.btnCheck_Relazione.Checked
            pDizioPercorsi.Add(nData.Name, nData.Name)
            Albero.Nodes.Add(nData)
            nData.Visible = pFiltro = E_SHOW.TUTTO OrElse pFiltro = E_SHOW.SERRAMENTI
            lista.Add(nData.Name, lista.Count)

            'PONTI TERMICI
            If ClGlobal.prog.boolAnalitico_PontiTermici Then
                nData = New DevComponents.AdvTree.Node
                nData.Style = Me.pStyleNorm2
                nData.Text = My.Resources.Ponti_termici0
                nData.Name = chiavePONTE
                nData.Image = My.Resources.Resources.ponte_termico_16
                nData.Selectable = False
                nData.CheckBoxVisible = Me.btnCheck_Relazione.Checked
                pDizioPercorsi.Add(nData.Name, nData.Name)
                Albero.Nodes.Add(nData)
                nData.Visible = pFiltro = E_SHOW.TUTTO OrElse pFiltro = E_SHOW.PONTI
                lista.Add(nData.Name, lista.Count)

                nData = New DevComponents.AdvTree.Node
                nData.Style = Me.pStyleNorm2
                nData.Text = My.Resources.Ponti_termici0 & " FEM"
                nData.Name = chiavePONTEFEM
                nData.Image = My.Resources.Resources.ponte_fem_16
                nData.Selectable = False
                nData.CheckBoxVisible = Me.btnCheck_Relazione.Checked
                nData.Visible = pFiltro = E_SHOW.TUTTO OrElse pFiltro = E_SHOW.PONTI
                pDizioPercorsi.Add(nData.Name, nData.Name)
                Albero.Nodes.Add(nData)
                lista.Add(nData.Name, lista.Count)
            End If
            'STRUTTURE VERSO TERRENO
            If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno Then

                nData = New DevComponents.AdvTree.Node
                nData.Style = Me.pStyleNorm2
                nData.Text = My.Resources.Strutture_verso_terreno
                nData.Name = chiaveSTRUVSTERRENO
                pDizioPercorsi.Add(nData.Name, nData.Name)
                nData.Image = My.Resources.Resources.solaio_16
                nData.Selectable = False
                nData.CheckBoxVisible = Me.btnCheck_Relazione.Checked

                Albero.Nodes.Add(nData)
                nData.Visible = pFiltro = E_SHOW.TUTTO OrElse pFiltro = E_SHOW.TERRENO
                lista.Add(nData.Name, lista.Count)
            End If


            Dim nodeOrizzontale As Boolean
            Dim cmd As SqlCeCommand = dbsqlce.CreateCommand
            ' These statements write to the database on every rebuild. They fill any NULL
            ' DoveDisperdo with 'Esterno' in the four tables read below, so the readers pass a
            ' string, not DBNull, to VERSO_DaStringaAStringaAbbreviata2.
            cmd.CommandText = "UPDATE PontiTermici SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE Struttura SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE Finestre SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE Precalcolate SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
            cmd.ExecuteNonQuery()

            ' Parameters are cleared before each SELECT that may add @cerca, so a command reused
            ' across queries never holds the parameter twice.
            cmd.Parameters.Clear()
            If Not filtroRicerca Then
            ' Without search text, opaque structures are ordered by Descrizione only. With text,
            ' Preferita comes first, as it does in the other tables. The final tree order also
            ' passes through SortaStrutture_Relazione at the end.
            cmd.CommandText = "SELECT * FROM Struttura ORDER BY Descrizione,DoveDisperdo"
            Else
            cmd.CommandText = "SELECT * FROM Struttura WHERE Descrizione LIKE @cerca ORDER BY Preferita,Descrizione,DoveDisperdo"
            cmd.Parameters.AddWithValue("@cerca", "%" & txtCercaRel.Text & "%")
            End If

            sqlreader = cmd.ExecuteReader
            ' pEsci stays True for the whole rebuild, including while check boxes are ticked
            ' programmatically below, and it is set back to False only on the method's last line.
            pEsci = True
            Dim strUtilizzata As Boolean
            Dim f1 As Single
            Dim percorso1 As String
            Dim coloreTMP As Color

            ' The used-structures dictionary of the building is built once, before the reader
            ' loops that query each structure's usage.
            ClGlobal.edificio.CostruisciDizionarioStruttureUsate()

            If Not sqlreader.IsClosed Then
                Do While sqlreader.Read
                    ' A row counts as glass when tipo is exactly "vetro" or contains "elemento
                    ' trasparente", compared case-insensitively. Glass rows are exempt from the
                    ' unused blue style and from the check box settings below.
                    Dim vetro As Boolean = sqlreader("tipo").ToString.ToLower = "vetro" OrElse sqlreader("tipo").ToString.ToLower.Contains("Elemento trasparente".ToLower)

                    ' Doors are checked for usage as PORTA. Every other Struttura row, glass
                    ' included, is checked as STRUTTURA_PRECALCOLATA.
                    If sqlreader("tipo").ToString.ToLower = "Porta".ToLower Then
                        strUtilizzata = StrutturaUsataRelazione(CInt(sqlreader("IdStruttura")), clProprietaProgetto.E_TIPO_STRUTTURA.PORTA, collezioneDispersioni, collezioneDispersioni_DispersioniDiZonaNON)
                    Else
                        strUtilizzata = StrutturaUsataRelazione(CInt(sqlreader("IdStruttura")), clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, collezioneDispersioni, collezioneDispersioni_DispersioniDiZonaNON)
                    End If

                    ' A NULL note or codice becomes an empty string, so CStr never sees DBNull.
                    Dim nota As String = ""
                    If Not sqlreader("note") Is DBNull.Value Then nota = CStr(sqlreader("note"))
                    Dim cod As String = ""
                    If Not sqlreader("codice") Is DBNull.Value Then cod = CStr(sqlreader("codice"))

                    ' The casts below assume this node already hosts check boxes in cells 10 to
                    ' 13. Cells 10 to 13 map to sitrasm, sisfasa, siglaser and oggettoIntervento
                    ' respectively.
                    Dim cello As DevComponents.AdvTree.Node = Me.AddNodo_Relazione(Me.tbOPACA, sqlreader("IdStruttura"), sqlreader("descrizione"), _
                    Tipo("≡", sqlreader("tipo"), sqlreader("disposizione")), _
                    ClGlobal.VERSO_DaStringaAStringaAbbreviata2(sqlreader("DoveDisperdo")), _
                    sqlreader("spessore"), sqlreader("Areaimposta"), sqlreader("k"), sqlreader("Sfasamento_C1"), nota, cod, strUtilizzata)
                    ' Blue marks unused structures only when Inutilizzate is on, and it never
                    ' applies to glass. A used structure can instead receive pStileIntervento
                    ' below, so the two styles never apply to the same node.
                    If Inutilizzate Then
                        If Not strUtilizzata Then
                            If Not vetro Then
                                cello.Style = pStyleBlue
                            End If
                        End If
                    End If

                    ' The check boxes are filled in full mode, or under SuperBonus in
                    ' certification mode. In the latter case the transmittance box in cell 10 is
                    ' left unchecked, because sitrasm also requires Not SoloCERTIFICAZIONE.
                    If (Not ClGlobal.prog.SoloCERTIFICAZIONE) OrElse ClGlobal.prog.SuperBonus Then
                        If Not vetro Then
                            If sqlreader("sitrasm") AndAlso Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                                DirectCast(cello.Cells.Item(10).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                            End If
                            If sqlreader("sisfasa") Then
                                DirectCast(cello.Cells.Item(11).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                            End If
                            If sqlreader("siglaser") Then
                                DirectCast(cello.Cells.Item(12).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                            End If
                            If sqlreader("oggettoIntervento") Then
                                DirectCast(cello.Cells.Item(13).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                            End If
                            If strUtilizzata Then
                                cello.Style = pStileIntervento
                                cello.Tooltip &= My.Resources._La_struttura_è_oggetto_di_int
                            End If
                        End If
                    End If

                    ' A NULL percorso becomes an empty path for Percorso2, which returns the node
                    ' that the structure is added under.
                    If IsDBNull(sqlreader("percorso")) Then
                        percorso1 = ""
                    Else
                        percorso1 = sqlreader("percorso")
                    End If

                    ' The category root is picked by tipo, compared in lower case. A tipo that
                    ' matches none of the cases, such as plain "vetro", leaves the node created
                    ' but not added to the tree.
                    Select Case sqlreader("tipo").ToString.ToLower
                        Case "Parete".ToLower
                            ' A Parete whose disposizione is orizzontale or inclinata goes under
                            ' Coperture. Any other disposizione, including NULL, which becomes "",
                            ' goes under Pareti.
                            nodeOrizzontale = sqlreader("disposizione").ToString.ToLower = "orizzontale" Or sqlreader("disposizione").ToString.ToLower = "inclinata"
                            If nodeOrizzontale Then
                                Me.Percorso2(Albero.Nodes.Item(lista(chiaveCOPERTURA)), percorso1).Nodes.Add(cello)
                            Else
                                Me.Percorso2(Albero.Nodes.Item(lista(chiavePARETE)), percorso1).Nodes.Add(cello)
                            End If
                        Case "Pavimento".ToLower
                            Me.Percorso2(Albero.Nodes.Item(lista(chiavePAVIMENTO)), percorso1).Nodes.Add(cello)

                        Case "Soffitto".ToLower
                            Me.Percorso2(Albero.Nodes.Item(lista(chiaveSOFFITTO)), percorso1).Nodes.Add(cello)

                        Case "Porta".ToLower
                            Me.Percorso2(Albero.Nodes.Item(lista(chiavePORTA)), percorso1).Nodes.Add(cello)

                        Case "Cassonetto".ToLower
                            Me.Percorso2(Albero.Nodes.Item(lista(chiaveCASSONETTO)), percorso1).Nodes.Add(cello)

                        Case "Elemento trasparente".ToLower
                            Me.Percorso2(Albero.Nodes.Item(lista(chiaveVETRO)), percorso1).Nodes.Add(cello)
                            ' Transparent elements get cell 3 replaced with a fixed label,
                            ' overriding what Tipo produced.
                            cello.Cells(3).Text = "≡ Vetro"
                    End Select
                    ' Each structure node gets a placeholder child tagged -1, so it always has
                    ' Nodes.Count > 0. The search-selection loop near the end relies on that
                    ' count.
                    Dim nodeVLotto As New DevComponents.AdvTree.Node
                    nodeVLotto.Tag = -1

                    ' ColoreFill holds an ARGB integer, and NULL falls back to white. The same
                    ' style is used for the normal and the selected state, so the colour swatch in
                    ' the last cell stays visible when the row is selected.
                    If Not sqlreader("ColoreFill") Is DBNull.Value Then
                        coloreTMP = Color.FromArgb(CInt(sqlreader("ColoreFill")))
                    Else
                        coloreTMP = Color.White
                    End If


                    cello.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    cello.Cells(cello.Cells.Count - 1).StyleNormal = New DevComponents.DotNetBar.ElementStyle(Color.White, coloreTMP, coloreTMP)
                    cello.Cells(cello.Cells.Count - 1).StyleSelected = New DevComponents.DotNetBar.ElementStyle(Color.White, coloreTMP, coloreTMP)
                    cello.Nodes.Add(nodeVLotto)

                    cello = Nothing
                Loop
            End If
            sqlreader.Close()
            ' Collects the distinct window ids that have an association row with TipoStruttura
            ' other than 4. Only these windows get the cassonetto icon and tooltip below.
            Dim listaAssocOLD As New Dictionary(Of Integer, Integer)
            cmd.Parameters.Clear()
            cmd.CommandText = "SELECT IDFinestra FROM Finestre_Associazioni WHERE TipoStruttura<>4"
            sqlreader = cmd.ExecuteReader
            If Not sqlreader.IsClosed Then
                Do While sqlreader.Read
                    ' A window can have several association rows, so ContainsKey prevents Add from
                    ' failing on a repeated id.
                    If Not listaAssocOLD.ContainsKey(sqlreader("idfinestra")) Then
                        listaAssocOLD.Add(sqlreader("idfinestra"), sqlreader("idfinestra"))
                    End If
                Loop
            End If
            sqlreader.Close()

            If Not filtroRicerca Then
                ' Windows are matched on DescrizioneS rather than Descrizione. The
                ' Parameters.Clear call made before the association query keeps @cerca single.
                cmd.CommandText = "SELECT * FROM Finestre ORDER BY Preferita,DescrizioneS,DoveDisperdo"
            Else
                cmd.CommandText = "SELECT * FROM Finestre WHERE DescrizioneS LIKE @cerca ORDER BY Preferita,DescrizioneS,DoveDisperdo"
                cmd.Parameters.AddWithValue("@cerca", "%" & txtCercaRel.Text & "%")
            End If
            sqlreader = cmd.ExecuteReader
            Dim idstruttTMP1 As String
            If Not sqlreader.IsClosed Then
                Do While sqlreader.Read
                    idstruttTMP1 = sqlreader("IdFinestra")
                    Dim minitooltipVMS As String = ""
                    Dim nodef As New DevComponents.AdvTree.Node
                    nodef.Style = pStyleNorm
                    strUtilizzata = StrutturaUsataRelazione(sqlreader("IdFinestra"), clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, collezioneDispersioni, collezioneDispersioni_DispersioniDiZonaNON)
                    If Inutilizzate Then
                        If Not strUtilizzata Then
                            nodef.Style = pStyleBlue
                        End If
                    End If
                    nodef.Text = sqlreader("DescrizioneS")
                    nodef.Tooltip = nodef.Text


                    ' The name is the prefix, the id and "R", and the tag names the source table.
                    ' Both identify the record again after a rebuild and in the later post-pass.
                    nodef.Name = tbFINESTRA & idstruttTMP1 & "R"
                    nodef.Tag = "Finestre"
                    nodef.CheckBoxVisible = Me.btnCheck_Relazione.Checked
                    If Not sqlreader("codice") Is DBNull.Value Then
                        nodef.Cells.Add(New DevComponents.AdvTree.Cell(CStr(sqlreader("codice"))))
                    Else
                        nodef.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    End If
                    ' Cell 2 holds the replacement cell for this window, built by CellSostituzione
                    ' from the integer id.
                    nodef.Cells.Add(Me.CellSostituzione(CInt(idstruttTMP1), Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA))

                    Dim tipologia As String = ""

                    ' When the values were entered by the user, the type reads "∫ Precalcolato".
                    ' Otherwise tipovetro picks a glazing label prefixed with "≡", and a value
                    ' outside 0 to 5 leaves just "≡".
                    If (Not sqlreader("IndicatiDallUtente") Is DBNull.Value) AndAlso sqlreader("IndicatiDallUtente") = True Then
                        tipologia = "∫ Precalcolato"
                    Else
                        Select Case sqlreader("tipovetro")
                            Case 0 ' Singolo
                                tipologia = " Vetro singolo"
                            Case 1 ' Doppio
                                tipologia = " Doppio vetro"
                            Case 2 ' Doppio BE
                                tipologia = " Doppio vetro BE"
                            Case 3 ' Triplo
                                tipologia = " Triplo vetro"
                            Case 4 ' Triplo BE
                                tipologia = " Triplo vetro BE"
                            Case 5 ' Doppia
                                tipologia = " Doppia finestra"
                        End Select
                        tipologia = "≡" & tipologia
                    End If

                    ' The shading tooltip is set only when boolNessunaSchermaturaMobile is False.
                    If sqlreader("boolNessunaSchermaturaMobile") = False Then
                        minitooltipVMS = My.Resources.Il_serramento_ha_delle_scherma
                    End If


                    nodef.Cells.Add(New DevComponents.AdvTree.Cell(tipologia))

                    ' Associated windows get the cassonetto image in cell 3. The tooltip becomes
                    ' the plain cassonetto message, or the cassonetto0 variant when a shading
                    ' message was already set.
                    If listaAssocOLD.ContainsKey(sqlreader("idfinestra")) Then
                        If minitooltipVMS = "" Then
                            minitooltipVMS = My.Resources.Il_serramento_ha_un_cassonetto
                        Else
                            minitooltipVMS = My.Resources.Il_serramento_ha_un_cassonetto0
                        End If

                        nodef.Cells(3).ImageAlignment = DevComponents.AdvTree.eCellPartAlignment.NearTop
                        nodef.Cells(3).Images.Image = My.Resources.Resources.cassonetto_16
                    End If
                    nodef.Cells(3).Tooltip = minitooltipVMS

                    nodef.Cells.Add(New DevComponents.AdvTree.Cell(ClGlobal.VERSO_DaStringaAStringaAbbreviata2(sqlreader("DoveDisperdo"))))
                    nodef.Cells.Add(New DevComponents.AdvTree.Cell("-"))

                    ' The area is Ag1 plus Af1, with each NULL treated as 0. For example, Ag1 1.2
                    ' and Af1 0.3 give f1 1.5, shown with N2 as "1.50".
                    f1 = 0
                    If Not sqlreader("Ag1") Is DBNull.Value Then
                        f1 = CSng(sqlreader("Ag1"))
                    End If
                    If Not sqlreader("Af1") Is DBNull.Value Then
                        f1 += sqlreader("Af1")
                    End If
                    nodef.Cells.Add(New DevComponents.AdvTree.Cell(f1.ToString("N2")))

                    ' Cell 7 holds the total transmittance formatted with pFu. The post-pass after
                    ' the reads inspects cell 7 to decide whether to restyle cell 6.
                    nodef.Cells.Add(New DevComponents.AdvTree.Cell(Format(sqlreader("TTot"), pFu)))
                    nodef.Cells.Add(New DevComponents.AdvTree.Cell(""))
                    nodef.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    ' SetCellUso is called after cell 9 exists, and cell 9 is then styled with
                    ' Styles(2).
                    Me.SetCellUso(nodef, strUtilizzata)

                    nodef.Cells(5).StyleNormal = Me.AdvTree1.Styles(0)
                    nodef.Cells(6).StyleNormal = Me.AdvTree1.Styles(0)
                    nodef.Cells(7).StyleNormal = Me.AdvTree1.Styles(0)
                    nodef.Cells(9).StyleNormal = Me.AdvTree1.Styles(2)

                    ' These blank cells only have to exist so that cells 10 and 13 can host the
                    ' check boxes added below.
                    nodef.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    nodef.Cells.Add(New DevComponents.AdvTree.Cell(" "))

                    nodef.Cells.Add(New DevComponents.AdvTree.Cell(" "))

                    nodef.Cells.Add(New DevComponents.AdvTree.Cell(" "))


                    ' Each AddHandler comes before Checked is set to True, so CambiaU or CambiaHt
                    ' runs for every box ticked from the database during the rebuild, while pEsci
                    ' is True.
                    If (Not ClGlobal.prog.SoloCERTIFICAZIONE) OrElse ClGlobal.prog.SuperBonus Then

                        Dim chx2 As New DevComponents.DotNetBar.Controls.CheckBoxX
                        chx2.Height = 17
                        chx2.Name = "A" & idstruttTMP1
                        If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                            nodef.Cells.Item(10).HostedControl = chx2
                            AddHandler chx2.CheckedChanged, AddressOf CambiaU
                            chx2.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Top
                            If sqlreader("sitrasm") Then
                                DirectCast(nodef.Cells.Item(10).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                            End If


                        End If
                        ' The second check box goes in cell 13 and reflects oggettoIntervento. It
                        ' is created whenever the outer condition holds, even in certification
                        ' mode.
                        chx2 = New DevComponents.DotNetBar.Controls.CheckBoxX
                        chx2.Height = 17
                        chx2.Name = "A" & idstruttTMP1
                        chx2.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Top
                        nodef.Cells.Item(13).HostedControl = chx2
                        AddHandler chx2.CheckedChanged, AddressOf CambiaHt
                        If sqlreader("oggettoIntervento") Then
                            DirectCast(nodef.Cells.Item(13).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                        End If

                        ' Inside the check box block, a used window gets the intervention style
                        ' and has the intervention text appended to its tooltip.
                        If strUtilizzata Then
                            nodef.Style = pStileIntervento
                            nodef.Tooltip &= My.Resources._La_struttura_è_oggetto_di_int
                        End If
                    End If

                    ' The note becomes its own cell and also the tooltip of the cell at
                    ' ImageIndexCASSONETTO. A NULL note gives an empty cell and no tooltip change.
                    If sqlreader("note") Is DBNull.Value Then
                        nodef.Cells.Add(New DevComponents.AdvTree.Cell(""))
                    Else
                        nodef.Cells.Add(New DevComponents.AdvTree.Cell(CStr(sqlreader("note"))))

                        nodef.Cells(Me.ImageIndexCASSONETTO).Tooltip = CStr(sqlreader("note"))
                    End If

                    ' The last cell is the colour swatch, built as for opaque structures: white
                    ' when ColoreFill is NULL.
                    If Not sqlreader("ColoreFill") Is DBNull.Value Then
                        coloreTMP = Color.FromArgb(CInt(sqlreader("ColoreFill")))
                    Else
                        coloreTMP = Color.White
                    End If
                    nodef.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    nodef.Cells(nodef.Cells.Count - 1).StyleNormal = New DevComponents.DotNetBar.ElementStyle(Color.White, coloreTMP, coloreTMP)
                    nodef.Cells(nodef.Cells.Count - 1).StyleSelected = New DevComponents.DotNetBar.ElementStyle(Color.White, coloreTMP, coloreTMP)


                    If IsDBNull(sqlreader("percorso")) Then
                        percorso1 = ""
                    Else
                        percorso1 = sqlreader("percorso")
                    End If
                    ' All windows go under the Serramenti root, nested by their percorso through
                    ' Percorso2.
                    Me.Percorso2(Albero.Nodes.Item(lista(chiaveFINESTRA)), percorso1).Nodes.Add(nodef)

                    Dim nodeVLotto As New DevComponents.AdvTree.Node
                    nodeVLotto.Tag = -1
                    nodef.Nodes.Add(nodeVLotto)

                    nodef = Nothing
                Loop
            End If
            sqlreader.Close()

            If ClGlobal.prog.boolAnalitico_PontiTermici Then
                cmd.Parameters.Clear()
                If txtCercaRel.Text.Trim <> "" Then
                    cmd.CommandText = "SELECT * FROM PontiTermici WHERE Descrizione LIKE @cerca ORDER BY Preferita,Descrizione,DoveDisperdo"
                    cmd.Parameters.AddWithValue("@cerca", "%" & txtCercaRel.Text & "%")
                Else
                    cmd.CommandText = "SELECT * FROM PontiTermici ORDER BY Preferita,Descrizione,DoveDisperdo"
                End If

                sqlreader = cmd.ExecuteReader
                If Not sqlreader.IsClosed Then
                    Dim isfem As Boolean
                    Do While sqlreader.Read
                        ' Bridge ids come from column id. The FEM flag read here decides between
                        ' the two bridge roots.
                        idstruttTMP1 = sqlreader("id")
                        isfem = sqlreader("FEM")
                        Dim nodep As New DevComponents.AdvTree.Node
                        nodep.Style = pStyleNorm
                        strUtilizzata = StrutturaUsataRelazione(sqlreader("Id"), clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, collezioneDispersioni, collezioneDispersioni_DispersioniDiZonaNON)
                        If Inutilizzate Then
                            If Not strUtilizzata Then
                                nodep.Style = pStyleBlue
                            End If
                        End If

                        nodep.Text = sqlreader("Descrizione")
                        nodep.Tooltip = nodep.Text
                        nodep.Name = tbPONTE & idstruttTMP1 & "R"
                        nodep.Tag = "PontiTermici"
                        nodep.CheckBoxVisible = Me.btnCheck_Relazione.Checked
                        If Not sqlreader("codice") Is DBNull.Value Then
                            nodep.Cells.Add(New DevComponents.AdvTree.Cell(CStr(sqlreader("codice"))))
                        Else
                            nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                        End If
                        ' Bridges use E_PONTE for their replacement cell, and cell 3 shows the
                        ' categoria instead of a type label.
                        nodep.Cells.Add(Me.CellSostituzione(CInt(idstruttTMP1), Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE))

                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(CStr(sqlreader("categoria"))))
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(ClGlobal.VERSO_DaStringaAStringaAbbreviata2(sqlreader("DoveDisperdo"))))
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell("-"))


                        nodep.Cells.Add(New DevComponents.AdvTree.Cell("-"))
                        ' When FiloFisso is 1 the internal psi value psiI is shown in cell 7. Any
                        ' other value shows the external psiE.
                        If ClGlobal.prog.FiloFisso = 1 Then
                            nodep.Cells.Add(New DevComponents.AdvTree.Cell(Format(sqlreader("psiI"), pFu)))
                        Else
                            nodep.Cells.Add(New DevComponents.AdvTree.Cell(Format(sqlreader("psiE"), pFu)))
                        End If

                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(""))
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                        Me.SetCellUso(nodep, strUtilizzata)
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))

                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))

                        If (Not ClGlobal.prog.SoloCERTIFICAZIONE) OrElse ClGlobal.prog.SuperBonus Then
                            Dim chx2 As New DevComponents.DotNetBar.Controls.CheckBoxX
                            chx2.Height = 17
                            chx2.Name = "A" & idstruttTMP1
                            nodep.Cells.Item(10).HostedControl = chx2
                            AddHandler chx2.CheckedChanged, AddressOf CambiaU
                            chx2.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Top
                            ' Bridges host the cell 10 box whenever the outer condition holds,
                            ' also in certification mode. It reflects VerificaDetrazioni rather
                            ' than sitrasm.
                            ToolTip1.SetToolTip(chx2, "Deseleziona se il ponte non è associato a strutture di parti comuni")
                            If sqlreader("VerificaDetrazioni") Then
                                DirectCast(nodep.Cells.Item(10).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                            End If
                            chx2 = New DevComponents.DotNetBar.Controls.CheckBoxX
                            chx2.Height = 17
                            chx2.Name = "A" & idstruttTMP1
                            chx2.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Top
                            nodep.Cells.Item(13).HostedControl = chx2
                            AddHandler chx2.CheckedChanged, AddressOf CambiaHt
                            If sqlreader("oggettoIntervento") Then
                                DirectCast(nodep.Cells.Item(13).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                            End If
                            If strUtilizzata Then
                                nodep.Style = pStileIntervento
                                nodep.Tooltip &= My.Resources._La_struttura_è_oggetto_di_int
                            End If
                        End If
                        If sqlreader("note") Is DBNull.Value Then
                            nodep.Cells.Add(New DevComponents.AdvTree.Cell(""))
                        Else
                            nodep.Cells.Add(New DevComponents.AdvTree.Cell(CStr(sqlreader("note"))))
                            nodep.Cells(Me.ImageIndexCASSONETTO).Tooltip = CStr(sqlreader("note"))
                        End If
                        nodep.Cells(5).StyleNormal = Me.AdvTree1.Styles(0)
                        nodep.Cells(6).StyleNormal = Me.AdvTree1.Styles(0)
                        nodep.Cells(7).StyleNormal = Me.AdvTree1.Styles(0)
                        nodep.Cells(9).StyleNormal = Me.AdvTree1.Styles(2)

                        If Not sqlreader("ColoreFill") Is DBNull.Value Then
                            coloreTMP = Color.FromArgb(CInt(sqlreader("ColoreFill")))
                        Else
                            coloreTMP = Color.White
                        End If
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                        nodep.Cells(nodep.Cells.Count - 1).StyleNormal = New DevComponents.DotNetBar.ElementStyle(Color.White, coloreTMP, coloreTMP)
                        nodep.Cells(nodep.Cells.Count - 1).StyleSelected = New DevComponents.DotNetBar.ElementStyle(Color.White, coloreTMP, coloreTMP)

                        If IsDBNull(sqlreader("percorso")) Then
                            percorso1 = ""
                        Else
                            percorso1 = sqlreader("percorso")
                        End If
                        ' FEM bridges go under the FEM root, all others under the plain bridge
                        ' root. Both roots exist here, because this block runs under the same flag
                        ' that created them.
                        If isfem Then
                            Me.Percorso2(Albero.Nodes.Item(lista(chiavePONTEFEM)), percorso1).Nodes.Add(nodep)
                        Else
                            Me.Percorso2(Albero.Nodes.Item(lista(chiavePONTE)), percorso1).Nodes.Add(nodep)
                        End If

                        nodep = Nothing
                    Loop
                End If
                sqlreader.Close()


            End If

            If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno Then

                cmd.Parameters.Clear()
                If Not filtroRicerca Then
                    cmd.CommandText = "SELECT * FROM Pavimenti ORDER BY Preferita,Descrizione,DoveDisperdo"
                Else
                    cmd.CommandText = "SELECT * FROM Pavimenti WHERE  Descrizione LIKE @cerca ORDER BY Preferita,Descrizione,DoveDisperdo"
                    cmd.Parameters.AddWithValue("@cerca", "%" & txtCercaRel.Text & "%")
                End If

                sqlreader = cmd.ExecuteReader
                If Not sqlreader.IsClosed Then
                    ' percorso1 is set to empty once and is not read from the rows, so every
                    ' ground structure is passed an empty path for Percorso2.
                    percorso1 = ""

                    Do While sqlreader.Read
                        idstruttTMP1 = sqlreader("IdPavimento")
                        Dim nodep As New DevComponents.AdvTree.Node
                        nodep.Style = pStyleNorm
                        strUtilizzata = StrutturaUsataRelazione(sqlreader("IdPavimento"), clProprietaProgetto.E_TIPO_STRUTTURA.PAVIMENTO, collezioneDispersioni, collezioneDispersioni_DispersioniDiZonaNON)
                        If Inutilizzate Then
                            If Not strUtilizzata Then
                                nodep.Style = pStyleBlue
                            End If
                        End If

                        nodep.Text = sqlreader("Descrizione")
                        nodep.Tooltip = nodep.Text
                        nodep.Name = tbSTRUVSTERRENO & idstruttTMP1 & "R"
                        nodep.Tag = "Pavimenti"
                        If Not sqlreader("codice") Is DBNull.Value Then
                            nodep.Cells.Add(New DevComponents.AdvTree.Cell(CStr(sqlreader("codice"))))
                        Else
                            nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                        End If
                        nodep.Cells.Add(Me.CellSostituzione(CInt(idstruttTMP1), Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO))

                        ' Cell 3 shows the ground-structure type, obtained from tipoPavimento for
                        ' the integer tipo.
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(tipoPavimento(CInt(sqlreader("tipo")))))
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(ClGlobal.VERSO_DaStringaAStringaAbbreviata2(sqlreader("DoveDisperdo"))))
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell("-"))
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell("-"))
                        ' Cell 7 shows Htot formatted with pFu, so the post-pass reads Htot for
                        ' these rows.
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(Format(sqlreader("Htot"), pFu)))
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(""))
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                        Me.SetCellUso(nodep, strUtilizzata)

                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))

                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))

                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))

                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))

                        If (Not ClGlobal.prog.SoloCERTIFICAZIONE) OrElse ClGlobal.prog.SuperBonus Then

                            Dim chx2 As New DevComponents.DotNetBar.Controls.CheckBoxX
                            chx2.Height = 17
                            chx2.Name = "A" & idstruttTMP1
                            If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                                nodep.Cells.Item(10).HostedControl = chx2
                                AddHandler chx2.CheckedChanged, AddressOf CambiaU
                                chx2.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Top
                                If sqlreader("sitrasm") Then
                                    DirectCast(nodep.Cells.Item(10).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                                End If
                            End If
                            chx2 = New DevComponents.DotNetBar.Controls.CheckBoxX
                            chx2.Height = 17
                            chx2.Name = "A" & idstruttTMP1
                            chx2.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Top
                            nodep.Cells.Item(13).HostedControl = chx2
                            AddHandler chx2.CheckedChanged, AddressOf CambiaHt
                            If sqlreader("oggettoIntervento") Then
                                DirectCast(nodep.Cells.Item(13).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                            End If
                            If strUtilizzata Then
                                nodep.Style = pStileIntervento
                                nodep.Tooltip &= My.Resources._La_struttura_è_oggetto_di_int
                            End If
                        End If
                        If sqlreader("note") Is DBNull.Value Then
                            nodep.Cells.Add(New DevComponents.AdvTree.Cell(""))
                        Else
                            nodep.Cells.Add(New DevComponents.AdvTree.Cell(CStr(sqlreader("note"))))
                            nodep.Cells(Me.ImageIndexCASSONETTO).Tooltip = CStr(sqlreader("note"))
                        End If
                        ' These nodes get their check box visibility only after their cells are
                        ' built, unlike the other tables, where it is set first.
                        nodep.CheckBoxVisible = Me.btnCheck_Relazione.Checked
                        nodep.Cells(5).StyleNormal = Me.AdvTree1.Styles(0)
                        nodep.Cells(6).StyleNormal = Me.AdvTree1.Styles(0)
                        nodep.Cells(7).StyleNormal = Me.AdvTree1.Styles(0)
                        nodep.Cells(9).StyleNormal = Me.AdvTree1.Styles(2)

                        If Not sqlreader("ColoreFill") Is DBNull.Value Then
                            coloreTMP = Color.FromArgb(CInt(sqlreader("ColoreFill")))
                        Else
                            coloreTMP = Color.White
                        End If
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                        nodep.Cells(nodep.Cells.Count - 1).StyleNormal = New DevComponents.DotNetBar.ElementStyle(Color.White, coloreTMP, coloreTMP)
                        nodep.Cells(nodep.Cells.Count - 1).StyleSelected = New DevComponents.DotNetBar.ElementStyle(Color.White, coloreTMP, coloreTMP)
                        Me.Percorso2(Albero.Nodes.Item(lista(chiaveSTRUVSTERRENO)), percorso1).Nodes.Add(nodep)

                        nodep = Nothing
                    Loop

                End If
                sqlreader.Close()
            End If


            cmd.Parameters.Clear()
            If Not filtroRicerca Then
                cmd.CommandText = "SELECT * FROM Precalcolate ORDER BY Preferita,Descrizione,DoveDisperdo"
            Else
                cmd.CommandText = "SELECT * FROM Precalcolate WHERE  Descrizione LIKE @cerca ORDER BY Preferita,Descrizione,DoveDisperdo"
                cmd.Parameters.AddWithValue("@cerca", "%" & txtCercaRel.Text & "%")
            End If

            sqlreader = cmd.ExecuteReader
            If Not sqlreader.IsClosed Then
                Do While sqlreader.Read
                    idstruttTMP1 = sqlreader("Id")
                    Dim nodep As New DevComponents.AdvTree.Node
                    nodep.Style = pStyleNorm
                    strUtilizzata = StrutturaUsataRelazione(sqlreader("Id"), clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, collezioneDispersioni, collezioneDispersioni_DispersioniDiZonaNON)
                    If Inutilizzate Then
                        If Not strUtilizzata Then
                            nodep.Style = pStyleBlue
                        End If
                    End If

                    nodep.Text = sqlreader("Descrizione")
                    nodep.Tooltip = nodep.Text
                    nodep.Name = tbPRECALCOLATA & idstruttTMP1 & "R"
                    nodep.Tag = "Precalcolate"
                    nodep.CheckBoxVisible = Me.btnCheck_Relazione.Checked
                    If Not sqlreader("codice") Is DBNull.Value Then
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(CStr(sqlreader("codice"))))
                    Else
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    End If
                    ' Precalculated structures pass their id negated to CellSostituzione. For
                    ' example, id "12" becomes -12 through CDbl and CInt.
                    nodep.Cells.Add(Me.CellSostituzione(CInt(-CDbl(idstruttTMP1)), Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PRECALCOLATA_nonusare))
                    ' Cell 3 reads "∫ " followed by the name that TipoPrecalcolata returns for the
                    ' integer tipo.
                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(String.Format("∫ {0}", TipoPrecalcolata(CInt(sqlreader("tipo"))))))
                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(ClGlobal.VERSO_DaStringaAStringaAbbreviata2(sqlreader("DoveDisperdo"))))
                    ' The stored thickness is divided by 10 before display. For example, 300
                    ' becomes "30.0", with the decimal separator of the current culture.
                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(Format(sqlreader("spessore") / 10, "#,##0.0")))

                    ' The three-part format shows positive and negative values alike without a
                    ' sign, and shows zero as "-". For example, 0 gives "-" and -2.5 gives "2.50".
                    f1 = sqlreader("Areaimposta")
                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(f1.ToString("#,##0.00;#,##0.00;-")))
                    ' Uunica chooses the single value valore, otherwise U1. IIf evaluates both
                    ' columns before choosing.
                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(Format(IIf(sqlreader("Uunica"), sqlreader("valore"), sqlreader("U1")), pFu)))
                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(Format(sqlreader("Capacita"), pFc)))
                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Me.SetCellUso(nodep, strUtilizzata)

                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    If (Not ClGlobal.prog.SoloCERTIFICAZIONE) OrElse ClGlobal.prog.SuperBonus Then

                        Dim chx2 As New DevComponents.DotNetBar.Controls.CheckBoxX
                        chx2.Height = 17
                        chx2.Name = "A" & idstruttTMP1
                        If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                            nodep.Cells.Item(10).HostedControl = chx2
                            AddHandler chx2.CheckedChanged, AddressOf CambiaU
                            chx2.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Top
                            If sqlreader("sitrasm") Then
                                DirectCast(nodep.Cells.Item(10).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                            End If
                        End If
                        chx2 = New DevComponents.DotNetBar.Controls.CheckBoxX
                        chx2.Height = 17
                        chx2.Name = "A" & idstruttTMP1
                        chx2.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Top
                        nodep.Cells.Item(13).HostedControl = chx2
                        AddHandler chx2.CheckedChanged, AddressOf CambiaHt
                        If sqlreader("oggettoIntervento") Then
                            DirectCast(nodep.Cells.Item(13).HostedControl, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                        End If
                        If strUtilizzata Then
                            nodep.Style = pStileIntervento
                            nodep.Tooltip &= My.Resources._La_struttura_è_oggetto_di_int
                        End If
                    End If

                    If sqlreader("note") Is DBNull.Value Then
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(""))
                    Else
                        nodep.Cells.Add(New DevComponents.AdvTree.Cell(CStr(sqlreader("note"))))
                        nodep.Cells(Me.ImageIndexCASSONETTO).Tooltip = CStr(sqlreader("note"))
                    End If
                    nodep.Cells(5).StyleNormal = Me.AdvTree1.Styles(0)
                    nodep.Cells(6).StyleNormal = Me.AdvTree1.Styles(0)
                    nodep.Cells(7).StyleNormal = Me.AdvTree1.Styles(0)
                    ' Unlike the other tables, cell 8 (Capacita) also gets Styles(0).
                    nodep.Cells(8).StyleNormal = Me.AdvTree1.Styles(0)
                    nodep.Cells(9).StyleNormal = Me.AdvTree1.Styles(2)


                    If IsDBNull(sqlreader("percorso")) Then
                        percorso1 = ""
                    Else
                        percorso1 = sqlreader("percorso")
                    End If
                    ' The root is chosen by comparing the integer tipo with E_TIPO_PRECALCOLATA. A
                    ' value outside these six cases leaves the node outside the tree.
                    Select Case sqlreader("tipo")
                        Case Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                            Me.Percorso2(Albero.Nodes.Item(lista(chiavePARETE)), percorso1).Nodes.Add(nodep)
                        Case Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                            Me.Percorso2(Albero.Nodes.Item(lista(chiavePAVIMENTO)), percorso1).Nodes.Add(nodep)
                        Case Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                            Me.Percorso2(Albero.Nodes.Item(lista(chiaveSOFFITTO)), percorso1).Nodes.Add(nodep)
                        Case Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                            Me.Percorso2(Albero.Nodes.Item(lista(chiaveCOPERTURA)), percorso1).Nodes.Add(nodep)
                        Case Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                            Me.Percorso2(Albero.Nodes.Item(lista(chiavePORTA)), percorso1).Nodes.Add(nodep)
                        Case Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                            Me.Percorso2(Albero.Nodes.Item(lista(chiaveCASSONETTO)), percorso1).Nodes.Add(nodep)
                    End Select

                    If Not sqlreader("ColoreFill") Is DBNull.Value Then
                        coloreTMP = Color.FromArgb(CInt(sqlreader("ColoreFill")))
                    Else
                        coloreTMP = Color.White
                    End If
                    nodep.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    nodep.Cells(nodep.Cells.Count - 1).StyleNormal = New DevComponents.DotNetBar.ElementStyle(Color.White, coloreTMP, coloreTMP)
                    nodep.Cells(nodep.Cells.Count - 1).StyleSelected = New DevComponents.DotNetBar.ElementStyle(Color.White, coloreTMP, coloreTMP)
                    nodep = Nothing
                Loop

            End If
        ' Closes the reader of the last query. The connection itself is closed next.
        sqlreader.Close()


        clHelperDBSqlCE.ChiudiDB(dbsqlce)


        ' This pass looks only at the direct children of each root. When cell 7 is not numeric or
        ' is 0 or less, cell 6 is restyled with Styles(0). For example, "-" or "0" triggers it and
        ' "0.35" does not. Folder nodes with few cells give "", which is not numeric, but the
        ' Count > 6 test skips them.
        For i = 0 To Albero.Nodes.Count - 1

            For j = 0 To Albero.Nodes(i).Nodes.Count - 1
                Dim sss As String = ""
                If Albero.Nodes(i).Nodes(j).Cells.Count > 7 Then
                    sss = Albero.Nodes(i).Nodes(j).Cells(7).Text
                End If
                Dim usato As Boolean = False
                If IsNumeric(sss) Then
                    If CDbl(sss) <= 0 Then
                        usato = True
                    End If
                Else
                    usato = True
                End If
                If usato Then
                    ' Thermal bridges keep their cell 6 style even when cell 7 triggers the rule.
                    If Albero.Nodes(i).Nodes(j).Tag <> "PontiTermici" Then
                        If Albero.Nodes(i).Nodes(j).Cells.Count > 6 Then Albero.Nodes(i).Nodes(j).Cells(6).StyleNormal = Me.AdvTree1.Styles(0)
                    End If
                End If
            Next
        Next


        ' Expands the nodes that were open before the rebuild, matched by name, then reselects the
        ' old node when a node with that name still exists.
        If PreservaAperture Then
            For i = 0 To pAperte.Count - 1
                Albero.FindNodeByName(pAperte.Item(i)).Expand()
            Next
            If bu <> "" Then
                ' Find searches recursively with True, so a structure nested in percorso folders
                ' is found as well.
                If Albero.Nodes.Find(bu, True).Length > 0 Then
                    Albero.SelectedNode = Albero.Nodes.Find(bu, True)(0)
                End If
            End If
        Else
            ' The general search box txtCercaGenerale, not txtCercaRel used by the queries,
            ' decides whether the tree is expanded and a match selected.
            If Me.txtCercaGenerale.Text <> "" Then
                Albero.ExpandAll()
                ' Exit For leaves only the inner loop, so every root can overwrite the selection.
                ' The final selected node is the first child of the first child with children
                ' under the last root that has one, often a placeholder tagged -1.
                For i = 0 To Albero.Nodes.Count - 1
                    For j = 0 To Albero.Nodes(i).Nodes.Count - 1
                        If Albero.Nodes(i).Nodes(j).Nodes.Count > 0 Then
                            Albero.SelectedNode = Albero.Nodes(i).Nodes(j).Nodes(0)
                            Albero.SelectedNode.EnsureVisible()
                            Exit For
                        End If
                    Next
                Next
            Else
                ' With no search text, the current selection, if there is one, is expanded and
                ' scrolled into view, and then the whole tree is expanded.
                If Not Albero.SelectedNode Is Nothing Then
                    If Albero.SelectedNode.Nodes.Count > 0 Then
                        Albero.SelectedNode.Expand()
                    End If
                    Albero.SelectedNode.EnsureVisible()
                End If
                Albero.ExpandAll()
            End If
        End If

        ' Only roots visible under pFiltro are checked. A visible root with no children is hidden.
        ' visibleTestFlag turns True as soon as any visible root has children.
        Dim bIndex As Integer
        For bIndex = 0 To Albero.Nodes.Count - 1
            If Albero.Nodes(bIndex).Visible Then
                Dim haFigli As Boolean = Albero.Nodes(bIndex).Nodes.Count > 0
                Albero.Nodes(bIndex).Visible = haFigli
                visibleTestFlag = visibleTestFlag OrElse haFigli
            End If
        Next bIndex
        ' When no visible category has rows and txtCercaRel is empty, the empty-tree hint image is
        ' shown. Otherwise the image is removed and the U column background is set to WhiteSmoke.
        If Not visibleTestFlag AndAlso String.IsNullOrEmpty(Me.txtCercaRel.Text) Then

            Me.ColumnHeaderU.CellsBackColor = Color.Transparent
            ' The culture string is compared whole. "it" and "en" pick their images, "de" and "fr"
            ' leave the background image unchanged, and any other value, such as "it-it", falls
            ' into Case Else and gets the Italian image.
            Select Case Threading.Thread.CurrentThread.CurrentUICulture.ToString.ToLower
                Case "it"
                    Me.AdvTree1.BackgroundStyle.BackgroundImage = My.Resources.TIP_TRASCINA
                Case "en"
                    Me.AdvTree1.BackgroundStyle.BackgroundImage = My.Resources.TIP_TRASCINA_ENG
                Case "de"
                Case "fr"

                Case Else
                    Me.AdvTree1.BackgroundStyle.BackgroundImage = My.Resources.TIP_TRASCINA
            End Select
            Me.AdvTree1.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopLeft
        Else
            Me.ColumnHeaderU.CellsBackColor = Color.WhiteSmoke
            Me.AdvTree1.BackgroundStyle.BackgroundImage = Nothing
        End If

        ' EndUpdate comes before SortaStrutture_Relazione, so the sort works on the completed
        ' tree. The selection is scrolled into view afterwards, because sorting can move it.
        Albero.EndUpdate()
        Me.SortaStrutture_Relazione()
        If PreservaAperture And Not Albero.SelectedNode Is Nothing Then
            Albero.SelectedNode.EnsureVisible()
        End If
        ' Clears the pending-refresh flag, since the structure list has just been rebuilt from the
        ' database.
        ClGlobal.prog.AggiornaElencoStrutture = False

        ' Resetting pEsci last ends the window during which check box changes come from the
        ' rebuild rather than from the user.
        pEsci = False

    End Sub

End Class
