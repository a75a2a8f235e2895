' Builds a tree of the building elements stored in the current project's SQL CE database, and
' drives a text search over the dispersion grids. MostraStrutture first adds one category node per
' element type and then reads several tables, hanging each visible row under its category. Each
' node's Name encodes its source table and id, and the aggetto nodes use "O" prefixes that
' getAggettoSelezionato later matches. Cerca highlights matching grid rows, and btnFindNext calls
' it again to step through the matches. The remaining handlers route menu items to buttons,
' forward an event and adjust how grid cells are activated.
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.clAmbiente
Imports TERMOLOG.Archivi.clHelperDBSqlCE
Imports TERMOLOG.Schermo.Strumenti
Imports TERMOLOG.Strumenti
Imports Syncfusion.Pdf.Grid
Imports Syncfusion.Pdf
Imports Syncfusion.Styles
Imports TERMOLOG.Computo.clRelazione
Imports System.Data.SqlServerCe

Partial Class ctrDispersioni
    Inherits UserControl

#Region "DICHIARAZIONI"

#End Region
#Region "SUBROUTINE Private"

    ''' <summary>
    ''' Fills nodi with category nodes and then with the rows of Struttura, Finestre, PontiTermici,
    ''' Pavimenti, Precalcolate and Aggetti. When testoDaCercare is not empty, only rows whose
    ''' description contains that text are loaded, but every category node is still created.
    ''' </summary>
    Private Sub MostraStrutture(nodi As TreeNode, testoDaCercare As String)
        ' Any runtime error, such as a missing column or a null passed to Format, skips only the
        ' failing statement, so the tree can end up partly filled instead of the call aborting.
        On Error Resume Next

        ' Without a working folder or an existing database file, nothing is added and nodi stays
        ' as the caller passed it.
        If foldertemp = "" Then Exit Sub
        If IO.File.Exists(Programma.Nome_dbRelazioneCorrente(foldertemp)) = False Then Exit Sub

        ' These project flags decide whether the thermal bridge and ground structure categories
        ' and their queries are included at all.
        anchePonti = progettoCorrente.boolAnalitico_PontiTermici
        ancheStruVersoTerreno = progettoCorrente.boolAnalitico_StruttureVersoTerreno

        ' voce is never assigned in this method, so it stays 0: every "+ voce" adds nothing, and
        ' the voce = 0 branches below always run.
        Dim voce As Integer

        Dim nododescizioneStruttura As TreeNode

        Dim Conn As SqlCeConnection = Nothing

        ApriConnessione(Conn, Programma.Nome_dbRelazioneCorrente(foldertemp), False)

        Dim SQLCmD As SqlCeCommand = Conn.CreateCommand()
        Dim SQLReader As SqlCeDataReader

        Dim fontTreeNodoTipiStrutture As New System.Drawing.Font("Segoe ui", 8, FontStyle.Regular)

        ' Single quotes are doubled so the text can sit inside a SQL string literal; for example
        ' l'aria becomes l''aria in the LIKE pattern.
        Dim testoSQL As String = Replace(testoDaCercare, "'", "''")

        'TIPI DI STRUTTURE
        nododescizioneStruttura = TreeNodo(chiavePARETE, My.Resources.Resources.Pareti)
        ' The loops below look up these categories through nodi.Nodes(chiave...), so the
        ' categories must exist before any row is read; a lookup for a key that was never added
        ' returns Nothing.
        nodi.Nodes.Add(nododescizioneStruttura)
        nododescizioneStruttura.NodeFont = fontTreeNodoTipiStrutture
        nododescizioneStruttura.ImageIndex = 5 + voce
        nododescizioneStruttura.SelectedImageIndex = nododescizioneStruttura.ImageIndex
        MostraStrutture_CreaCartelle(nododescizioneStruttura, voce)


        nododescizioneStruttura = TreeNodo(chiavePORTA, My.Resources.Resources.Porte)
        nodi.Nodes.Add(nododescizioneStruttura)
        nododescizioneStruttura.NodeFont = fontTreeNodoTipiStrutture
        nododescizioneStruttura.ImageIndex = 8 + voce
        nododescizioneStruttura.SelectedImageIndex = nododescizioneStruttura.ImageIndex
        MostraStrutture_CreaCartelle(nododescizioneStruttura, voce)

        nododescizioneStruttura = TreeNodo(chiaveCASSONETTO, My.Resources.Resources.Cassonetti)
        nodi.Nodes.Add(nododescizioneStruttura)
        nododescizioneStruttura.NodeFont = fontTreeNodoTipiStrutture
        nododescizioneStruttura.ImageIndex = 15 + voce
        nododescizioneStruttura.SelectedImageIndex = nododescizioneStruttura.ImageIndex
        MostraStrutture_CreaCartelle(nododescizioneStruttura, voce)

        nododescizioneStruttura = TreeNodo(chiavePAVIMENTO, My.Resources.Resources.Pavimenti)
        nodi.Nodes.Add(nododescizioneStruttura)
        nododescizioneStruttura.NodeFont = fontTreeNodoTipiStrutture
        nododescizioneStruttura.ImageIndex = 6 + voce
        nododescizioneStruttura.SelectedImageIndex = nododescizioneStruttura.ImageIndex
        MostraStrutture_CreaCartelle(nododescizioneStruttura, voce)

        nododescizioneStruttura = TreeNodo(chiaveSOFFITTO, My.Resources.Resources.Soffitti)
        nodi.Nodes.Add(nododescizioneStruttura)
        nododescizioneStruttura.NodeFont = fontTreeNodoTipiStrutture
        nododescizioneStruttura.ImageIndex = 9 + voce
        nododescizioneStruttura.SelectedImageIndex = nododescizioneStruttura.ImageIndex
        MostraStrutture_CreaCartelle(nododescizioneStruttura, voce)

        nododescizioneStruttura = TreeNodo(chiaveCOPERTURA, My.Resources.Resources.Coperture)
        nodi.Nodes.Add(nododescizioneStruttura)
        nododescizioneStruttura.NodeFont = fontTreeNodoTipiStrutture
        nododescizioneStruttura.ImageIndex = 3 + voce
        nododescizioneStruttura.SelectedImageIndex = nododescizioneStruttura.ImageIndex
        MostraStrutture_CreaCartelle(nododescizioneStruttura, voce)

        nododescizioneStruttura = TreeNodo(chiaveFINESTRA, My.Resources.Resources.Serramenti)
        nodi.Nodes.Add(nododescizioneStruttura)
        nododescizioneStruttura.NodeFont = fontTreeNodoTipiStrutture
        nododescizioneStruttura.ImageIndex = 4 + voce
        nododescizioneStruttura.SelectedImageIndex = nododescizioneStruttura.ImageIndex
        MostraStrutture_CreaCartelle(nododescizioneStruttura, voce)

        ' The thermal bridge category is created only when the project asks for it; its rows are
        ' loaded further down under the same flag.
        If anchePonti = True Then
            nododescizioneStruttura = TreeNodo(chiavePONTE, My.Resources.Resources.Ponti_termici0)
            nodi.Nodes.Add(nododescizioneStruttura)
            nododescizioneStruttura.NodeFont = fontTreeNodoTipiStrutture
            nododescizioneStruttura.ImageIndex = 7 + voce
            nododescizioneStruttura.SelectedImageIndex = nododescizioneStruttura.ImageIndex
            MostraStrutture_CreaCartelle(nododescizioneStruttura, voce)
        End If

        If ancheStruVersoTerreno = True Then
            nododescizioneStruttura = TreeNodo(chiaveSTRUVSTERRENO, My.Resources.Resources.Strutture_verso_terreno)
            nodi.Nodes.Add(nododescizioneStruttura)
            nododescizioneStruttura.NodeFont = fontTreeNodoTipiStrutture
            nododescizioneStruttura.ImageIndex = 6 + voce
            nododescizioneStruttura.SelectedImageIndex = nododescizioneStruttura.ImageIndex
            MostraStrutture_CreaCartelle(nododescizioneStruttura, voce)
        End If

        ' The category for overhangs and obstructions is always added here because voce is 0, and
        ' the four aggetto groups at the end fill it.
        If voce = 0 Then

            nododescizioneStruttura = TreeNodo(chiaveAGGETTI_OSTRUZIONI, My.Resources.Resources.Aggetti_e_ostruzioni)
            nodi.Nodes.Add(nododescizioneStruttura)
            nododescizioneStruttura.NodeFont = fontTreeNodoTipiStrutture
            nododescizioneStruttura.ImageIndex = fld_schermo
            nododescizioneStruttura.SelectedImageIndex = fld_schermo

        End If

        ' An unfiltered load orders by tipo first; the filtered query omits tipo from ORDER BY,
        ' since each row is sent to its own category anyway.
        If testoDaCercare = "" Then
            SQLCmD.CommandText = "SELECT * FROM Struttura ORDER BY tipo,Preferita,Descrizione,DoveDisperdo"
        Else
            SQLCmD.CommandText = "SELECT * FROM Struttura WHERE Descrizione LIKE '%" & testoSQL & "%' ORDER BY Preferita,Descrizione,DoveDisperdo"
        End If

        SQLReader = SQLCmD.ExecuteReader
        Dim condizioneStrutturaStringa As String = ""

        ' With voce at 0 this always yields fld_schermo, the icon given to every data node from
        ' Struttura, Finestre, PontiTermici, Pavimenti and Precalcolate.
        Dim iconaBase As Integer = IIf(voce = 0, fld_schermo, 34)

        ' The loop runs only if ExecuteReader returned an open reader.
        If SQLReader.IsClosed = False Then
            Do While LeggiRiga(SQLReader)
                ' Rows with visibile set to false are skipped entirely and never appear in the
                ' tree.
                If SQLReader("visibile") = False Then Continue Do

                Dim nodoStruttura As New TreeNode

                ' The label shows the transmittance rounded to three decimals; for example
                ' descrizione "Muro" with k 0.31234 gives "Muro [U = 0.312]".
                nodoStruttura.Text = SQLReader("descrizione") & " [U = " & Format(SQLReader("k"), "0.000") & "]"
                ' The Name is the table prefix, the id and a trailing "R"; for example IdStruttura
                ' 12 gives tbOPACA & "12R".
                nodoStruttura.Name = tbOPACA & SQLReader("IdStruttura") & "R"     'se modificate qui modificare anche ctrComputoVelocePareti (se aggiunto suffisso)
                nodoStruttura.Tag = "Struttura"

                ' Both sides are lowercased, so the tipo match ignores case; a tipo that matches
                ' no case yields a node that is never added to the tree.
                Select Case SQLReader("tipo").ToString.ToLower
                    Case "Parete".ToLower
                        ' Walls laid out horizontally or inclined are listed under the roof
                        ' category, and all other walls under the wall category.
                        If SQLReader("disposizione").ToString.ToLower = "Orizzontale".ToLower Or SQLReader("disposizione").ToString.ToLower = "Inclinata".ToLower Then
                            MostraStrutture_Add(SQLReader, nodi.Nodes(chiaveCOPERTURA), nodoStruttura)
                            nodoStruttura.ImageIndex = 3
                        Else
                            MostraStrutture_Add(SQLReader, nodi.Nodes(chiavePARETE), nodoStruttura)
                            nodoStruttura.ImageIndex = 5
                        End If
                    Case "Pavimento".ToLower
                        nodoStruttura.ImageIndex = 6
                        MostraStrutture_Add(SQLReader, nodi.Nodes(chiavePAVIMENTO), nodoStruttura)
                    Case "Soffitto".ToLower
                        nodoStruttura.ImageIndex = 9
                        MostraStrutture_Add(SQLReader, nodi.Nodes(chiaveSOFFITTO), nodoStruttura)
                    Case "Porta".ToLower
                        ' Doors replace the Name set above with the tbOPACA_APERTURA prefix, which
                        ' keeps the same id and "R" suffix.
                        nodoStruttura.Name = tbOPACA_APERTURA & SQLReader("IdStruttura") & "R"   'se modificate qui modificare anche ctrComputoVelocePareti (se aggiunto suffisso)
                        MostraStrutture_Add(SQLReader, nodi.Nodes(chiavePORTA), nodoStruttura)
                        nodoStruttura.ImageIndex = 8
                    Case "Cassonetto".ToLower
                        nodoStruttura.ImageIndex = 15
                        MostraStrutture_Add(SQLReader, nodi.Nodes(chiaveCASSONETTO), nodoStruttura)

                    Case "Elemento trasparente".ToLower
                        ' This method does not create a category with the chiaveVETRO key, so
                        ' transparent elements appear only if the caller's tree already has one;
                        ' otherwise the node is not added.
                        If nodi.Nodes(chiaveVETRO) IsNot Nothing Then
                            nodi.Nodes(chiaveVETRO).Nodes.Add(nodoStruttura)
                        End If
                        nodoStruttura.ImageIndex = 2
                End Select


                nodoStruttura.ImageIndex = iconaBase
                nodoStruttura.StateImageIndex = nodoStruttura.ImageIndex
                nodoStruttura.SelectedImageIndex = nodoStruttura.ImageIndex
                nodoStruttura = Nothing

            Loop
        End If

        ' The reader is closed before the same command is given new text and executed again.
        SQLReader.Close()

        'FINESTRE
        If testoDaCercare = "" Then
            ' Windows are all added under the window category, and their U label is taken from the
            ' TTot column.
            SQLCmD.CommandText = "SELECT * FROM Finestre ORDER BY Preferita,DescrizioneS,DoveDisperdo"
        Else
            SQLCmD.CommandText = "SELECT * FROM Finestre WHERE DescrizioneS LIKE '%" & testoSQL & "%' ORDER BY Preferita,DescrizioneS,DoveDisperdo"
        End If

        SQLReader = SQLCmD.ExecuteReader

        Do While LeggiRiga(SQLReader)

            If SQLReader("visibile") = False Then Continue Do

            Dim nodoStruttura As New TreeNode
            nodoStruttura.Text = SQLReader("DescrizioneS") & " [U = " & Format(SQLReader("TTot"), "0.000") & "]"
            ' With IdFinestra 3, for example, the Name becomes tbFINESTRA & "3R".
            nodoStruttura.Name = tbFINESTRA & SQLReader("IdFinestra") & "R"     'se modificate qui modificare anche ctrComputoVelocePareti (se aggiunto suffisso)
            nodoStruttura.Tag = "Finestre"
            nodoStruttura.ImageIndex = iconaBase
            nodoStruttura.StateImageIndex = nodoStruttura.ImageIndex
            nodoStruttura.SelectedImageIndex = nodoStruttura.ImageIndex
            nodoStruttura.SelectedImageIndex = nodoStruttura.ImageIndex
            MostraStrutture_Add(SQLReader, nodi.Nodes(chiaveFINESTRA), nodoStruttura)
            nodoStruttura = Nothing
        Loop

        SQLReader.Close()
        'PONTI
        If anchePonti = True Then

            ' Rows with a NULL DoveDisperdo are written back as 'Esterno' before the read, so the
            ' whole table is changed in the database every time the tree is built with bridges
            ' enabled.
            SQLCmD.CommandText = "UPDATE PontiTermici SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
            SQLCmD.ExecuteNonQuery()

            If testoDaCercare <> "" Then
                SQLCmD.CommandText = "SELECT * FROM PontiTermici WHERE Descrizione LIKE '%" & testoSQL & "%' ORDER BY Preferita,Descrizione,DoveDisperdo"
            Else
                SQLCmD.CommandText = "SELECT * FROM PontiTermici ORDER BY Preferita,Descrizione,DoveDisperdo"
            End If

            SQLReader = SQLCmD.ExecuteReader

            Do While LeggiRiga(SQLReader)

                If SQLReader("visibile") = False Then Continue Do

                Dim nodoStruttura As New TreeNode

                Select Case VERSO_DaStringaAEnum(SQLReader("DoveDisperdo"))
                    Case E_VERSO.Nord
                        condizioneStrutturaStringa = "&&&S1"
                    Case E_VERSO.Nord_Est
                        condizioneStrutturaStringa = "&&&S2"
                    Case E_VERSO.Est, E_VERSO.Nord_Ovest
                        condizioneStrutturaStringa = "&&&S3"
                    Case E_VERSO.Sud_Est
                        condizioneStrutturaStringa = "&&&S4"
                    Case E_VERSO.Sud
                        condizioneStrutturaStringa = "&&&S5"
                    Case E_VERSO.Sud_Ovest
                        condizioneStrutturaStringa = "&&&S6"
                End Select

                ' For thermal bridges the value shown after "U =" is the psiE column.
                nodoStruttura.Text = SQLReader("Descrizione") & " [U = " & Format(SQLReader("psiE"), "0.000") & "]"
                ' Bridges are keyed by the id column, unlike the other tables, which use their own
                ' id column names.
                nodoStruttura.Name = tbPONTE & SQLReader("id") & "R"          'se modificate qui modificare anche ctrComputoVelocePareti (se aggiunto suffisso)
                nodoStruttura.Tag = "PontiTermici"
                nodoStruttura.ImageIndex = iconaBase
                nodoStruttura.StateImageIndex = nodoStruttura.ImageIndex
                nodoStruttura.SelectedImageIndex = nodoStruttura.ImageIndex
                MostraStrutture_Add(SQLReader, nodi.Nodes(chiavePONTE), nodoStruttura)
                nodoStruttura = Nothing

            Loop

        End If

        SQLReader.Close()
        'PAVIMENTI CONTRO TERRA
        If ancheStruVersoTerreno = True Then

            ' As with the bridges, NULL DoveDisperdo values in Pavimenti are saved as 'Esterno'
            ' before reading.
            SQLCmD.CommandText = "UPDATE Pavimenti SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
            SQLCmD.ExecuteNonQuery()

            If testoDaCercare = "" Then
                SQLCmD.CommandText = "SELECT * FROM Pavimenti ORDER BY Preferita,Descrizione,DoveDisperdo"
            Else
                SQLCmD.CommandText = "SELECT * FROM Pavimenti WHERE  Descrizione LIKE '%" & testoSQL & "%' ORDER BY Preferita,Descrizione,DoveDisperdo"
            End If

            SQLReader = SQLCmD.ExecuteReader

            Do While LeggiRiga(SQLReader)
                If SQLReader("visibile") = False Then Continue Do

                Dim nodoStruttura As New TreeNode

                Select Case VERSO_DaStringaAEnum(SQLReader("DoveDisperdo"))
                    Case E_VERSO.Nord
                        condizioneStrutturaStringa = "&&&S1"
                    Case E_VERSO.Nord_Est
                        condizioneStrutturaStringa = "&&&S2"
                    Case E_VERSO.Est, E_VERSO.Nord_Ovest
                        condizioneStrutturaStringa = "&&&S3"
                    Case E_VERSO.Sud_Est
                        condizioneStrutturaStringa = "&&&S4"
                    Case E_VERSO.Sud
                        condizioneStrutturaStringa = "&&&S5"
                    Case E_VERSO.Sud_Ovest
                        condizioneStrutturaStringa = "&&&S6"
                End Select

                ' For ground structures the value shown after "U =" is the Htot column, and the
                ' node goes under the ground category.
                nodoStruttura.Text = SQLReader("Descrizione") & " [U = " & Format(SQLReader("Htot"), "0.000") & "]"
                nodoStruttura.Name = tbSTRUVSTERRENO & SQLReader("IdPavimento") & "R"          'se modificate qui modificare anche ctrComputoVelocePareti (se aggiunto suffisso)
                nodoStruttura.Tag = "Pavimenti"
                nodoStruttura.ImageIndex = iconaBase
                nodoStruttura.StateImageIndex = nodoStruttura.ImageIndex
                nodoStruttura.SelectedImageIndex = nodoStruttura.ImageIndex
                MostraStrutture_Add(SQLReader, nodi.Nodes(chiaveSTRUVSTERRENO), nodoStruttura)
                nodoStruttura = Nothing
            Loop

        End If

        SQLReader.Close()
        'PRECALCOLATE
        SQLCmD.CommandText = "UPDATE Precalcolate SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
        ' Precalcolate always gets this NULL-to-'Esterno' update, because the table is loaded
        ' regardless of the project flags.
        SQLCmD.ExecuteNonQuery()

        If testoDaCercare = "" Then
            SQLCmD.CommandText = "SELECT * FROM Precalcolate ORDER BY Preferita,Descrizione,DoveDisperdo"
        Else
            SQLCmD.CommandText = "SELECT * FROM Precalcolate WHERE Descrizione LIKE '%" & testoSQL & "%' ORDER BY Preferita,Descrizione,DoveDisperdo"
        End If

        SQLReader = SQLCmD.ExecuteReader

        Do While LeggiRiga(SQLReader)

            If SQLReader("visibile") = False Then Continue Do

            Dim nodoStruttura As New TreeNode
            ' The value shown after "U =" is the valore column, formatted to three decimals like
            ' the other tables.
            nodoStruttura.Text = SQLReader("Descrizione") & " [U = " & Format(SQLReader("valore"), "0.000") & "]"
            nodoStruttura.Name = tbPRECALCOLATA & SQLReader("Id") & "R"                    'se modificate qui modificare anche ctrComputoVelocePareti (se aggiunto suffisso)
            nodoStruttura.Tag = "Precalcolate"


            Select Case VERSO_DaStringaAEnum(SQLReader("DoveDisperdo"))
                Case E_VERSO.Nord
                    condizioneStrutturaStringa = "&&&S1"
                Case E_VERSO.Nord_Est
                    condizioneStrutturaStringa = "&&&S2"
                Case E_VERSO.Est, E_VERSO.Nord_Ovest
                    condizioneStrutturaStringa = "&&&S3"
                Case E_VERSO.Sud_Est
                    condizioneStrutturaStringa = "&&&S4"
                Case E_VERSO.Sud
                    condizioneStrutturaStringa = "&&&S5"
                Case E_VERSO.Sud_Ovest
                    condizioneStrutturaStringa = "&&&S6"
            End Select

            ' tipo is compared with the numeric Precalcolata.E_TIPO_PRECALCOLATA values; a row
            ' whose tipo matches none of the six cases is not added anywhere.
            Select Case SQLReader("tipo")
                Case Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                    MostraStrutture_Add(SQLReader, nodi.Nodes(chiavePARETE), nodoStruttura)
                Case Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                    MostraStrutture_Add(SQLReader, nodi.Nodes(chiavePAVIMENTO), nodoStruttura)
                Case Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                    MostraStrutture_Add(SQLReader, nodi.Nodes(chiaveSOFFITTO), nodoStruttura)
                Case Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA

                    MostraStrutture_Add(SQLReader, nodi.Nodes(chiaveCOPERTURA), nodoStruttura)
                Case Precalcolata.E_TIPO_PRECALCOLATA.PORTA

                    MostraStrutture_Add(SQLReader, nodi.Nodes(chiavePORTA), nodoStruttura)
                Case Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                    MostraStrutture_Add(SQLReader, nodi.Nodes(chiaveCASSONETTO), nodoStruttura)
            End Select

            nodoStruttura.ImageIndex = iconaBase
            nodoStruttura.StateImageIndex = nodoStruttura.ImageIndex
            nodoStruttura.SelectedImageIndex = nodoStruttura.ImageIndex
            nodoStruttura = Nothing

        Loop

        SQLReader.Close()

        ' Each of the four aggetto types, Tipo 1 to 4, becomes its own group node under the
        ' overhang category, and the group is attached before its rows are read.
        If voce = 0 Then
            SQLCmD.CommandText = "SELECT * FROM Aggetti WHERE Tipo=" & 1 & " ORDER BY Descrizione"
            SQLReader = SQLCmD.ExecuteReader

            Dim nodoGruppoAggetto As New TreeNode
            ' Group names run from "&P1" to "&P4" and start with "&", so getAggettoSelezionato,
            ' which looks for an "O" prefix, does not return a group.
            nodoGruppoAggetto.Name = "&P1"
            nodoGruppoAggetto.Text = My.Resources.Resources.Ostruzioni_esterne
            nodoGruppoAggetto.NodeFont = fontTreeNodoTipiStrutture
            nodoGruppoAggetto.Expand()
            nodi.Nodes(chiaveAGGETTI_OSTRUZIONI).Nodes.Add(nodoGruppoAggetto)
            Do While LeggiRiga(SQLReader)
                Dim nodoAggetto As New TreeNode
                ' Child names join "O", the type digit and the id, so id 7 of Tipo 1 becomes
                ' "O17"; Tag keeps the bare id, so callers need not parse the name.
                nodoAggetto.Name = "O1" & SQLReader("id")
                nodoAggetto.Text = SQLReader("descrizione")
                nodoAggetto.Tag = SQLReader("id").ToString
                nodoAggetto.ImageIndex = 12
                nodoAggetto.SelectedImageIndex = 12
                nodoGruppoAggetto.Nodes.Add(nodoAggetto)
                nodoAggetto = Nothing
            Loop
            nodoGruppoAggetto = Nothing

            SQLReader.Close()

            ' The horizontal overhang group uses the same pattern with "&P2" and "O2" names, but
            ' its children get the fld_GUIDApporti icon.
            SQLCmD.CommandText = "SELECT * FROM Aggetti WHERE Tipo=" & 2 & " ORDER BY Descrizione"
            SQLReader = SQLCmD.ExecuteReader
            nodoGruppoAggetto = New TreeNode
            nodoGruppoAggetto.Name = "&P2"
            nodoGruppoAggetto.Text = My.Resources.Resources.Aggetti_orizzontali
            nodoGruppoAggetto.NodeFont = fontTreeNodoTipiStrutture
            nodoGruppoAggetto.Expand()
            nodi.Nodes(chiaveAGGETTI_OSTRUZIONI).Nodes.Add(nodoGruppoAggetto)
            Do While LeggiRiga(SQLReader)
                Dim nodoAggetto As New TreeNode
                nodoAggetto.Name = "O2" & SQLReader("id")
                nodoAggetto.Text = SQLReader("descrizione")
                nodoAggetto.Tag = SQLReader("id").ToString
                nodoAggetto.ImageIndex = fld_GUIDApporti
                nodoAggetto.SelectedImageIndex = fld_GUIDApporti
                nodoGruppoAggetto.Nodes.Add(nodoAggetto)
                nodoAggetto = Nothing
            Loop
            nodoGruppoAggetto = Nothing
            SQLReader.Close()
            ' Left and right vertical overhangs, Tipo 3 and Tipo 4, both use the fld_GUIDGrafica
            ' icon, so only their group and name prefix tell them apart.
            SQLCmD.CommandText = "SELECT * FROM Aggetti WHERE Tipo=" & 3 & " ORDER BY Descrizione"
            SQLReader = SQLCmD.ExecuteReader
            nodoGruppoAggetto = New TreeNode
            nodoGruppoAggetto.Name = "&P3"
            nodoGruppoAggetto.Text = My.Resources.Resources.Aggetti_verticali_sinistri
            nodoGruppoAggetto.NodeFont = fontTreeNodoTipiStrutture
            nodoGruppoAggetto.Expand()
            nodi.Nodes(chiaveAGGETTI_OSTRUZIONI).Nodes.Add(nodoGruppoAggetto)
            Do While LeggiRiga(SQLReader)
                Dim nodoAggetto As New TreeNode
                nodoAggetto.Name = "O3" & SQLReader("id")
                nodoAggetto.Text = SQLReader("descrizione")
                nodoAggetto.Tag = SQLReader("id").ToString
                nodoAggetto.ImageIndex = fld_GUIDGrafica
                nodoAggetto.SelectedImageIndex = fld_GUIDGrafica
                nodoGruppoAggetto.Nodes.Add(nodoAggetto)
                nodoAggetto = Nothing
            Loop
            nodoGruppoAggetto = Nothing
            SQLReader.Close()

            SQLCmD.CommandText = "SELECT * FROM Aggetti WHERE Tipo=" & 4 & " ORDER BY Descrizione"
            SQLReader = SQLCmD.ExecuteReader
            nodoGruppoAggetto = New TreeNode
            nodoGruppoAggetto.Name = "&P4"
            nodoGruppoAggetto.Text = My.Resources.Resources.Aggetti_verticali_destri
            nodoGruppoAggetto.NodeFont = fontTreeNodoTipiStrutture
            nodoGruppoAggetto.Expand()
            nodi.Nodes(chiaveAGGETTI_OSTRUZIONI).Nodes.Add(nodoGruppoAggetto)
            Do While LeggiRiga(SQLReader)
                Dim nodoAggetto As New TreeNode
                nodoAggetto.Name = "O4" & SQLReader("id")
                nodoAggetto.Text = SQLReader("descrizione")
                nodoAggetto.Tag = SQLReader("id").ToString
                nodoAggetto.ImageIndex = fld_GUIDGrafica
                nodoAggetto.SelectedImageIndex = fld_GUIDGrafica
                nodoGruppoAggetto.Nodes.Add(nodoAggetto)
                nodoAggetto = Nothing
            Loop
            nodoGruppoAggetto = Nothing
            SQLReader.Close()

        End If

        ' The connection opened at the start is closed only here; an early Exit Sub happens before
        ' it is opened.
        ChiudiDB(Conn)
    End Sub

#End Region
#Region "FUNCTION Public"

    ''' <summary>
    ''' Returns the selected node of trvStruR only when its Name starts with "O", which holds for
    ''' the aggetto rows built by MostraStrutture; in every other case, including no selection, the
    ''' result is Nothing.
    ''' </summary>
    Public Function getAggettoSelezionato() As TreeNode

        On Error Resume Next

        If trvStruR.SelectedNode Is Nothing Then Return Nothing
        If trvStruR.SelectedNode.Name.StartsWith("O") Then
            getAggettoSelezionato = trvStruR.SelectedNode
        End If
    End Function

