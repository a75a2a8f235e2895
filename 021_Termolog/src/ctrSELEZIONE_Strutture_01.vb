' Rebuilds the general-archive structures tree from the in-memory lists elencoOpache, elencoSerr,
' elencoPonti and elencoPrecal. The one method clears the AdvTree and creates the fixed roots: the
' general archive node with nine category children, a relations node showing the structures
' folder, and an abacus node with precalculated and stratigraphy tables. It then files each
' element under its category through MostraStrutture_Add, or through Percorso for transparent
' elements. After that it prunes childless groups and picks a selection from pCosaPreseleziono,
' the search box, SoloPreferite or the saved expansions. It resets pListaNodi and pDizioPercorsi,
' and holds pEsci True until the end.
#Region "Imports"
Imports Termolog.Archivi
Imports Termolog.Strumenti
Imports Termolog.ArchiviUI
Imports Termolog.Computi
Imports Termolog.Solare
Imports Termolog.Archivi.Elementi
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar

Imports System.Windows.Forms.DataVisualization.Charting

Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.GridFilterBar
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Diagram.Windows
Imports Syncfusion.Grouping
Imports Syncfusion.PdfViewer.Windows

Imports WW
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Objects
Imports WW.Cad.Model.Tables
Imports WW.Cad.IO
Imports WW.Actions
Imports WW.Cad.Drawing.GDI
Imports WW.Math
Imports WW.Math.Interpolation

Imports Termolog.HMNRIF

