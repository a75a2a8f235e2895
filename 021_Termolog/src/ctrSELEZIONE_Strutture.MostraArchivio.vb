' Rebuilds the archive branch of a structures tree from a SQL Server Compact file. It adds one
' category node per component family, then reads the opaque structures, windows, thermal bridges,
' ground-facing structures and precalculated elements and hangs each row under its category
' through MostraStrutture_Add. Rows are filtered by the search box and the favourites switch. The
' shared command object carries the search parameter across every query. Percorso2 and Percorso
' turn a backslash-separated path into a chain of nested folder nodes, creating any level that
' does not exist yet.
Imports System.Data.SqlServerCe
Imports Termolog.Archivi
Imports Termolog.Archivi.Elementi
Imports Termolog.Archivi.clHelperDBSqlCE
Imports DevComponents.AdvTree
Imports System.IO

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Clears NodoIniziale and fills it again from the archive file in nome. The order is fixed:
    ''' category nodes first, then the legacy-data updates, then one reader per table, then closing
    ''' the database, then pruning empty children. Each row is placed with
    ''' NodoIniziale.Nodes.Find(key, True)(0), so its category node must already have been added
    ''' above. When the search box is not blank, rows whose description does not contain the text
    ''' are skipped. When SoloPreferite is set, only rows with Preferita=1 are loaded.
    ''' </summary>
    Private Sub MostraStrutture_Archivio(ByRef Albero As DevComponents.AdvTree.AdvTree, NodoIniziale As DevComponents.AdvTree.Node, Optional ByRef nome As String = "", Optional PreservaAperture As Boolean = False)
        ' With On Error Resume Next, any runtime error moves on to the next statement. A failing
        ' query or a missing node therefore does not stop the rebuild, and EndUpdate is still
        ' reached.
        On Error Resume Next

        'Apertura Database SQLCe
        If nome <> "" AndAlso File.Exists(nome) = False Then Exit Sub

        ' Set when the file is the general archive. That archive names the thermal-bridge key
        ' column idponte instead of id.
        Dim bArchivioGenerale As Boolean

        bArchivioGenerale = False
        ' The match is case-insensitive on the end of the full path, so
        ' "C:\x\ArchivioGenerale.SDF" also counts.
        If nome.ToLower.EndsWith("archiviogenerale.sdf") = True Then bArchivioGenerale = True

        Dim cnSQLCe As SqlCeConnection = Nothing

        ' An empty nome skips the File.Exists test above and is handed to ApriConnessione
        ' unchanged. A non-empty path that does not exist returns before the tree is touched.
        ApriConnessione(cnSQLCe, nome, False)

        'Urc
        Albero.BeginUpdate()
        ' BeginUpdate holds repainting until EndUpdate at the end. Clearing here drops everything
        ' from the previous call, so the rebuild always starts from an empty branch.
        NodoIniziale.Nodes.Clear()

        '*PARETE
        '-------------------------------------------------------------------
        'Scheda nuovo componente
        Dim nodoPARETI As New DevComponents.AdvTree.Node(My.Resources.Pareti)
        ' Every category node gets its Name from a chiave constant. The row loaders below look up
        ' their parent by that key, so keys must stay unique within NodoIniziale.
        nodoPARETI.Style = pStyleNorm
        nodoPARETI.Name = chiavePARETE
        nodoPARETI.ImageIndex = 5
        ' Checkbox visibility on every node, categories and rows alike, follows the
        ' btnCheck_Archivio button as it is at build time.
        nodoPARETI.CheckBoxVisible = btnCheck_Archivio.Checked
        NodoIniziale.Nodes.Add(nodoPARETI)
        ' MostraStrutture_CreaCartelle runs on the category before any rows are loaded. Whatever
        ' direct children it adds and still has none at the end are removed by the cleanup loop.
        MostraStrutture_CreaCartelle(nodoPARETI)

        '*PORTE
        '-------------------------------------------------------------------
        'Scheda nuovo componente
        Dim nodoPORTE As New DevComponents.AdvTree.Node(My.Resources.Porte)
        nodoPORTE.Name = chiavePORTA
        nodoPORTE.Style = pStyleNorm
        nodoPORTE.ImageIndex = 8
        nodoPORTE.CheckBoxVisible = btnCheck_Archivio.Checked
        NodoIniziale.Nodes.Add(nodoPORTE)
        MostraStrutture_CreaCartelle(nodoPORTE)

        '*CASSONETTI
        '-------------------------------------------------------------------
        'Scheda nuovo componente
        Dim nodoCASSONETTI As New DevComponents.AdvTree.Node(My.Resources.Cassonetti)
        nodoCASSONETTI.Name = chiaveCASSONETTO
        nodoCASSONETTI.Style = pStyleNorm
        nodoCASSONETTI.ImageIndex = ImageIndexCASSONETTO
        nodoCASSONETTI.CheckBoxVisible = btnCheck_Archivio.Checked
        NodoIniziale.Nodes.Add(nodoCASSONETTI)
        MostraStrutture_CreaCartelle(nodoCASSONETTI)

        '*PAVIMENTI
        '-------------------------------------------------------------------
        'Scheda nuovo componente
        Dim nodoPAVIMENTI As New DevComponents.AdvTree.Node(My.Resources.Pavimenti)
        nodoPAVIMENTI.Name = chiavePAVIMENTO
        nodoPAVIMENTI.Style = pStyleNorm
        nodoPAVIMENTI.ImageIndex = 6
        nodoPAVIMENTI.CheckBoxVisible = btnCheck_Archivio.Checked
        NodoIniziale.Nodes.Add(nodoPAVIMENTI)
        MostraStrutture_CreaCartelle(nodoPAVIMENTI)

        '*SOFFITTI
        '-------------------------------------------------------------------
        'Scheda nuovo componente
        Dim nodoSOFFITTI As New DevComponents.AdvTree.Node(My.Resources.Soffitti)
        nodoSOFFITTI.Name = chiaveSOFFITTO
        nodoSOFFITTI.Style = pStyleNorm
        nodoSOFFITTI.ImageIndex = 6
        nodoSOFFITTI.CheckBoxVisible = btnCheck_Archivio.Checked
        NodoIniziale.Nodes.Add(nodoSOFFITTI)
        MostraStrutture_CreaCartelle(nodoSOFFITTI)

        '*COPERTURE
        '-------------------------------------------------------------------
        'Scheda nuovo componente
        Dim nodoCOPERTURE As New DevComponents.AdvTree.Node(My.Resources.Coperture)
        nodoCOPERTURE.Name = chiaveCOPERTURA
        nodoCOPERTURE.Style = pStyleNorm
        nodoCOPERTURE.ImageIndex = 3
        nodoCOPERTURE.CheckBoxVisible = btnCheck_Archivio.Checked
        NodoIniziale.Nodes.Add(nodoCOPERTURE)
        MostraStrutture_CreaCartelle(nodoCOPERTURE)

        '*VETRI
        '-------------------------------------------------------------------
        'Scheda nuovo componente
        Dim nodoVETRI As New DevComponents.AdvTree.Node(My.Resources.Vetri)
        nodoVETRI.Name = chiaveVETRO
        nodoVETRI.Style = pStyleNorm
        nodoVETRI.ImageIndex = 2
        nodoVETRI.CheckBoxVisible = btnCheck_Archivio.Checked
        ' The glass category gets no MostraStrutture_CreaCartelle call. Transparent elements are
        ' added straight under it, and the cleanup loop skips this category.
        NodoIniziale.Nodes.Add(nodoVETRI)

        '*FINESTRE
        '-------------------------------------------------------------------
        'Scheda nuovo componente
        Dim nodoFINESTRE As New DevComponents.AdvTree.Node(My.Resources.Serramenti)
        nodoFINESTRE.Name = chiaveFINESTRA
        nodoFINESTRE.Style = pStyleNorm
        nodoFINESTRE.ImageIndex = 4
        nodoFINESTRE.CheckBoxVisible = btnCheck_Archivio.Checked
        NodoIniziale.Nodes.Add(nodoFINESTRE)
        MostraStrutture_CreaCartelle(nodoFINESTRE)

        '*PONTI TERMICI
        '-------------------------------------------------------------------
        If ClGlobal.prog.boolAnalitico_PontiTermici = True Then
            'Scheda nuovo componente
            Dim nodoPONTI As New DevComponents.AdvTree.Node(My.Resources.Ponti_termici0)
            nodoPONTI.Name = chiavePONTE
            nodoPONTI.Style = pStyleNorm
            nodoPONTI.ImageIndex = 7
            nodoPONTI.CheckBoxVisible = btnCheck_Archivio.Checked
            NodoIniziale.Nodes.Add(nodoPONTI)
            MostraStrutture_CreaCartelle(nodoPONTI)
        End If

        '*STRUTTURE VERSO TERRENO
        '-------------------------------------------------------------------
        If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno = True Then
            ' The thermal-bridge category above and this ground-facing category exist only while
            ' their global flags are on. Their loaders below check the same flags, so the key
            ' lookups never run when these nodes are absent.
            Dim nodoSTRUTTUREVERSOTERRENO As New DevComponents.AdvTree.Node(My.Resources.Strutture_verso_terreno)
            nodoSTRUTTUREVERSOTERRENO.Name = chiaveSTRUVSTERRENO
            nodoSTRUTTUREVERSOTERRENO.Style = pStyleNorm
            nodoSTRUTTUREVERSOTERRENO.ImageIndex = 6
            nodoSTRUTTUREVERSOTERRENO.CheckBoxVisible = btnCheck_Archivio.Checked

            NodoIniziale.Nodes.Add(nodoSTRUTTUREVERSOTERRENO)
            MostraStrutture_CreaCartelle(nodoSTRUTTUREVERSOTERRENO)
        End If

        '*PER RETROCOMPATIBILITA'
        Dim querysetta As SqlCeCommand
        ' This one command object serves the four UPDATEs and every SELECT that follows. Only
        ' CommandText changes between them, and the parameter added later stays attached for all
        ' later queries.
        querysetta = cnSQLCe.CreateCommand
        ' These statements write 'Esterno' into every NULL DoveDisperdo in four tables of the
        ' opened file. The change persists in the archive. It also means MostraStrutture_Add gets
        ' a direction value for rows of those tables.
        querysetta.CommandText = "UPDATE PontiTermici SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
        querysetta.ExecuteNonQuery()
        querysetta.CommandText = "UPDATE Struttura SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
        querysetta.ExecuteNonQuery()
        querysetta.CommandText = "UPDATE Finestre SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
        querysetta.ExecuteNonQuery()
        querysetta.CommandText = "UPDATE Precalcolate SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
        querysetta.ExecuteNonQuery()

        ' The parameter is added after the UPDATEs, so they run without it. It is added only for a
        ' non-blank search, which matches the fact that only the LIKE variants of the SELECTs
        ' reference @cerca.
        If txtCercaGenerale.Text.Trim <> "" Then
            ' Wrapping in % makes LIKE a substring match. Typing muro gives %muro%, which matches
            ' "Muro esterno" as well as "Tramuro".
            querysetta.Parameters.AddWithValue("@cerca", "%" & txtCercaGenerale.Text & "%")
        End If

        '*CARICO STRUTTURE OPACHE
        '-------------------------------------------------------------------
        If txtCercaGenerale.Text.Trim = "" Then

            ' Rows are appended to the tree in reader order, so the ORDER BY decides the sibling
            ' order inside each group.
            If SoloPreferite = True Then
                querysetta.CommandText = "SELECT * FROM Struttura  WHERE Preferita=1  ORDER BY Descrizione,DoveDisperdo"
            Else
                querysetta.CommandText = "SELECT * FROM Struttura ORDER BY tipo,Preferita,Descrizione,DoveDisperdo"
            End If
        Else
            If SoloPreferite = True Then
                querysetta.CommandText = "SELECT * FROM Struttura WHERE Descrizione LIKE @cerca AND Preferita=1  ORDER BY Descrizione,DoveDisperdo"
            Else
                querysetta.CommandText = "SELECT * FROM Struttura WHERE Descrizione LIKE @cerca ORDER BY Preferita,Descrizione,DoveDisperdo"
            End If
        End If
        Dim qry As SqlCeDataReader
        ' The reader is reused for each table. It has to be closed before the next ExecuteReader
        ' on the same connection, which is why every block ends with qry.Close().
        qry = querysetta.ExecuteReader
        Dim tipo As String = ""
        If qry.IsClosed = False Then
            While qry.Read
                Dim nodoSTRUTTURE As New DevComponents.AdvTree.Node
                ' The label shows the description and the U value from column k, formatted with
                ' three decimals. A description "Muro" with k = 0.3456 reads "Muro [U = 0.346]".
                nodoSTRUTTURE.Text = qry("descrizione") & " [U = " & Format(qry("k"), "0.000") & "]"
                ' The node name packs the table prefix, the row id, the marker "A|" and the
                ' archive path. Row 42 of file C:\a.sdf becomes tbOPACA & "42A|C:\a.sdf". The same
                ' scheme is used for windows, bridges, ground structures and precalculated rows.
                nodoSTRUTTURE.Name = tbOPACA & qry("IdStruttura") & "A|" & nome
                nodoSTRUTTURE.Tag = "Struttura"
                nodoSTRUTTURE.Style = pStyleNorm
                nodoSTRUTTURE.CheckBoxVisible = btnCheck_Archivio.Checked

                'DA 18.3.14
                Select Case qry("tipo").ToString.ToLower
                    ' Both sides are lowercased, so the tipo column is compared
                    ' case-insensitively. A tipo value matching none of the cases produces no node
                    ' for that row.
                    Case "Parete".ToLower
                        ' A wall whose disposizione is horizontal or inclined is filed under the
                        ' roof category instead of the wall category.
                        If qry("disposizione").ToString.ToLower = "Orizzontale".ToLower Or qry("disposizione").ToString.ToLower = "Inclinata".ToLower Then
                            MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiaveCOPERTURA, True)(0), nodoSTRUTTURE, "")
                        Else
                            MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiavePARETE, True)(0), nodoSTRUTTURE, "")
                        End If

                    Case "Pavimento".ToLower
                        MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiavePAVIMENTO, True)(0), nodoSTRUTTURE, "")
                    Case "Soffitto".ToLower
                        MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiaveSOFFITTO, True)(0), nodoSTRUTTURE, "")
                    Case "Porta".ToLower
                        MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiavePORTA, True)(0), nodoSTRUTTURE, "")
                    Case "Cassonetto".ToLower
                        MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiaveCASSONETTO, True)(0), nodoSTRUTTURE, "")
                    Case "Elemento trasparente".ToLower 'VALE PER I SOLARI
                        ' Transparent elements bypass MostraStrutture_Add. They are added directly
                        ' under the glass category with no grouping by DoveDisperdo.
                        NodoIniziale.Nodes.Find(chiaveVETRO, True)(0).Nodes.Add(nodoSTRUTTURE)
                End Select


                nodoSTRUTTURE = Nothing
            End While
        End If
        ' The reader is closed before CommandText is replaced for the windows query.
        qry.Close()


        '*CARICO FINESTRE
        '-------------------------------------------------------------------
        If txtCercaGenerale.Text.Trim = "" Then
            ' Windows are searched on DescrizioneS rather than Descrizione, and their label uses
            ' that same column.
            If SoloPreferite = True Then
                querysetta.CommandText = "SELECT * FROM Finestre WHERE Preferita=1 ORDER BY Preferita,DescrizioneS,DoveDisperdo"
            Else
                querysetta.CommandText = "SELECT * FROM Finestre ORDER BY Preferita,DescrizioneS,DoveDisperdo"
            End If
        Else
            If SoloPreferite = True Then
                querysetta.CommandText = "SELECT * FROM Finestre WHERE DescrizioneS LIKE @cerca AND Preferita=1 ORDER BY Preferita,DescrizioneS,DoveDisperdo"
            Else
                querysetta.CommandText = "SELECT * FROM Finestre WHERE DescrizioneS LIKE @cerca ORDER BY Preferita,DescrizioneS,DoveDisperdo"
            End If
        End If

        qry = querysetta.ExecuteReader

        If qry.IsClosed = False Then
            While qry.Read
                Dim nodoFINESTRA As New DevComponents.AdvTree.Node
                ' The U value shown for a window comes from the TTot column.
                nodoFINESTRA.Text = qry("DescrizioneS") & " [U = " & Format(qry("TTot"), "0.000") & "]"
                nodoFINESTRA.Name = tbFINESTRA & qry("IdFinestra") & "A|" & nome
                nodoFINESTRA.Tag = "Finestre"
                nodoFINESTRA.Style = pStyleNorm
                nodoFINESTRA.CheckBoxVisible = btnCheck_Archivio.Checked
                ' Every window row goes under the single window category. MostraStrutture_Add
                ' receives the row's DoveDisperdo together with that parent node.
                MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiaveFINESTRA, True)(0), nodoFINESTRA, "")
                nodoFINESTRA = Nothing
            End While
        End If
        qry.Close()

        '*CARICO PONTI
        '-------------------------------------------------------------------

        If ClGlobal.prog.boolAnalitico_PontiTermici = True Then

            ' Same four-way choice as the other tables, with the search and non-search branches
            ' written in the opposite order.
            If txtCercaGenerale.Text.Trim <> "" Then
                If SoloPreferite = True Then
                    querysetta.CommandText = "SELECT * FROM PontiTermici WHERE  Descrizione LIKE @cerca AND Preferita=1 ORDER BY Preferita,Descrizione,DoveDisperdo"
                Else
                    querysetta.CommandText = "SELECT * FROM PontiTermici WHERE Descrizione LIKE @cerca ORDER BY Preferita,Descrizione,DoveDisperdo"
                End If
            Else
                If SoloPreferite = True Then
                    querysetta.CommandText = "SELECT * FROM PontiTermici WHERE Preferita=1 ORDER BY Preferita,Descrizione,DoveDisperdo"
                Else
                    querysetta.CommandText = "SELECT * FROM PontiTermici ORDER BY Preferita,Descrizione,DoveDisperdo"
                End If
            End If
            ' This reader is opened and closed only inside the flag check, so no PontiTermici
            ' query runs while the bridge category is absent.
            qry = querysetta.ExecuteReader

            If qry.IsClosed = False Then
                While qry.Read

                    Dim nodoPONTE As New DevComponents.AdvTree.Node

                    If qry("DoveDisperdo") Is DBNull.Value Then
                        tipo = "&&&S1"

                    Else
                        Select Case ClGlobal.VERSO_DaStringaAEnum(qry("DoveDisperdo"))
                            Case ClGlobal.E_VERSO.Esterno
                                tipo = "&&&S1"

                            Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                                tipo = "&&&S2"

                            Case ClGlobal.E_VERSO.Terreno, ClGlobal.E_VERSO.ESTERNO
                                tipo = "&&&S3"

                            Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                                tipo = "&&&S4"

                            Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                                tipo = "&&&S5"
                            Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                                tipo = "&&&S6"

                        End Select
                    End If
                    ' The U value shown for a bridge is the psiE column.
                    nodoPONTE.Text = qry("Descrizione") & " [U = " & Format(qry("psiE"), "0.000") & "]"
                    ' Only the key column differs between the general archive and other files. The
                    ' node name format stays the same.
                    If bArchivioGenerale = True Then
                        nodoPONTE.Name = tbPONTE & qry("idponte") & "A|" & nome
                    Else
                        nodoPONTE.Name = tbPONTE & qry("id") & "A|" & nome
                    End If

                    nodoPONTE.Tag = "PontiTermici"
                    nodoPONTE.Style = pStyleNorm
                    nodoPONTE.CheckBoxVisible = btnCheck_Archivio.Checked
                    ' A bridge goes under the bridge category through MostraStrutture_Add. Its
                    ' DoveDisperdo is passed as read, including DBNull.
                    MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiavePONTE, True)(0), nodoPONTE, "")
                    nodoPONTE = Nothing
                End While
            End If
            qry.Close()
        End If

        '*CARICO STRUTTURE VERSO TERRENO
        '-------------------------------------------------------------------
        If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno = True Then

            ' Ground-facing structures come from the Pavimenti table. They are loaded only while
            ' their category exists.
            If txtCercaGenerale.Text.Trim = "" Then
                If SoloPreferite = True Then
                    querysetta.CommandText = "SELECT * FROM Pavimenti WHERE Preferita=1 ORDER BY Preferita,Descrizione,DoveDisperdo"
                Else
                    querysetta.CommandText = "SELECT * FROM Pavimenti ORDER BY Preferita,Descrizione,DoveDisperdo"
                End If
            Else
                If SoloPreferite = True Then
                    querysetta.CommandText = "SELECT * FROM Pavimenti WHERE  Descrizione LIKE @cerca AND Preferita=1 ORDER BY Preferita,Descrizione,DoveDisperdo"
                Else
                    querysetta.CommandText = "SELECT * FROM Pavimenti WHERE  Descrizione LIKE @cerca ORDER BY Preferita,Descrizione,DoveDisperdo"
                End If
            End If
            qry = querysetta.ExecuteReader

            If qry.IsClosed = False Then
                While qry.Read
                    Dim nodoVersoTerreno As New DevComponents.AdvTree.Node
                    Select Case ClGlobal.VERSO_DaStringaAEnum(qry("DoveDisperdo"))
                        Case ClGlobal.E_VERSO.Esterno
                            tipo = "&&&S1"

                        Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                            tipo = "&&&S2"

                        Case ClGlobal.E_VERSO.Terreno, ClGlobal.E_VERSO.ESTERNO
                            tipo = "&&&S3"

                        Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                            tipo = "&&&S4"

                        Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                            tipo = "&&&S5"
                        Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                            tipo = "&&&S6"

                    End Select

                    ' For ground-facing structures the U value shown is the Htot column.
                    nodoVersoTerreno.Text = qry("Descrizione") & " [U = " & Format(qry("Htot"), "0.000") & "]"
                    ' The id comes from IdPavimento. The prefix tbSTRUVSTERRENO keeps these names
                    ' apart from floor rows of other tables.
                    nodoVersoTerreno.Name = tbSTRUVSTERRENO & qry("IdPavimento") & "A|" & nome
                    nodoVersoTerreno.Tag = "Pavimenti"
                    nodoVersoTerreno.Style = pStyleNorm
                    nodoVersoTerreno.CheckBoxVisible = btnCheck_Archivio.Checked

                    ' Every row here goes under the ground-facing category. The category is looked
                    ' up by key on each iteration.
                    MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiaveSTRUVSTERRENO, True)(0), nodoVersoTerreno, "")
                    nodoVersoTerreno = Nothing
                End While
            End If
            qry.Close()

        End If

        ' Precalculated elements are always loaded and do not depend on either global flag.
        If txtCercaGenerale.Text.Trim = "" Then
            If SoloPreferite = True Then
                querysetta.CommandText = "SELECT * FROM Precalcolate WHERE Preferita=1 ORDER BY Preferita,Descrizione,DoveDisperdo"
            Else
                querysetta.CommandText = "SELECT * FROM Precalcolate ORDER BY Preferita,Descrizione,DoveDisperdo"
            End If
        Else
            If SoloPreferite = True Then
                querysetta.CommandText = "SELECT * FROM Precalcolate WHERE  Descrizione LIKE @cerca  AND Preferita=1 ORDER BY Preferita,Descrizione,DoveDisperdo"
            Else
                querysetta.CommandText = "SELECT * FROM Precalcolate WHERE  Descrizione LIKE @cerca ORDER BY Preferita,Descrizione,DoveDisperdo"
            End If
        End If
        qry = querysetta.ExecuteReader

        If qry.IsClosed = False Then
            While qry.Read
                Dim nodoPRECALCOLATE As New DevComponents.AdvTree.Node
                ' The U value shown for a precalculated element is the valore column.
                nodoPRECALCOLATE.Text = qry("Descrizione") & " [U = " & Format(qry("valore"), "0.000") & "]"
                nodoPRECALCOLATE.Name = tbPRECALCOLATA & qry("Id") & "A|" & nome
                nodoPRECALCOLATE.Tag = "Precalcolate"
                nodoPRECALCOLATE.CheckBoxVisible = btnCheck_Archivio.Checked
                Select Case ClGlobal.VERSO_DaStringaAEnum(qry("DoveDisperdo"))
                    Case ClGlobal.E_VERSO.Esterno
                        tipo = "&&&S1"

                    Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                        tipo = "&&&S2"
                    Case ClGlobal.E_VERSO.Terreno, ClGlobal.E_VERSO.ESTERNO
                        tipo = "&&&S3"
                    Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                        tipo = "&&&S4"
                    Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                        tipo = "&&&S5"
                    Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                        tipo = "&&&S6"
                End Select

                ' The tipo column is compared against the E_TIPO_PRECALCOLATA values, so it holds
                ' the enum's numbers rather than text. A value outside the six listed cases leaves
                ' the node unattached.
                Select Case qry("tipo")
                    Case Precalcolata.E_TIPO_PRECALCOLATA.PARETE

                        MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiavePARETE, True)(0), nodoPRECALCOLATE, "")

                    Case Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                        MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiavePAVIMENTO, True)(0), nodoPRECALCOLATE, "")
                    Case Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                        MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiaveSOFFITTO, True)(0), nodoPRECALCOLATE, "")
                    Case Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                        MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiaveCOPERTURA, True)(0), nodoPRECALCOLATE, "")
                    Case Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                        MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiavePORTA, True)(0), nodoPRECALCOLATE, "")
                    Case Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                        MostraStrutture_Add(qry("DoveDisperdo"), NodoIniziale.Nodes.Find(chiaveCASSONETTO, True)(0), nodoPRECALCOLATE, "")
                End Select
                ' The style is set after the node has been handed to MostraStrutture_Add, so it
                ' applies to the same node object already in the tree.
                nodoPRECALCOLATE.Style = pStyleNorm
                nodoPRECALCOLATE = Nothing
            End While
        End If
        qry.Close()
        ' The connection is closed only after every reader has been closed. The pruning below
        ' works on the tree alone.
        ChiudiDB(cnSQLCe)

        'Cleanup
        For i As Integer = 0 To NodoIniziale.Nodes.Count - 1
            ' For each category, j walks its direct children. A child with no children of its own
            ' is removed, and the scan restarts from j = 0. The loop ends when j reaches the
            ' current child count.
            Dim j As Integer = 0
            Do
                ' The glass category and the category keyed chiaveRELAZIONI are never pruned.
                ' Every other category keeps only children that received at least one node.
                If NodoIniziale.Nodes(i).Nodes(j).Nodes.Count = 0 And NodoIniziale.Nodes(i).Name <> chiaveVETRO And NodoIniziale.Nodes(i).Name <> chiaveRELAZIONI Then
                    NodoIniziale.Nodes(i).Nodes(j).Remove()
                    ' Removal shifts the later children down by one. Restarting at 0 ensures none
                    ' is skipped. With children [empty, full, empty], the first is removed, then j
                    ' climbs past "full" and removes the last one.
                    j = 0
                Else
                    j = j + 1
                End If
            Loop While j < NodoIniziale.Nodes(i).Nodes.Count
        Next

        'Urc
        Albero.EndUpdate()
    End Sub


    ''' <summary>
    ''' Walks _path one backslash-separated segment at a time below nodoStart. It returns the
    ''' deepest node and creates any missing folder level along the way.
    ''' </summary>
    Private Function Percorso2(nodoStart As DevComponents.AdvTree.Node, _path As String) As DevComponents.AdvTree.Node

        On Error Resume Next

        ' An empty path returns nodoStart unchanged, with no node created and nothing registered.
        If _path = "" Then Return nodoStart

        ' k accumulates the full key of each level, starting from nodoStart's name. With nodoStart
        ' named "X" and path "A\B", k becomes "X\A" and then "X\A\B".
        Dim k As String = nodoStart.Name
        ' tipocart accumulates the path relative to the start. It is reset to the first segment
        ' just below, then grows to "A" and "A\B". Each new folder takes it as its Tag.
        Dim tipocart As String = nodoStart.Name
        Dim l As New List(Of DevComponents.AdvTree.Node)
        Dim strSplit() As String
        strSplit = _path.Split("\")
        tipocart = strSplit(0)
        For i As Integer = 0 To strSplit.Length - 1
            Dim nd As DevComponents.AdvTree.Node
            k += "\" & strSplit(i)

            '-------------------------------------------------------------------
            'Scheda nuovo componente

            Dim ndsCarp As DevComponents.AdvTree.Node()
            ' The search is non-recursive, so only direct children of the current level are
            ' checked against the full key k.
            ndsCarp = nodoStart.Nodes.Find(k, False)

            ' No child with this key exists, so a folder node is created, using the folder images
            ' and the segment as its text.
            If ndsCarp.Length = 0 Then 'CARTELLA
                nd = New DevComponents.AdvTree.Node
                nd.Text = strSplit(i)

                nd.Style = pStyleNorm
                nd.Image = Archivi.My.Resources.Resources.Folder_16x16
                nd.ImageExpanded = Archivi.My.Resources.Resources.FolderOpen_16x16_72

                nd.Tag = tipocart
                ' The full accumulated key is the node name, which makes the Find on the next call
                ' match this node.
                nd.Name = k

                ' Folders created here cannot be dragged.
                nd.DragDropEnabled = False
                nodoStart.Nodes.Add(nd)

                ' Only newly created folders are registered in pDizioPercorsi, keyed and valued by
                ' their full path key. The ContainsKey check avoids a duplicate-key error when the
                ' same key was registered earlier.
                If pDizioPercorsi.ContainsKey(k) = False Then
                    pDizioPercorsi.Add(k, k)
                End If
            Else
                nd = ndsCarp(0)
            End If

            l.Add(nd)
            ' The current level moves down to the node just found or created, so the next segment
            ' is looked up beneath it.
            nodoStart = l(l.Count - 1)
            ' tipocart is extended only when another segment follows, so after the loop it equals
            ' the whole path.
            If i < strSplit.Length - 1 Then
                tipocart += "\" & strSplit(i + 1)
            End If
        Next

        ' The return value is the node for the last segment, ready to receive children.
        Percorso2 = nodoStart

    End Function


    ''' <summary>
    ''' Same walk as Percorso2, but node names carry the parent's name as a prefix. Folders use
    ''' image list indices 12 and 13, start collapsed, can be dragged, and are not recorded in
    ''' pDizioPercorsi.
    ''' </summary>
    Private Function Percorso(nodoStart As DevComponents.AdvTree.Node, _path As String) As DevComponents.AdvTree.Node

        On Error Resume Next
        ' An empty path returns nodoStart as it is.
        If _path = "" Then Return nodoStart

        Dim k As String = nodoStart.Name
        Dim tipocart As String = nodoStart.Name
        Dim l As New List(Of DevComponents.AdvTree.Node)
        Dim strSplit() As String
        strSplit = _path.Split("\")
        tipocart = strSplit(0)
        For i As Integer = 0 To strSplit.Length - 1
            Dim nd As DevComponents.AdvTree.Node
            k += "\" & strSplit(i)

            '-------------------------------------------------------------------
            'Scheda nuovo componente

            Dim ndsCarp As DevComponents.AdvTree.Node()
            ' The key searched is the current level's parent name followed by k. Because nodoStart
            ' moves down each level, that prefix changes. With parent "P", start "S" and path
            ' "A\B", the names sought are "PS\A" and then "SS\A\B".
            ndsCarp = nodoStart.Nodes.Find(nodoStart.Parent.Name & k, False)

            If ndsCarp.Length = 0 Then
                nd = New DevComponents.AdvTree.Node
                nd.Text = strSplit(i)
                nd.ImageIndex = 12
                nd.ImageExpandedIndex = 13

                nd.Style = pStyleNorm
                nd.Tag = tipocart
                ' The new node's name uses the same prefixed key as the Find above, so calling
                ' again with the same path finds it instead of creating a duplicate.
                nd.Name = nodoStart.Parent.Name & k
                nd.Expanded = False
                ' The folder checkbox follows btnCheck_Archivio, like the category and row nodes
                ' built by MostraStrutture_Archivio.
                nd.CheckBoxVisible = btnCheck_Archivio.Checked

                'START DRAG
                nd.DragDropEnabled = True
                ' Drag and drop is enabled on these folders, unlike those created by Percorso2.
                nodoStart.Nodes.Add(nd)
            Else
                nd = ndsCarp(0)
            End If

            l.Add(nd)
            nodoStart = l(l.Count - 1)
            ' As in Percorso2, the tag path is extended only when a further segment remains.
            If i < strSplit.Length - 1 Then
                tipocart += "\" & strSplit(i + 1)
            End If
        Next

        ' Returns the deepest folder for the path, whether it was found or created.
        Percorso = nodoStart

    End Function

End Class