#End Region
#Region "EVENTI Controlli"

    ''' <summary>
    ''' The context menu items only click the matching buttons, so the menu and the toolbar run the
    ''' same handler code.
    ''' </summary>
    Private Sub AggiungiAllaTabellaDelleDispersioniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiungiAllaTabellaDelleDispersioniToolStripMenuItem.Click
        btnInserisciInTabella.PerformClick()
    End Sub

    Private Sub ModificaStrutturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaStrutturaToolStripMenuItem.Click
        btnModifica.PerformClick()
    End Sub

    Private Sub AggiornaElencoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiornaElencoToolStripMenuItem.Click
        btnRefresh.PerformClick()
    End Sub

    ''' <summary>
    ''' Clearing the box and calling Cerca removes all grid highlights, since Cerca clears the
    ''' selections before it exits on empty text.
    ''' </summary>
    Private Sub txtFind_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtFind.ButtonCustomClick
        txtFind.Text = ""
        Cerca()
    End Sub

    ''' <summary>
    ''' Enter starts a fresh search from the top of the grid rather than moving to the next match.
    ''' </summary>
    Private Sub txtFind_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFind.KeyDown
        If e.KeyCode = Keys.Enter Then
            Cerca()
        End If
    End Sub

    ''' <summary>
    ''' Selects every row of the active grid whose column 1 or column 2 contains the search text,
    ''' ignoring case, and scrolls to one match. When prossimo is False the first match is shown;
    ''' when it is True the first match below the current row is shown, and the search wraps to the
    ''' first match if none lies below.
    ''' </summary>
    Private Sub Cerca(Optional prossimo As Boolean = False)
        On Error Resume Next

        Dim k = txtFind.Text.ToLower
        Dim gr As GridControl = GridDispersioni
        ' Tab index 1 switches the search to grigliaDispersioni; any other tab searches
        ' GridDispersioni.
        If TabControlAdv1.SelectedIndex = 1 Then gr = grigliaDispersioni
        Dim condizionesoddisfatta As Boolean
        ' The current row is read before the selections are cleared, because prossimo mode
        ' compares each match with it.
        Dim righecorrente% = gr.CurrentCell.RowIndex
        gr.Selections.Clear()
        ' An empty search text leaves the grid with no selection and no change of scroll position.
        If k = "" Then Exit Sub
        For rr = 1 To gr.RowCount
            ' An empty column 2 skips straight to the column 1 test, and an empty column 1 skips
            ' to the next row.
            If gr(rr, 2).Text = "" Then GoTo provastruttura2
            If gr(rr, 2).Text.ToLower.Contains(k) Then
                ' The whole row, from column 1 to ColCount, is added to the existing selection, so
                ' all matching rows stay highlighted together.
                gr.Selections.SelectRange(GridRangeInfo.Cells(rr, 1, rr, gr.ColCount), True)
                If condizionesoddisfatta = False Then
                    ' For example, with the current row 5 and matches in rows 3 and 8, prossimo
                    ' jumps to row 8 while a fresh search jumps to row 3.
                    If prossimo Then
                        If rr > righecorrente Then
                            gr.TopRowIndex = rr
                            gr.CurrentCell.SetCurrentCellNoActivate(rr, 2)
                            condizionesoddisfatta = True
                        End If
                    Else
                        gr.TopRowIndex = rr
                        gr.CurrentCell.SetCurrentCellNoActivate(rr, 2)
                        condizionesoddisfatta = True
                    End If
                End If
            End If
provastruttura2:
            If gr(rr, 1).Text = "" Then GoTo prossimariga
            ' A row already selected through column 2 is selected again here with no effect, and
            ' the scroll moves only if no match has been shown yet.
            If gr(rr, 1).Text.ToLower.Contains(k) Then
                gr.Selections.SelectRange(GridRangeInfo.Cells(rr, 1, rr, gr.ColCount), True)
                If condizionesoddisfatta = False Then
                    If prossimo Then
                        If rr > righecorrente Then
                            gr.TopRowIndex = rr
                            gr.CurrentCell.SetCurrentCellNoActivate(rr, 1)
                            condizionesoddisfatta = True
                        End If
                    Else
                        gr.TopRowIndex = rr
                        gr.CurrentCell.SetCurrentCellNoActivate(rr, 1)
                        condizionesoddisfatta = True
                    End If
                End If
            End If
prossimariga:
        Next
        ' Wrap-around: if prossimo found nothing below the current row, the view goes back to the
        ' first selected range, which is the topmost match because rows were scanned in ascending
        ' order.
        If prossimo And condizionesoddisfatta = False And gr.Selections.Count > 0 Then
            gr.TopRowIndex = gr.Selections.Ranges(0).Top
            gr.CurrentCell.SetCurrentCellNoActivate(gr.TopRowIndex, 1)
        End If

    End Sub

    ''' <summary>
    ''' The first press runs a fresh search, and each later press, while matches are still selected,
    ''' moves to the next one below the current row.
    ''' </summary>
    Private Sub btnFindNext_Click(sender As Object, e As EventArgs) Handles btnFindNext.Click
        On Error Resume Next

        Dim gr As GridControl = GridDispersioni
        If TabControlAdv1.SelectedIndex = 1 Then gr = grigliaDispersioni

        If gr.Selections.Count = 0 Then

            Cerca()
        Else
            Cerca(True)

        End If

    End Sub

    Private Sub PanelFind_Paint(sender As Object, e As PaintEventArgs) Handles PanelFind.Paint
        ' Width - 1 and Height - 1 are used because DrawRectangle covers one pixel more than its
        ' size, so this keeps the right and bottom edges of the border visible.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelFind.Width - 1, PanelFind.Height - 1)
    End Sub
    Private Sub Ig1_SfondoImportato() Handles Ig1.SfondoImportato
        ' Re-raises the child control's SfondoImportato event so that code subscribed to this
        ' control receives it.
        RaiseEvent SfondoImportato()
    End Sub

    Private Sub GridDispersioni_CurrentCellActivating(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles GridDispersioni.CurrentCellActivating
        ' Any cell being activated is redirected to column 0, the row header, so the clicked data
        ' cell is not made current; the row index is unchanged.
        e.ColIndex = 0
    End Sub

    Private Sub GridDispersioni_CellDoubleClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridDispersioni.CellDoubleClick
        ' The current row is passed together with a flag that is True only when column 4 was
        ' double-clicked.
        TabellaDispersioni_ModificaRiga(GridDispersioni.CurrentCell.RowIndex, e.ColIndex = 4)
    End Sub


#End Region
End Class
