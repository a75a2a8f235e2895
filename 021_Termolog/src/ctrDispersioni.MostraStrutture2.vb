' Rebuilds a TreeView of the current project's building elements from the project's SQL Server CE
' relation database. MostraStrutture2 remembers the selection and root expansion state, clears the
' tree and creates one root folder per element family, some only when the project enables thermal
' bridges or ground-facing structures. It then reads Struttura, Finestre, PontiTermici, Pavimenti
' and Precalcolate, and for the tree without an image offset also Aggetti, placing each visible
' row under its folder. Empty folders are pruned before a node is selected. Every row is read
' through LeggiRiga, so a failing read ends that loop instead of raising.
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports RensaTra
Imports TERMOLOG.ArchiviUI
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports System.Drawing
Imports TERMOLOG.Archivi.Elementi


Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

#Region "chiavi"
    'nome tabella

    'descrizione nodo
    Private Const chiaveAGGETTI_OSTRUZIONI As String = "&&&O"

    Private Const chiaveSTRUVSTERRENO As String = "&&&V"
    Private Const chiaveCASSONETTO As String = "&&&SK"
    Private Const chiaveSOFFITTO As String = "&&&SL"

#End Region

    'costanti


    Private Sub MostraStrutture2(ByRef Albero As TreeView, testoDaCercare As String)
        ' Any runtime error here is skipped and execution resumes at the next statement, so a
        ' missing column or failed command does not stop the rebuild and EndUpdate is still
        ' reached at the end.
        On Error Resume Next
        Dim offset As Integer
        ' Trees other than trvStruR shift every folder image index by fld_Altezza1; an offset of 0
        ' also decides later whether the Aggetti folder and its queries are added.
        If Albero IsNot Me.trvStruR Then offset = fld_Altezza1
        ' Both early exits happen before BeginUpdate, so no update block is left open and the
        ' existing tree is left as it was.
        If foldertemp = "" Then Exit Sub
        If Not File.Exists(Termolog.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp)) Then Exit Sub

        'ne aggiungo altri 7 perchè devo analizzare pure nodo principale
        'vira per est / est / sud / ovest / nord / secondario / tet
        Albero.BeginUpdate()

        ' These two project flags gate both the creation of the optional root folders and the
        ' queries that fill them, so the two checks must stay in step.
        anchePonti = progettoCorrente.boolAnalitico_PontiTermici
        ancheStruVersoTerreno = progettoCorrente.boolAnalitico_StruttureVersoTerreno

        Dim nodRoot As TreeNode
        Dim dbREL As SqlCeConnection = Nothing
        ' Opens the relation database into dbREL; the same connection serves every query below and
        ' is closed by ChiudiDB only after the last reader is closed.
        Archivi.clHelperDBSqlCE.ApriConnessione(dbREL, Termolog.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), True)

        Dim reader As SqlCeDataReader
        ' Shared by the root folders and the Aggetti subfolders so that they stand out from the
        ' leaf nodes.
        Dim fontRoot As New Font("Segoe ui", 8, FontStyle.Regular)

        Dim arrayEspansioni(7) As Boolean
        ' The selected node's Name is kept because the nodes are rebuilt; it can later be found
        ' again by key with Nodes.Find.
        Dim selezionatoRiselezione As String = "" 'in caso debba riselezionare l'ultimo elemento che aveva selezionato
        If Albero.SelectedNode IsNot Nothing Then
            selezionatoRiselezione = Albero.SelectedNode.Name
        End If
        ' Resized to one entry more than the current root count, discarding the fixed size of 8
        ' declared above.
        ReDim arrayEspansioni(Albero.Nodes.Count)

        Dim comm As SqlCeCommand
        Dim iconavero As String = ""
        Dim icona As Integer
        Dim nodoFiglio As TreeNode
        Dim descrizione As String

        Dim Nodes As List(Of TreeNode)
        Dim ada As Boolean

        Dim i As Integer

        ' Expansion is captured by position, before Clear, because the old nodes are discarded; it
        ' can only be restored correctly if the roots come back in the same order.
        For i = 0 To Albero.Nodes.Count - 1
            arrayEspansioni(i) = Albero.Nodes.Item(i).IsExpanded
        Next

        ' From here the roots are recreated in a fixed order: walls, doors, shutter boxes, floors,
        ' ceilings, roofs, windows, then the optional folders.
        Albero.Nodes.Clear()
        'Creo cartella Pareti perimetrali
        nodRoot = Albero.Nodes.Add(chiavePARETE, My.Resources.Resources.Pareti)
        nodRoot.NodeFont = fontRoot
        nodRoot.ImageIndex = 5 + offset ' fld_Pareti
        nodRoot.SelectedImageIndex = nodRoot.ImageIndex
        ' Any second-level nodes this creates under the folder are the ones the pruning loop near
        ' the end removes again when nothing was added to them.
        MostraStrutture_CreaCartelle(nodRoot, offset)

        'Creo cartella Porte e portoni
        nodRoot = Albero.Nodes.Add(chiavePORTA, My.Resources.Resources.Porte)
        nodRoot.NodeFont = fontRoot
        nodRoot.ImageIndex = 8 + offset '  fld_porta
        nodRoot.SelectedImageIndex = nodRoot.ImageIndex
        MostraStrutture_CreaCartelle(nodRoot, offset)
        'Creo cartella Cassonetti
        nodRoot = Albero.Nodes.Add(chiaveCASSONETTO, My.Resources.Resources.Cassonetti)
        nodRoot.NodeFont = fontRoot
        nodRoot.ImageIndex = 15 + offset ' fld_Cassonetto
        nodRoot.SelectedImageIndex = nodRoot.ImageIndex
        MostraStrutture_CreaCartelle(nodRoot, offset)

        'Creo cartella Pavimenti perimetrali
        nodRoot = Albero.Nodes.Add(chiavePAVIMENTO, My.Resources.Resources.Pavimenti)
        nodRoot.NodeFont = fontRoot
        nodRoot.ImageIndex = 6 + offset  'fld_Pavimenti
        nodRoot.SelectedImageIndex = nodRoot.ImageIndex
        MostraStrutture_CreaCartelle(nodRoot, offset)
        'Creo cartella Soffitti perimetrali
        nodRoot = Albero.Nodes.Add(chiaveSOFFITTO, My.Resources.Resources.Soffitti)
        nodRoot.NodeFont = fontRoot
        nodRoot.ImageIndex = 9 + offset 'fld_Soffitto
        nodRoot.SelectedImageIndex = nodRoot.ImageIndex
        MostraStrutture_CreaCartelle(nodRoot, offset)
        'Creo cartella Coperture perimetrali
        nodRoot = Albero.Nodes.Add(chiaveCOPERTURA, My.Resources.Resources.Coperture)
        nodRoot.NodeFont = fontRoot
        nodRoot.ImageIndex = 3 + offset ' fld_Coperture
        nodRoot.SelectedImageIndex = nodRoot.ImageIndex
        MostraStrutture_CreaCartelle(nodRoot, offset)

        'Creo cartella serramenti
        nodRoot = Albero.Nodes.Add(chiaveFINESTRA, My.Resources.Resources.Serramenti)
        nodRoot.NodeFont = fontRoot
        nodRoot.ImageIndex = 4 + offset ' fld_Serramenti
        nodRoot.SelectedImageIndex = nodRoot.ImageIndex
        MostraStrutture_CreaCartelle(nodRoot, offset)

        'Creo cartella Ponti Termici
        If anchePonti Then
            nodRoot = Albero.Nodes.Add(chiavePONTE, My.Resources.Resources.Ponti_termici0)
            nodRoot.NodeFont = fontRoot
            nodRoot.ImageIndex = 7 + offset '  fld_Ponti
            nodRoot.SelectedImageIndex = nodRoot.ImageIndex
            MostraStrutture_CreaCartelle(nodRoot, offset)
        End If


        If ancheStruVersoTerreno Then
            nodRoot = Albero.Nodes.Add(chiaveSTRUVSTERRENO, My.Resources.Resources.Strutture_verso_terreno)
            nodRoot.NodeFont = fontRoot
            ' Ground-facing structures reuse the floor folder image (6 plus offset) rather than an
            ' image of their own.
            nodRoot.ImageIndex = 6 + offset
            nodRoot.SelectedImageIndex = nodRoot.ImageIndex
            MostraStrutture_CreaCartelle(nodRoot, offset)
        End If


        If offset = 0 Then
            ' Only the tree with offset 0 (trvStruR) gets the shading and obstruction folder; its
            ' image is not shifted by an offset.
            nodRoot = Albero.Nodes.Add(chiaveAGGETTI_OSTRUZIONI, My.Resources.Resources.Aggetti_e_ostruzioni)
            nodRoot.NodeFont = fontRoot
            nodRoot.ImageIndex = fld_schermo
            nodRoot.SelectedImageIndex = fld_schermo
        End If


        ' One command object is reused for every query, so each reader must be closed before
        ' CommandText is changed and the command executed again.
        comm = dbREL.CreateCommand
        ' Single quotes are doubled so the search text can sit inside the LIKE literal; for
        ' example l'ala becomes l''ala.
        Dim testoSql As String = Replace(testoDaCercare, "'", "''")

        'aggiungo strutture
        If testoDaCercare = "" Then
            ' Without a search the rows are ordered by tipo first; the filtered query drops tipo
            ' from the ordering.
            comm.CommandText = "SELECT * FROM Struttura ORDER BY tipo,Preferita,Descrizione,DoveDisperdo"
        Else
            comm.CommandText = "SELECT * FROM Struttura WHERE Descrizione LIKE '%" & testoSql & "%' ORDER BY Preferita,Descrizione,DoveDisperdo"
        End If

        reader = comm.ExecuteReader
        iconavero = ""
        ' The leaf icon is fld_schermo on the tree with offset 0 and image 34 otherwise; every
        ' leaf added below ends up with this image.
        icona = IIf(offset = 0, fld_schermo, 34)  'Serramenti.fld_opaco_verde
        If Not reader.IsClosed Then
            Do While LeggiRiga(reader)
                ' Rows whose visibile field is False are skipped, so hidden archive entries never
                ' appear in the tree.
                If reader("visibile") = False Then Continue Do

                nodoFiglio = New TreeNode
                ' The label joins the description with the transmittance to three decimals; a row
                ' with k = 0.35 shows as "description [U = 0.350]".
                nodoFiglio.Text = reader("descrizione") & " [U = " & Format(reader("k"), "0.000") & "]"
                ' The key is a table prefix, the id and a trailing R; for IdStruttura 12 it is
                ' tbOPACA & "12R". These keys are what Nodes.Find matches when restoring the
                ' selection.
                nodoFiglio.Name = tbOPACA & reader("IdStruttura") & "R"
                nodoFiglio.Tag = "Struttura"

                ' Both sides are lowercased, so tipo is matched without regard to case; a tipo
                ' that matches no case leaves the node unattached.
                Select Case reader("tipo").ToString.ToLower
                    Case "Parete".ToLower
                        ' Walls laid horizontally or inclined are filed under the roof folder, and
                        ' all other walls under the wall folder.
                        If reader("disposizione").ToString.ToLower = "Orizzontale".ToLower Or reader("disposizione").ToString.ToLower = "Inclinata".ToLower Then
                            MostraStrutture_Add(reader, Albero.Nodes(chiaveCOPERTURA), nodoFiglio)
                            nodoFiglio.ImageIndex = 3  'fld_coperture
                        Else
                            MostraStrutture_Add(reader, Albero.Nodes(chiavePARETE), nodoFiglio)
                            nodoFiglio.ImageIndex = 5  'fld_Pareti
                        End If
                    Case "Pavimento".ToLower
                        nodoFiglio.ImageIndex = 6  'fld_Pavimenti
                        MostraStrutture_Add(reader, Albero.Nodes(chiavePAVIMENTO), nodoFiglio)
                    Case "Soffitto".ToLower
                        nodoFiglio.ImageIndex = 9  ' fld_soffitto
                        MostraStrutture_Add(reader, Albero.Nodes(chiaveSOFFITTO), nodoFiglio)
                    Case "Porta".ToLower
                        ' Doors get the tbOPACA_APERTURA prefix instead of tbOPACA, so their keys
                        ' differ from other opaque structures that share the same id.
                        nodoFiglio.Name = tbOPACA_APERTURA & reader("IdStruttura") & "R"
                        MostraStrutture_Add(reader, Albero.Nodes(chiavePORTA), nodoFiglio)
                        nodoFiglio.ImageIndex = 8  'fld_porta
                    Case "Cassonetto".ToLower
                        nodoFiglio.ImageIndex = 15  'fld_CASSONETTO
                        MostraStrutture_Add(reader, Albero.Nodes(chiaveCASSONETTO), nodoFiglio)
                    Case "Elemento trasparente".ToLower
                        'verifico che ci sia e lo presto dalla cartella serramenti
                        If Albero.Nodes.Item(chiaveVETRO) IsNot Nothing Then Albero.Nodes.Item(chiaveVETRO).Nodes.Add(nodoFiglio)
                        nodoFiglio.ImageIndex = 2  'fld_vetro

                End Select
                ' This replaces whatever image index the Select Case set, so all structure nodes
                ' share the icona image, state image and selected image.
                nodoFiglio.ImageIndex = icona
                nodoFiglio.StateImageIndex = nodoFiglio.ImageIndex
                nodoFiglio.SelectedImageIndex = nodoFiglio.ImageIndex

                ' Only the local reference is cleared; an attached node stays alive in the tree.
                nodoFiglio = Nothing
            Loop
        End If
        ' The reader must be closed before the shared command runs the next query.
        reader.Close()


        'aggiungo serramenti
        If testoDaCercare = "" Then
            comm.CommandText = "SELECT * FROM Finestre ORDER BY Preferita,DescrizioneS,DoveDisperdo"
        Else
            comm.CommandText = "SELECT * FROM Finestre WHERE DescrizioneS LIKE '%" & testoSql & "%' ORDER BY Preferita,DescrizioneS,DoveDisperdo"
        End If

        ' Unlike the structure query, this loop has no IsClosed check; LeggiRiga already returns
        ' False for a missing or failing reader.
        reader = comm.ExecuteReader
        Do While LeggiRiga(reader)
            If reader("visibile") = False Then Continue Do
            nodoFiglio = New TreeNode
            ' For windows the displayed U value is the TTot column.
            nodoFiglio.Text = reader("DescrizioneS") & " [U = " & Format(reader("TTot"), "0.000") & "]"
            'Aperture
            nodoFiglio.Name = tbFINESTRA & reader("IdFinestra") & "R"
            nodoFiglio.Tag = "Finestre"
            nodoFiglio.ImageIndex = icona
            nodoFiglio.StateImageIndex = nodoFiglio.ImageIndex
            nodoFiglio.SelectedImageIndex = nodoFiglio.ImageIndex
            nodoFiglio.SelectedImageIndex = nodoFiglio.ImageIndex
            ' All windows go under the window folder, whatever their type.
            MostraStrutture_Add(reader, Albero.Nodes(chiaveFINESTRA), nodoFiglio)
            nodoFiglio = Nothing
        Loop
        reader.Close()

        'aggiungo ponti
        If anchePonti Then
            ' Rows with no DoveDisperdo are permanently set to 'Esterno' in the database before
            ' reading, so the direction conversion below always receives a string.
            comm.CommandText = "UPDATE PontiTermici SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
            comm.ExecuteNonQuery()
            If testoDaCercare <> "" Then
                comm.CommandText = "SELECT * FROM PontiTermici WHERE Descrizione LIKE '%" & testoSql & "%' ORDER BY Preferita,Descrizione,DoveDisperdo"
            Else
                comm.CommandText = "SELECT * FROM PontiTermici ORDER BY Preferita,Descrizione,DoveDisperdo"
            End If
            reader = comm.ExecuteReader
            Do While LeggiRiga(reader)
                If reader("visibile") = False Then Continue Do

                nodoFiglio = New TreeNode
                ' Maps the heat-loss direction to one of the keys &&&S1 to &&&S6, with NORD and
                ' NORD_EST sharing &&&S3; any other value leaves descrizione as it was from the
                ' previous row.
                Select Case Archivi.ClGlobal.VERSO_DaStringaAEnum(reader("DoveDisperdo"))
                    Case Archivi.ClGlobal.E_VERSO.EST
                        descrizione = "&&&S1"
                    Case Archivi.ClGlobal.E_VERSO.OVEST
                        descrizione = "&&&S2"
                    Case Archivi.ClGlobal.E_VERSO.NORD, Archivi.ClGlobal.E_VERSO.NORD_EST
                        descrizione = "&&&S3"
                    Case Archivi.ClGlobal.E_VERSO.SUD
                        descrizione = "&&&S4"
                    Case Archivi.ClGlobal.E_VERSO.SUD_EST
                        descrizione = "&&&S5"
                    Case Archivi.ClGlobal.E_VERSO.ALTRO
                        descrizione = "&&&S6"
                End Select

                ' For thermal bridges the bracketed value is psiE, under the same "U =" label.
                nodoFiglio.Text = reader("Descrizione") & " [U = " & Format(reader("psiE"), "0.000") & "]"
                nodoFiglio.Name = tbPONTE & reader("id") & "R"
                nodoFiglio.Tag = "PontiTermici"
                nodoFiglio.ImageIndex = icona 'Ponti
                nodoFiglio.StateImageIndex = nodoFiglio.ImageIndex
                nodoFiglio.SelectedImageIndex = nodoFiglio.ImageIndex
                MostraStrutture_Add(reader, Albero.Nodes(chiavePONTE), nodoFiglio)
                nodoFiglio = Nothing
            Loop
            reader.Close()
        End If


        'aggiungo strutture verso terreno
        If ancheStruVersoTerreno Then
            ' Same normalisation as for thermal bridges, applied to the Pavimenti table, whose
            ' rows fill the ground-facing structures folder.
            comm.CommandText = "UPDATE Pavimenti SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
            comm.ExecuteNonQuery()
            If testoDaCercare = "" Then
                comm.CommandText = "SELECT * FROM Pavimenti ORDER BY Preferita,Descrizione,DoveDisperdo"
            Else
                comm.CommandText = "SELECT * FROM Pavimenti WHERE  Descrizione LIKE '%" & testoSql & "%' ORDER BY Preferita,Descrizione,DoveDisperdo"
            End If
            reader = comm.ExecuteReader
            Do While LeggiRiga(reader)
                If reader("visibile") = False Then Continue Do

                nodoFiglio = New TreeNode
                Select Case ClGlobal.VERSO_DaStringaAEnum(reader("DoveDisperdo"))
                    Case ClGlobal.E_VERSO.EST
                        descrizione = "&&&S1"
                    Case ClGlobal.E_VERSO.OVEST
                        descrizione = "&&&S2"
                    Case ClGlobal.E_VERSO.NORD, Archivi.ClGlobal.E_VERSO.NORD_EST
                        descrizione = "&&&S3"
                    Case ClGlobal.E_VERSO.SUD
                        descrizione = "&&&S4"
                    Case ClGlobal.E_VERSO.SUD_EST
                        descrizione = "&&&S5"
                    Case ClGlobal.E_VERSO.ALTRO
                        descrizione = "&&&S6"
                End Select

                ' Ground-facing structures show Htot and are keyed by IdPavimento with the
                ' tbSTRUVSTERRENO prefix.
                nodoFiglio.Text = reader("Descrizione") & " [U = " & Format(reader("Htot"), "0.000") & "]"
                nodoFiglio.Name = tbSTRUVSTERRENO & reader("IdPavimento") & "R"
                nodoFiglio.Tag = "Pavimenti"
                nodoFiglio.ImageIndex = icona
                nodoFiglio.StateImageIndex = nodoFiglio.ImageIndex
                nodoFiglio.SelectedImageIndex = nodoFiglio.ImageIndex
                MostraStrutture_Add(reader, Albero.Nodes(chiaveSTRUVSTERRENO), nodoFiglio)
                nodoFiglio = Nothing
            Loop
            reader.Close()
        End If

        'aggiungo precalcolate
        comm.CommandText = "UPDATE Precalcolate SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
        comm.ExecuteNonQuery()
        If testoDaCercare = "" Then
            comm.CommandText = "SELECT * FROM Precalcolate ORDER BY Preferita,Descrizione,DoveDisperdo"
        Else
            comm.CommandText = "SELECT * FROM Precalcolate WHERE Descrizione LIKE '%" & testoSql & "%' ORDER BY Preferita,Descrizione,DoveDisperdo"
        End If
        reader = comm.ExecuteReader
        Do While LeggiRiga(reader)
            If reader("visibile") = False Then Continue Do

            nodoFiglio = New TreeNode
            nodoFiglio.Text = reader("Descrizione") & " [U = " & Format(reader("valore"), "0.000") & "]"
            nodoFiglio.Name = tbPRECALCOLATA & reader("Id") & "R"
            nodoFiglio.Tag = "Precalcolate"

            Select Case ClGlobal.VERSO_DaStringaAEnum(reader("DoveDisperdo"))
                Case ClGlobal.E_VERSO.EST
                    descrizione = "&&&S1"
                Case ClGlobal.E_VERSO.OVEST
                    descrizione = "&&&S2"
                Case ClGlobal.E_VERSO.NORD, Archivi.ClGlobal.E_VERSO.NORD_EST
                    descrizione = "&&&S3"
                Case ClGlobal.E_VERSO.SUD
                    descrizione = "&&&S4"
                Case ClGlobal.E_VERSO.SUD_EST
                    descrizione = "&&&S5"
                Case ClGlobal.E_VERSO.ALTRO
                    descrizione = "&&&S6"
            End Select

            ' The numeric tipo is compared with the Precalcolata enum to choose the folder; a tipo
            ' with no matching case leaves the node unattached.
            Select Case reader("tipo")
                Case Precalcolata.E_TIPO_PRECALCOLATA.Parete
                    MostraStrutture_Add(reader, Albero.Nodes(chiavePARETE), nodoFiglio)
                Case Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                    MostraStrutture_Add(reader, Albero.Nodes(chiavePAVIMENTO), nodoFiglio)
                Case Precalcolata.E_TIPO_PRECALCOLATA.Soffitto
                    MostraStrutture_Add(reader, Albero.Nodes(chiaveSOFFITTO), nodoFiglio)
                Case Precalcolata.E_TIPO_PRECALCOLATA.Copertura
                    MostraStrutture_Add(reader, Albero.Nodes(chiaveCOPERTURA), nodoFiglio)
                Case Precalcolata.E_TIPO_PRECALCOLATA.Porta
                    MostraStrutture_Add(reader, Albero.Nodes(chiavePORTA), nodoFiglio)
                Case Precalcolata.E_TIPO_PRECALCOLATA.Cassonetto
                    MostraStrutture_Add(reader, Albero.Nodes(chiaveCASSONETTO), nodoFiglio)

            End Select

            ' As with the other families, the image is set after the node is placed, and it is the
            ' shared icona value.
            nodoFiglio.ImageIndex = icona ' Precalcolata
            nodoFiglio.StateImageIndex = nodoFiglio.ImageIndex
            nodoFiglio.SelectedImageIndex = nodoFiglio.ImageIndex

            nodoFiglio = Nothing
        Loop
        reader.Close()

        Dim nodoFiglio0 As TreeNode, nodoFiglio1 As TreeNode

        'aggetti e ostruzioni
        If offset = 0 Then
            'ostruzioni esterne

            comm.CommandText = "SELECT * FROM Aggetti WHERE Tipo=" & Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA & " ORDER BY Descrizione"
            ' Each Aggetti query selects one Tipo value of the e_TIPOAPPORTO enum, ordered by
            ' description; the four blocks differ only in Tipo, subfolder key, label, node prefix
            ' and image.
            reader = comm.ExecuteReader
            ' Each block creates its own subfolder (&P1 to &P4) under the shading root, expanded
            ' before it is attached, and fills it directly instead of going through
            ' MostraStrutture_Add.
            nodoFiglio1 = New TreeNode
            nodoFiglio1.Name = "&P1"
            nodoFiglio1.Text = My.Resources.Resources.Ostruzioni_esterne
            nodoFiglio1.NodeFont = fontRoot
            nodoFiglio1.Expand()
            Albero.Nodes(chiaveAGGETTI_OSTRUZIONI).Nodes.Add(nodoFiglio1)
            Do While LeggiRiga(reader)

                nodoFiglio0 = New TreeNode
                ' Obstruction keys are O1 followed by the id; the id is also kept as a string in
                ' Tag.
                nodoFiglio0.Name = "O1" & reader("id")
                nodoFiglio0.Text = reader("descrizione")
                nodoFiglio0.Tag = reader("id").ToString
                ' Obstructions use the fixed image 12, with no offset.
                nodoFiglio0.ImageIndex = 12
                nodoFiglio0.SelectedImageIndex = 12
                nodoFiglio1.Nodes.Add(nodoFiglio0)
                nodoFiglio0 = Nothing
            Loop
            nodoFiglio1 = Nothing
            reader.Close()


            'aggetti orizzontali
            comm.CommandText = "SELECT * FROM Aggetti WHERE Tipo=" & Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE & " ORDER BY Descrizione"
            reader = comm.ExecuteReader
            nodoFiglio1 = New TreeNode
            nodoFiglio1.Name = "&P2"
            nodoFiglio1.Text = My.Resources.Resources.Aggetti_orizzontali
            nodoFiglio1.NodeFont = fontRoot
            nodoFiglio1.Expand()
            Albero.Nodes(chiaveAGGETTI_OSTRUZIONI).Nodes.Add(nodoFiglio1)
            Do While LeggiRiga(reader)

                nodoFiglio0 = New TreeNode
                ' Horizontal overhangs are keyed O2 plus id and use the fld_GUIDApporti image.
                nodoFiglio0.Name = "O2" & reader("id")
                nodoFiglio0.Text = reader("descrizione")
                nodoFiglio0.Tag = reader("id").ToString
                nodoFiglio0.ImageIndex = fld_GUIDApporti
                nodoFiglio0.SelectedImageIndex = fld_GUIDApporti
                nodoFiglio1.Nodes.Add(nodoFiglio0)
                nodoFiglio0 = Nothing
            Loop
            nodoFiglio1 = Nothing
            reader.Close()

            'aggetti verticali sinistri
            comm.CommandText = "SELECT * FROM Aggetti WHERE Tipo=" & Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO & " ORDER BY Descrizione"
            reader = comm.ExecuteReader
            nodoFiglio1 = New TreeNode
            nodoFiglio1.Name = "&P3"
            nodoFiglio1.Text = My.Resources.Resources.Aggetti_verticali_sinistri
            nodoFiglio1.NodeFont = fontRoot
            nodoFiglio1.Expand()
            Albero.Nodes(chiaveAGGETTI_OSTRUZIONI).Nodes.Add(nodoFiglio1)
            Do While LeggiRiga(reader)

                nodoFiglio0 = New TreeNode
                ' Left and right vertical fins (O3 and O4) both use the fld_GUIDGrafica image.
                nodoFiglio0.Name = "O3" & reader("id")
                nodoFiglio0.Text = reader("descrizione")
                nodoFiglio0.Tag = reader("id").ToString
                nodoFiglio0.ImageIndex = fld_GUIDGrafica
                nodoFiglio0.SelectedImageIndex = fld_GUIDGrafica
                nodoFiglio1.Nodes.Add(nodoFiglio0)
                nodoFiglio0 = Nothing
            Loop
            nodoFiglio1 = Nothing
            reader.Close()

            'aggetti verticali destri
            comm.CommandText = "SELECT * FROM Aggetti WHERE Tipo=" & Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO & " ORDER BY Descrizione"
            reader = comm.ExecuteReader
            nodoFiglio1 = New TreeNode
            nodoFiglio1.Name = "&P4"
            nodoFiglio1.Text = My.Resources.Resources.Aggetti_verticali_destri
            nodoFiglio1.NodeFont = fontRoot
            nodoFiglio1.Expand()
            Albero.Nodes(chiaveAGGETTI_OSTRUZIONI).Nodes.Add(nodoFiglio1)
            Do While LeggiRiga(reader)

                nodoFiglio0 = New TreeNode
                nodoFiglio0.Name = "O4" & reader("id")
                nodoFiglio0.Text = reader("descrizione")
                nodoFiglio0.Tag = reader("id").ToString
                nodoFiglio0.ImageIndex = fld_GUIDGrafica
                nodoFiglio0.SelectedImageIndex = fld_GUIDGrafica
                nodoFiglio1.Nodes.Add(nodoFiglio0)
                nodoFiglio0 = Nothing
            Loop
            nodoFiglio1 = Nothing
            reader.Close()
        End If
        ' Closed only here, after the last reader, because every query above shares this
        ' connection.
        Archivi.clHelperDBSqlCE.ChiudiDB(dbREL)

        Dim x As Integer, y As Integer
        ' Pruning walks each root and removes every second-level node that has no children, except
        ' under the chiaveVETRO root.
        For x = 0 To Albero.Nodes.Count - 1
            y = 0

            Do
                'rimuovo tutte le strutture / serramenti che non hanno figli: ponti, scale, ballatoi, coperture
                If Albero.Nodes(x).Nodes.Count > 0 AndAlso (Albero.Nodes(x).Nodes(y).Nodes.Count = 0 And Albero.Nodes(x).Name <> chiaveVETRO) Then
                    Albero.Nodes(x).Nodes(y).Remove()
                    y = 0
                Else
                    y += 1
                End If
            Loop Until y >= Albero.Nodes(x).Nodes.Count
        Next


        'rimuovo da root tutte le cartelle che non hanno figli
        Nodes = New List(Of TreeNode)
        ' Empty roots are collected first and removed afterwards, because removing them while
        ' indexing forward would shift the later roots and skip some of them.
        For i = 0 To Albero.Nodes.Count - 1       'nodi di primo livello
            If Albero.Nodes.Item(i).Nodes.Count = 0 Then
                Nodes.Add(Albero.Nodes.Item(i))
            End If
        Next
        For i = 0 To Nodes.Count - 1
            Albero.Nodes.Remove(Nodes.Item(i))
        Next


        ' When ada is set, expansion is restored by position for roots 0 to 7 and the previous
        ' selection is found again by key anywhere in the tree.
        If ada Then
            For i = 0 To 7
                If arrayEspansioni(i) = True Then Albero.Nodes(i).Expand()

            Next
            If selezionatoRiselezione <> "" Then
                If Albero.Nodes.Find(selezionatoRiselezione, True).Length > 0 Then
                    Albero.SelectedNode = Albero.Nodes.Find(selezionatoRiselezione, True)(0)
                End If
            End If
        Else
            ' While searching, the whole tree is expanded and the first third-level node, which is
            ' the first matching element, is selected and scrolled into view.
            If testoDaCercare <> "" Then
                Albero.ExpandAll()
                ' Clearing the selection first lets the check at the end of each root tell whether
                ' a match has already been selected, so the outer loop can stop.
                Albero.SelectedNode = Nothing
                For i = 0 To Albero.Nodes.Count - 1
                    For y = 0 To Albero.Nodes(i).Nodes.Count - 1
                        If Albero.Nodes(i).Nodes(y).Nodes.Count > 0 Then
                            Albero.SelectedNode = Albero.Nodes(i).Nodes(y).Nodes(0)
                            Albero.SelectedNode.EnsureVisible()
                            Exit For
                        End If
                    Next
                    If Albero.SelectedNode IsNot Nothing Then Exit For
                Next

            Else

                ' Without a search the whole tree is expanded; rebuilding the nodes normally
                ' leaves no selection, so the first root is usually selected.
                Albero.ExpandAll()
                If Albero.SelectedNode IsNot Nothing Then
                    If Albero.SelectedNode.Nodes.Count > 0 Then
                        Albero.SelectedNode.Expand()
                    End If
                    Albero.SelectedNode.EnsureVisible()
                Else
                    If Albero.Nodes.Count > 0 Then Albero.SelectedNode = Albero.Nodes(0)
                End If
                If Albero.SelectedNode IsNot Nothing Then Albero.SelectedNode.EnsureVisible()
            End If
        End If

        ' Ends the update block opened before the rebuild, so the tree repaints once with the
        ' final content.
        Albero.EndUpdate()
    End Sub

    ''' <summary>
    ''' Reads the next row, returning False when the reader is missing, closed or fails.
    ''' </summary>
    Private Function LeggiRiga(ByVal reader As SqlCeDataReader) As Boolean
        Try
            ' AndAlso stops before Read when the reader is Nothing; a closed reader or a failing
            ' Read raises an exception that the Catch turns into False.
            Return reader IsNot Nothing AndAlso reader.Read
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The new node's Text comes from kiave and its Name, which is the key used by Nodes.Find and
    ''' Nodes(key), comes from testo.
    ''' </summary>
    Private Function TreeNodo(ByVal testo As String, ByVal kiave As String) As TreeNode
        Dim nod As New TreeNode(kiave)
        nod.Name = testo
        Return nod
    End Function

End Class