Imports Microsoft.Web.WebView2.Core
Imports Newtonsoft.Json
Imports Termolog.Archivi.Elementi.clCTI_r15
#End Region

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Rebuilds every node of Albero. When PreservaAperture is True and neither a search nor the
    ''' favourites filter is active, the previously selected node and the expansions saved in
    ''' pDizioAperteArch are restored after the rebuild.
    ''' </summary>
    Private Sub MostraStrutture_ArchivioGenerale2(ByRef Albero As AdvTree, PreservaAperture As Boolean)
        ' A failing statement is skipped and execution goes on with the next one, so the method
        ' still reaches EndUpdate and the reset of pEsci at the end, for example when a category
        ' used for preselection has no children to index.
        On Error Resume Next
        '
        ' definisci intestazioni finestra archivio generale
        '
        Albero.Columns(0).Text = My.Resources.Nome_della_struttura
        ' Three columns are relabelled on each rebuild: name, S for thickness and U for
        ' transmittance, with resource tooltips for the full meaning.
        Albero.Columns(0).Tooltip = My.Resources.Nome_della_struttura
        Albero.Columns(1).Text = " S "
        Albero.Columns(1).Tooltip = My.Resources.Spessore_in_cm_della_struttura
        Albero.Columns(2).Text = " U "
        Albero.Columns(2).Tooltip = My.Resources.Trasmittanza_dell_elemento_in_
        '
        ' redraw non effettuato
        '
        pEsci = True
        '
        '
        '
        Dim Nodo As Node
        Dim Testo As String

        ' The selected node's name is captured before ClearAndDisposeAllNodes destroys the nodes,
        ' so the same node can be found again by name in the PreservaAperture branch.
        Dim KeyNodoSel As String = ""
        Dim expansionStates As New List(Of Boolean)
        Dim expansionStatesChild As New List(Of Boolean)
        Dim mAperte(7) As Boolean


        If Albero.SelectedNode IsNot Nothing Then KeyNodoSel = Albero.SelectedNode.Name

        '
        ' se sto rimostrando i dati li preservo
        '
        For i As Integer = 0 To Albero.Nodes.Count - 1
            ' The expanded flags of each root and then each of its children are recorded in tree
            ' order, before the nodes are cleared.
            expansionStates.Add(Albero.Nodes(i).Expanded)

            For j As Integer = 0 To Albero.Nodes(i).Nodes.Count - 1
                expansionStatesChild.Add(Albero.Nodes(i).Nodes(j).Expanded)
            Next
        Next

        '
        ' riverso strutture nell'albero
        '
        If Albero.SelectedNode IsNot Nothing Then KeyNodoSel = Albero.SelectedNode.Name

        ' Starts as a new empty dictionary on every rebuild; nothing in this method adds to it
        ' directly.
        pDizioPercorsi = New Dictionary(Of String, String)


        ' BeginUpdate is paired with the EndUpdate below, so the whole rebuild is drawn once
        ' instead of after each node is added.
        Albero.BeginUpdate()

        Albero.ClearAndDisposeAllNodes()

        '
        ' creo strutture nell'albero
        '
        Dim ListaRootNodi As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
        Dim sFONTDIM As String

        ' Markup for a gray second line, appended to bold root headings so each root shows a
        ' subtitle under its title.
        sFONTDIM = "<br/><font color=""Gray"">{0}</font>"

        Nodo = New Node
        Nodo.Style = pStyleRootRoot
        Nodo.Text = My.Resources._b_ARCHIVIO_GENERALE_b & String.Format(sFONTDIM, My.Resources.Strutture_dell_archivio_del_pr)

        ' The general-archive root has the fixed name "---", has drag and drop turned off, and
        ' starts expanded. Its checkbox follows btnCheck_Archivio, like every structure node
        ' created below.
        Nodo.Name = "---"

        Nodo.DragDropEnabled = False
        Nodo.Expanded = True
        Nodo.CheckBoxVisible = btnCheck_Archivio.Checked
        Albero.Nodes.Add(Nodo)
        '

        Dim AbacoUniStru As Node
        ' The abacus root and its two group nodes share the name "-+-", so they are told apart by
        ' position rather than by name.
        AbacoUniStru = New Node
        AbacoUniStru.Style = pStyleRoot
        AbacoUniStru.Text = My.Resources._b_ABACO_DELLE_STRUTTURE_UNI_1 & String.Format(sFONTDIM, My.Resources.Abaco_delle_strutture_costitue)
        AbacoUniStru.Name = "-+-"
        AbacoUniStru.DragDropEnabled = False
        Albero.Nodes.Add(AbacoUniStru)

        Dim SottoNodo As Node

        Dim NodoUni As Node
        Dim Categoria As clCTI_r15.E_CATEGORIA

        NodoUni = New Node
        NodoUni.Style = pStyleNorm
        NodoUni.Text = My.Resources.Strutture_precalcolate0
        NodoUni.Name = "-+-"
        NodoUni.DragDropEnabled = False
        AbacoUniStru.Nodes.Add(NodoUni)

        ' setta intestazione di ogni tabella
        ' per le pareti prendi i diversi spessori di parete
        For i As Integer = 1 To 5
            ' Builds five precalculated tables, one per i. The five flags passed to
            ' AbacoUNI_Precalcolate are worked out from i: i=1 gives (True, True, False, False,
            ' False), i=2 gives (True, False, False, False, False), i=3 gives (False, False, True,
            ' False, False), i=4 gives (False, False, False, True, True) and i=5 gives (False,
            ' False, False, True, False).
            SottoNodo = New Node
            SottoNodo.Style = pStyleNorm
            Select Case i
                Case 1
                    SottoNodo.Text = "Chiusure verticali opache (Prospetto 2)"
                Case 2
                    SottoNodo.Text = "Chiusure verticali opache coibentate (Prospetto 3)"
                Case 3
                    SottoNodo.Text = "Solai (Prospetto 4)"
                Case 4
                    SottoNodo.Text = "Coperture piane (Prospetto 5)"
                Case 5
                    SottoNodo.Text = "Coperture a falde (Prospetto 6)"
            End Select
            ' Every table node of this group gets the name "U_N_I" and Tag -2000, while the
            ' stratigraphy tables below use "U_N_O" and -3000. Both groups use image 12, switching
            ' to 13 when expanded.
            SottoNodo.Name = "U_N_I"
            SottoNodo.Tag = -2000
            SottoNodo.ImageIndex = 12
            SottoNodo.ImageExpandedIndex = 13
            SottoNodo.DragDropEnabled = False

            ' Aggiungi stratigrafia da AbacoUni
            AbacoUNI_Precalcolate(SottoNodo, (i = 1) Or (i = 2), (i = 1), (i = 3), i > 3, (i = 4))

            NodoUni.Nodes.Add(SottoNodo)
        Next

        NodoUni = New Node
        NodoUni.Style = pStyleNorm
        NodoUni.Text = My.Resources.Strutture_con_stratigrafia
        NodoUni.Name = "-+-"
        NodoUni.DragDropEnabled = False
        AbacoUniStru.Nodes.Add(NodoUni)


        ' Builds eight stratigraphy tables. Each i sets both the visible title and the clCTI_r15
        ' category passed to AbacoUNI_Stratigrafie.
        For i As Integer = 1 To 8
            SottoNodo = New Node
            SottoNodo.Style = pStyleNorm
            Select Case i
                Case 1
                    SottoNodo.Text = "Pareti in laterizio pieno"
                    Categoria = clCTI_r15.E_CATEGORIA.PARETI_LATERIZIO_PIENO
                Case 2
                    SottoNodo.Text = "Pareti in pietra"
                    Categoria = clCTI_r15.E_CATEGORIA.PARETI_PIETRA
                Case 3
                    SottoNodo.Text = "Pareti in materiale composito"
                    Categoria = clCTI_r15.E_CATEGORIA.PARETI_MATERIALE_COMPOSITO
                Case 4
                    SottoNodo.Text = "Pareti a cassa vuota"
                    Categoria = clCTI_r15.E_CATEGORIA.PARETI_CASSA_VUOTA
                Case 5
                    SottoNodo.Text = "Pareti prefabbricate"
                    Categoria = clCTI_r15.E_CATEGORIA.PARETI_PREFABBRICATE
                Case 6
                    SottoNodo.Text = "Solai verso esterno o verso ambienti non climatizzati"
                    Categoria = clCTI_r15.E_CATEGORIA.SOLAI_VERSO_ESTERNO
                Case 7
                    SottoNodo.Text = "Coperture piane"
                    Categoria = clCTI_r15.E_CATEGORIA.COPERTURE_PIANE
                Case 8
                    SottoNodo.Text = "Coperture inclinate"
                    Categoria = clCTI_r15.E_CATEGORIA.COPERTURE_INCLINATE
            End Select
            SottoNodo.DragDropEnabled = False
            SottoNodo.Name = "U_N_O"
            SottoNodo.Tag = -3000
            SottoNodo.ImageIndex = 12
            SottoNodo.ImageExpandedIndex = 13
            ' Categoria is assigned in every one of the eight cases, so each call gets the
            ' category that matches the title set just above.
            AbacoUNI_Stratigrafie(SottoNodo, Categoria)
            NodoUni.Nodes.Add(SottoNodo)
        Next


        '
        ' aggiungi relazioni
        '
        Dim myRelazioni As Node
        myRelazioni = New Node
        myRelazioni.Style = pStyleRoot
        Dim sNomePercorso As String

        ' An empty structures path in the general options falls back to
        ' Programma.Folder_Progetti().
        sNomePercorso = Programma.opzioniGenerali.strutture.percorso
        If sNomePercorso = "" Then
            sNomePercorso = Programma.Folder_Progetti()
        End If

        myRelazioni.Text = My.Resources._b_RELAZIONI_b
        ' The literal "\\" here is two backslashes, since VB strings have no escapes. A path such
        ' as \\server\share therefore shows a fixed resource subtitle. Any other path is shortened
        ' by ArchivioGenerale_CompactPath to a target length of 50.
        If sNomePercorso.Contains("\\") Then
            myRelazioni.Text &= String.Format(sFONTDIM, My.Resources.Progetti_certificazioni_e_diag)
        Else
            myRelazioni.Text &= String.Format(sFONTDIM, ArchivioGenerale_CompactPath(sNomePercorso, 50))
        End If


        myRelazioni.Name = chiaveRELAZIONI
        myRelazioni.DragDropEnabled = False
        ' The tooltip always carries the full, uncompacted path, whichever subtitle was chosen
        ' above.
        myRelazioni.Tooltip = String.Format(My.Resources.Percorso_0, sNomePercorso)
        '
        ' aggiungi bottone per cambiare cartella
        '
        myRelazioni.Cells.Add(New Cell)
        ' The added second cell shows a folder icon with a hand cursor and the tooltip "Cambia la
        ' cartella", so it looks like a clickable button on the relations row.
        myRelazioni.Cells(1).Images.Image = My.Resources.Resources.apri_16
        myRelazioni.Cells(1).Cursor = Cursors.Hand
        myRelazioni.Cells(1).Tooltip = "Cambia la cartella"
        myRelazioni.Cells(1).ShowToolTips = True

        ' Inserted at index 1, so the root order becomes general archive (0), relations (1),
        ' abacus (2). The code below that indexes Albero.Nodes(0) relies on this order.
        Albero.Nodes.Insert(1, myRelazioni)
        ' The relations node gets only a single child with the text "-". Its real content is not
        ' added by this method.
        myRelazioni.Nodes.Add(New Node("-"))

        Dim SottoSottoNodo As Node


        Dim Node As DevComponents.AdvTree.Node

        ' Each category is added under the general-archive node, and its name is mapped to its
        ' position in ListaRootNodi. Pareti is 0, and so on in order up to Ponti termici at 8, so
        ' chiaveVETRO maps to 6 for the transparent-element lookup below.
        Node = MostraStrutture_AddNodo(My.Resources.Pareti, chiavePARETE, My.Resources.Resources.parete_16)
        Nodo.Nodes.Add(Node)
        ListaRootNodi.Add(Node.Name, ListaRootNodi.Count)
        Node = MostraStrutture_AddNodo(My.Resources.Porte, chiavePORTA, My.Resources.Resources.porta_16)
        Nodo.Nodes.Add(Node)
        ListaRootNodi.Add(Node.Name, ListaRootNodi.Count)
        Node = MostraStrutture_AddNodo(My.Resources.Cassonetti, chiaveCASSONETTO, My.Resources.Resources.cassonetto_16)
        Nodo.Nodes.Add(Node)
        ListaRootNodi.Add(Node.Name, ListaRootNodi.Count)
        Node = MostraStrutture_AddNodo(My.Resources.Pavimenti, chiavePAVIMENTO, My.Resources.Resources.pavimento_16)
        Nodo.Nodes.Add(Node)
        ListaRootNodi.Add(Node.Name, ListaRootNodi.Count)
        Node = MostraStrutture_AddNodo(My.Resources.Soffitti, chiaveSOFFITTO, My.Resources.Resources.soffitto_16)
        Nodo.Nodes.Add(Node)
        ListaRootNodi.Add(Node.Name, ListaRootNodi.Count)
        Node = MostraStrutture_AddNodo(My.Resources.Coperture, chiaveCOPERTURA, My.Resources.Resources.copertura_16)
        Nodo.Nodes.Add(Node)
        ListaRootNodi.Add(Node.Name, ListaRootNodi.Count)
        Node = MostraStrutture_AddNodo(My.Resources.Vetri, chiaveVETRO, My.Resources.Resources.vetro_16)
        Nodo.Nodes.Add(Node)
        ListaRootNodi.Add(Node.Name, ListaRootNodi.Count)

        Node = MostraStrutture_AddNodo(My.Resources.Serramenti, chiaveFINESTRA, My.Resources.Resources.finestr_16)
        Nodo.Nodes.Add(Node)
        ListaRootNodi.Add(Node.Name, ListaRootNodi.Count)
        Node = MostraStrutture_AddNodo(My.Resources.Ponti_termici0, chiavePONTE, My.Resources.Resources.ponte_termico_16)
        Nodo.Nodes.Add(Node)
        ListaRootNodi.Add(Node.Name, ListaRootNodi.Count)

        '
        ' aggiungi ricorsivamente le strutture visto che dipendono dai percorsi relativi
        '
        If pListaNodi Is Nothing Then
            ' pListaNodi is reused between rebuilds: it is created once and cleared afterwards. It
            ' then collects every structure node built below in creation order.
            pListaNodi = New List(Of Node)
        Else
            pListaNodi.Clear()
        End If


        For i As Integer = 0 To elencoOpache.Count - 1
            ' The node for each opaque element is built by AddNodo_ArchivioGenerale from its id,
            ' name, thickness, U, note and favourite flag. Its Percorso string is then passed
            ' along with it when the node is placed.
            SottoSottoNodo = AddNodo_ArchivioGenerale(tbOPACA, elencoOpache(i).Id, elencoOpache(i).Nome, elencoOpache(i).Spessore, elencoOpache(i).U, elencoOpache(i).Note, elencoOpache(i).Preferito)
            Testo = elencoOpache(i).Percorso

            ' Type names are compared in lower case on both sides, so "PARETE" and "parete" both
            ' match the Parete case.
            Select Case elencoOpache(i).Tipo.ToString.ToLower

                Case Is = "Parete".ToLower
                    ' A wall whose layout is horizontal or inclined is filed under the roofs
                    ' category rather than the walls category.
                    If elencoOpache(i).Disposizione.ToString.ToLower = "Orizzontale".ToLower Or elencoOpache(i).Disposizione.ToString.ToLower = "Inclinata".ToLower Then
                        MostraStrutture_Add(elencoOpache(i).DisperdeVerso, Albero.FindNodeByName(chiaveCOPERTURA), SottoSottoNodo, Testo)
                    Else
                        MostraStrutture_Add(elencoOpache(i).DisperdeVerso, Albero.FindNodeByName(chiavePARETE), SottoSottoNodo, Testo)
                    End If

                Case Is = "Pavimento".ToLower
                    MostraStrutture_Add(elencoOpache(i).DisperdeVerso, Albero.FindNodeByName(chiavePAVIMENTO), SottoSottoNodo, Testo)

                Case Is = "Soffitto".ToLower
                    MostraStrutture_Add(elencoOpache(i).DisperdeVerso, Albero.FindNodeByName(chiaveSOFFITTO), SottoSottoNodo, Testo)

                Case Is = "Porta".ToLower
                    MostraStrutture_Add(elencoOpache(i).DisperdeVerso, Albero.FindNodeByName(chiavePORTA), SottoSottoNodo, Testo)
                Case Is = "Cassonetto".ToLower
                    MostraStrutture_Add(elencoOpache(i).DisperdeVerso, Albero.FindNodeByName(chiaveCASSONETTO), SottoSottoNodo, Testo)
                Case Is = "Elemento trasparente".ToLower
                    ' Transparent elements skip MostraStrutture_Add. They are added under the node
                    ' that Percorso returns for the vetro category, located through its index in
                    ' ListaRootNodi, and the node's second cell is set to "Vetro".
                    Percorso(Nodo.Nodes(ListaRootNodi.Item(chiaveVETRO)), Testo).Nodes.Add(SottoSottoNodo)
                    SottoSottoNodo.Cells(1).Text = "Vetro"
            End Select
            ' Every node is added to pListaNodi, including one whose type matched no case and was
            ' therefore not placed in the tree.
            pListaNodi.Add(SottoSottoNodo)
            SottoSottoNodo = Nothing
        Next

        '
        ' aggiungi finestre e finestrature
        '
        Dim NodoFinestre As Node
        NodoFinestre = Albero.FindNodeByName(chiaveFINESTRA)

        Dim sKey As String


        ' Window keys take the form KF plus the id plus A, so id 42 becomes "KF42A". Thermal
        ' bridges use KT and precalculated structures use KZ, which keeps the three kinds distinct
        ' even when their ids coincide.
        sKey = "KF{0}A"
        For i As Integer = 0 To elencoSerr.Count - 1
            Node = New Node
            Node.Style = pStyleNorm
            Node.Text = elencoSerr(i).Nome
            Node.Name = String.Format(sKey, elencoSerr(i).Id.ToString)
            Node.Tag = "Finestre"

            Node.CheckBoxVisible = btnCheck_Archivio.Checked
            If elencoSerr(i).Preferito Then
                Node.Image = My.Resources.Resources.preferiti2_16
            End If
            Dim A_Max As Single
            ' The shown size is Ag plus Af of the first geometry. For example, Ag 1.20 and Af 0.35
            ' display as 1.55 with format N2.
            A_Max = elencoSerr(i).primoGeometria.Ag
            A_Max += elencoSerr(i).primoGeometria.Af
            Node.Cells.Add(New DevComponents.AdvTree.Cell(A_Max.ToString("N2")))
            Node.Cells.Add(New DevComponents.AdvTree.Cell(elencoSerr(i).U.ToString(pFu)))
            ' Both value cells take the first style of trvStruA, even though the tree being filled
            ' is Albero.
            Node.Cells(1).StyleNormal = trvStruA.Styles(0)
            Node.Cells(2).StyleNormal = trvStruA.Styles(0)
            'cella U finale assegna
            Node.Cells(Node.Cells.Count - 1).Tooltip = elencoSerr(i).Note

            MostraStrutture_Add(elencoSerr(i).DisperdeVerso, NodoFinestre, Node, elencoSerr(i).Percorso)

            pListaNodi.Add(Node)
            Node = Nothing
        Next
        '
        ' aggiungi ponti termici
        '
        Dim NodoPonti As Node
        NodoPonti = Albero.FindNodeByName(chiavePONTE)

        sKey = "KT{0}A"
        For i As Integer = 0 To elencoPonti.Count - 1
            Node = New Node
            Node.Style = pStyleNorm
            Node.Text = elencoPonti(i).Nome
            Node.Name = String.Format(sKey, elencoPonti(i).IdPonte.ToString)
            Node.Tag = "PontiTermici"
            Node.CheckBoxVisible = btnCheck_Archivio.Checked
            If elencoPonti(i).Preferito Then
                Node.Image = My.Resources.Resources.preferiti2_16
            End If

            ' Thermal bridges have no thickness, so the S cell holds a blank and PsiE goes in the
            ' U column.
            Node.Cells.Add(New DevComponents.AdvTree.Cell(" "))
            Node.Cells.Add(New DevComponents.AdvTree.Cell(elencoPonti(i).PsiE.ToString(pFu)))
            Node.Cells(1).StyleNormal = trvStruA.Styles(0)
            Node.Cells(2).StyleNormal = trvStruA.Styles(0)
            'cella U finale assegna
            Node.Cells(Node.Cells.Count - 1).Tooltip = elencoPonti(i).Note


            MostraStrutture_Add(elencoPonti(i).DisperdeVerso, NodoPonti, Node, elencoPonti(i).Percorso)

            pListaNodi.Add(Node)
            Node = Nothing
        Next

        '
        ' aggiungi precalcolate
        '
        sKey = "KZ{0}A"
        ' Precalculated structures follow the same pattern as windows and bridges, except that the
        ' category comes from their Tipo enumeration.
        For i As Integer = 0 To elencoPrecal.Count - 1
            Node = New Node
            Node.Style = pStyleNorm
            Node.Text = elencoPrecal(i).Nome
            Node.Name = String.Format(sKey, elencoPrecal(i).Id.ToString)

            Node.Tag = "Precalcolate"
            Node.CheckBoxVisible = btnCheck_Archivio.Checked
            If elencoPrecal(i).Preferito Then
                Node.Image = My.Resources.Resources.preferiti2_16
            End If
            ' The stored thickness is divided by 10 before display, so 305 shows as 30.5.
            Node.Cells.Add(New DevComponents.AdvTree.Cell(Format(elencoPrecal(i).Spessore / 10, "#,##0.0")))
            ' With Uunica set, the single U is shown. Otherwise the first entry of U_mensile is
            ' shown. Either value is formatted with pFu.
            Node.Cells.Add(New DevComponents.AdvTree.Cell(Format(IIf(elencoPrecal(i).Uunica, elencoPrecal(i).U, elencoPrecal(i).U_mensile(0)), pFu)))
            Node.Cells(1).StyleNormal = trvStruA.Styles(0)
            Node.Cells(2).StyleNormal = trvStruA.Styles(0)
            'cella U finale assegna
            Node.Cells(Node.Cells.Count - 1).Tooltip = elencoPrecal(i).Note
            '
            ' smistali
            '

            Select Case elencoPrecal(i).Tipo
                ' Only six precalculated types are routed. A type outside these cases stays out of
                ' the tree but is still added to pListaNodi.
                Case Is = Precalcolata.E_TIPO_PRECALCOLATA.Parete
                    MostraStrutture_Add(elencoPrecal(i).DisperdeVerso, Albero.FindNodeByName(chiavePARETE), Node, elencoPrecal(i).Percorso)
                Case Is = Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                    MostraStrutture_Add(elencoPrecal(i).DisperdeVerso, Albero.FindNodeByName(chiavePAVIMENTO), Node, elencoPrecal(i).Percorso)
                Case Is = Precalcolata.E_TIPO_PRECALCOLATA.Soffitto
                    MostraStrutture_Add(elencoPrecal(i).DisperdeVerso, Albero.FindNodeByName(chiaveSOFFITTO), Node, elencoPrecal(i).Percorso)
                Case Is = Precalcolata.E_TIPO_PRECALCOLATA.Copertura
                    MostraStrutture_Add(elencoPrecal(i).DisperdeVerso, Albero.FindNodeByName(chiaveCOPERTURA), Node, elencoPrecal(i).Percorso)
                Case Is = Precalcolata.E_TIPO_PRECALCOLATA.Porta
                    MostraStrutture_Add(elencoPrecal(i).DisperdeVerso, Albero.FindNodeByName(chiavePORTA), Node, elencoPrecal(i).Percorso)
                Case Is = Precalcolata.E_TIPO_PRECALCOLATA.Cassonetto
                    MostraStrutture_Add(elencoPrecal(i).DisperdeVerso, Albero.FindNodeByName(chiaveCASSONETTO), Node, elencoPrecal(i).Percorso)
            End Select
            pListaNodi.Add(Node)
            Node = Nothing
        Next

        '
        ' togli il primo livello di root opache che non servono
        '
        For p As Integer = 0 To Albero.Nodes(0).Nodes.Count - 1
            ' For each category under the general-archive root, child groups that ended up with no
            ' children are removed. After each removal j restarts from 0, and the scan ends once j
            ' passes the last remaining child.
            Dim j As Integer = 0
            Do
                ' Children of the vetro category are never pruned, since transparent elements are
                ' attached there by Percorso.
                If Albero.Nodes(0).Nodes(p).Nodes(j).Nodes.Count = 0 And Albero.Nodes(0).Nodes(p).Name <> chiaveVETRO And Albero.Nodes(0).Nodes(p).Name <> chiaveRELAZIONI Then
                    Albero.Nodes(0).Nodes(p).Nodes(j).Remove()
                    j = 0
                Else
                    j += 1
                End If
            Loop Until j >= Albero.Nodes(0).Nodes(p).Nodes.Count
        Next

        ' pCosaPreseleziono picks which category to scroll into view and, for most kinds, selects
        ' the first node under that category.
        Select Case pCosaPreseleziono
            Case frmTermolog.E_QUALE_STRUTTURA.E_GENERICA
                Albero.Nodes(0).EnsureVisible()
            Case frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                Albero.Nodes(0).Nodes(chiaveCOPERTURA).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(0).Nodes(chiaveCOPERTURA).Nodes(0)

            Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                Albero.Nodes(0).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(0)
                ' For walls, the general-archive root itself is selected and only the first
                ' category, Pareti at index 0, is expanded.
                Albero.Nodes(0).Nodes(0).Expand()

            Case frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO


                Albero.Nodes(0).Nodes(chiavePAVIMENTO).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(0).Nodes(chiavePAVIMENTO).Nodes(0)
            Case frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                Albero.Nodes(0).Nodes(chiaveSOFFITTO).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(0).Nodes(chiaveSOFFITTO).Nodes(0)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                Albero.Nodes(0).Nodes(chiavePORTA).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(0).Nodes(chiavePORTA).Nodes(0)
            Case frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO
                Albero.Nodes(0).Nodes(chiaveCASSONETTO).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(0).Nodes(chiaveCASSONETTO).Nodes(0)


            Case frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
                Albero.Nodes(0).Nodes(chiaveFINESTRA).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(0).Nodes(chiaveFINESTRA).Nodes(0)


            Case frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
                ' This kind is looked up among the root nodes rather than under the general
                ' archive.
                Albero.Nodes(chiaveSTRUVSTERRENO).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(chiaveSTRUVSTERRENO).Nodes(0)

            Case frmTermolog.E_QUALE_STRUTTURA.E_PONTE
                Albero.Nodes(0).Nodes(chiavePONTE).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(0).Nodes(chiavePONTE).Nodes(0)

            Case frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA
                Albero.Nodes(0).Nodes(chiavePARETE).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(0).Nodes(chiavePARETE).Nodes(0)

            Case frmTermolog.E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE
                Albero.Nodes(0).Nodes(chiaveVETRO).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(0).Nodes(chiaveVETRO).Nodes(0)

            ' For materials, neither the scroll nor the selection is changed.
            Case frmTermolog.E_QUALE_STRUTTURA.E_MATERIALE

            ' The raw value 1000 is handled like the transparent-element case.
            Case 1000
                Albero.Nodes(0).Nodes(chiaveVETRO).EnsureVisible()
                Albero.SelectedNode = Albero.Nodes(0).Nodes(chiaveVETRO).Nodes(0)

        End Select


        ' When the search box has text, the tree is expanded by
        ' ArchivioGenerale_EspandiAlbero(False) and the selection is cleared before a new one is
        ' chosen.
        If txtCercaGenerale.Text <> "" Then
            ArchivioGenerale_EspandiAlbero(False)

            Albero.SelectedNode = Nothing
            ' Roots are scanned in order, and within each root its children. The first child that
            ' has children of its own gets its first child selected. Exit For leaves only the
            ' inner loop, so the outer check stops the scan.
            For i As Integer = 0 To Albero.Nodes.Count - 1
                For j As Integer = 0 To Albero.Nodes(i).Nodes.Count - 1
                    If Albero.Nodes(i).Nodes(j).Nodes.Count > 0 Then
                        Albero.SelectedNode = Albero.Nodes(i).Nodes(j).Nodes(0)
                        Albero.SelectedNode.EnsureVisible()
                        Exit For
                    End If
                Next
                If Albero.SelectedNode IsNot Nothing Then
                    Exit For
                End If
            Next

        Else
            ' The favourites filter follows the same first-match selection, after
            ' ArchivioGenerale_EspandiAlbero(True).
            If SoloPreferite Then
                ArchivioGenerale_EspandiAlbero(True)

                Albero.SelectedNode = Nothing

                For i As Integer = 0 To Albero.Nodes.Count - 1
                    For j As Integer = 0 To Albero.Nodes(i).Nodes.Count - 1
                        If Albero.Nodes(i).Nodes(j).Nodes.Count > 0 Then
                            Albero.SelectedNode = Albero.Nodes(i).Nodes(j).Nodes(0)
                            Albero.SelectedNode.EnsureVisible()
                            Exit For
                        End If
                    Next
                    If Albero.SelectedNode IsNot Nothing Then
                        Exit For
                    End If
                Next
            ElseIf PreservaAperture Then
                '
                ' riespandi come si deve senza piantarsi ad aspettare il grid
                '
                Dim NewEsp As List(Of String) = New List(Of String)


                ' Each saved value is looked up by name in trvStruA and expanded there. Values
                ' whose node no longer exists go into NewEsp, because removing them during the For
                ' Each would change the dictionary while it is being enumerated.
                For Each kvp As KeyValuePair(Of String, String) In pDizioAperteArch
                    If trvStruA.FindNodeByName(kvp.Value) IsNot Nothing Then
                        trvStruA.FindNodeByName(kvp.Value).Expanded = True
                    Else
                        NewEsp.Add(kvp.Value)
                    End If
                Next

                ' Each collected value is passed to Remove as a key once the enumeration has
                ' finished.
                For i As Integer = 0 To NewEsp.Count - 1
                    pDizioAperteArch.Remove(NewEsp(i))
                Next

                ' The node selected before the rebuild is looked up at any depth by its old name,
                ' then selected and scrolled into view when found.
                If KeyNodoSel <> "" Then
                    If Albero.Nodes.Find(KeyNodoSel, True).Length > 0 Then

                        Albero.SelectedNode = Albero.Nodes.Find(KeyNodoSel, True)(0)
                        Albero.SelectedNode.EnsureVisible()
                    End If
                End If
            End If
        End If

        ' EndUpdate comes before the scroll to a created item, so EnsureVisible below works on the
        ' finished tree.
        Albero.EndUpdate()
        '
        ' effettua scroll se devi mostrare creazione
        '
        If mostraCreazione Then
            ' When mostraCreazione is set, the node named chiaveCreazione is searched at any depth
            ' and selected.
            Albero.SelectedNode = Albero.Nodes.Find(chiaveCreazione, True)(0)
            If Albero.SelectedNode IsNot Nothing Then
                Dim center As Node = Albero.SelectedNode.Parent

                ' Every ancestor up to the root is expanded, so EnsureVisible can reach a node
                ' that sits inside collapsed groups.
                While center IsNot Nothing
                    center.Expand()
                    center = center.Parent
                End While

                Albero.SelectedNode.EnsureVisible()

            End If
            ' The flag is cleared, so the scroll to the created item happens only on the rebuild
            ' that follows its creation.
            mostraCreazione = False
        End If

        ' With PreservaAperture, the restored selection is scrolled into view once more after
        ' EndUpdate. Then pEsci goes back to False, ending the state set before the rebuild
        ' started.
        If PreservaAperture And Albero.SelectedNode IsNot Nothing Then
            Albero.SelectedNode.EnsureVisible()
        End If

        '
        ' ok ora puoi ridisegnare
        '
        pEsci = False

    End Sub


End Class
