Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree

Namespace HelperUserControl
''' <summary>
''' Classe contenente funzionalità e costanti per l'utilizzo avanzato delle librerie
''' devcomponents comuni a tutte le applicazioni
''' </summary>
''' <remarks></remarks>
Public Module HelperDevComponent

    ''' <summary>
    ''' CreaNodoRicorsivo marks every node it creates with this Tag.
    ''' </summary>
    Public Const TAG_NODO_PERCORSO As String = "Percorso"

    ''' <summary>
    ''' InitAdvTree registers its styles under these names, and callers refer to them by name.
    ''' </summary>
    Public Const STYLE_TREE_CELL_FAR As String = "stylefar"
    Public Const STYLE_TREE_HEAD As String = "stylehead"

#Region " GESTIONE DELLO STILE DELLA RIBBONBAR (Menù principale) "

    ''' <summary>
    ''' Definisce lo stile della parte destra della ribbon bar, con la quale si gestisce 
    ''' l'utente collegato
    ''' </summary>
    ''' <param name="bar">Ribbon bar da gestire (di solito è l'oggetto RibbonControl.RibbonBar)</param>
    ''' <remarks>
    ''' Sarebbe meglio tutto ciò venisse fatto a livello di skin, come avviene in tutto il sistema è per 
    ''' ora disponibile solo questa modalità
    ''' </remarks>
    Public Sub InitRibbonBar(ByVal bar As RibbonBar)
        ' definizione del titolo
        bar.TitleStyle.BackColor = Color.FromArgb(237, 242, 235)
        ' Both gradient ends are the same color, so the title is drawn flat.
        bar.TitleStyle.BackColor2 = Color.FromArgb(237, 242, 235)
        bar.TitleStyle.TextAlignment = eStyleTextAlignment.Center
        bar.TitleStyle.TextColor = Color.Gray
    End Sub
#End Region

#Region " GESTIONE DI UN BUTTONITEM "

    ''' <summary>
    ''' Imposta un tip per un buttonitem (per ora non è possibile farlo)
    ''' </summary>
    ''' <param name="bottone">ButtonItem su cui agire (tipicamente su di un RibbonTabItem)</param>
    ''' <param name="testo">Testo da inserire nel tip</param>
    ''' <remarks></remarks>
    Public Sub SetToolTip(ByVal bottone As ButtonItem, ByVal testo As String)
        Dim ToolBar As New System.Windows.Forms.ToolTip
        ToolBar.BackColor = Color.White
        ToolBar.IsBalloon = False
        ToolBar.UseAnimation = False
        ToolBar.UseFading = False
        bottone.Tooltip = testo
    End Sub

#End Region

#Region " GESTIONE DI ADVTREE "

    ''' <summary>
    ''' Inizializza un albero che contiene informazioni Gerarchiche
    ''' </summary>
    ''' <param name="Albero">Controllo Albero su cui agire</param>
    ''' <remarks>
    ''' Supporta gli Advtree definendo tutti gli stili necessari all'utilizzo
    ''' </remarks>
    Public Sub InitAdvTree(ByVal Albero As DevComponents.AdvTree.AdvTree)
        ' Imposto lo stile relativo alla colonna di destra contenente il dato riassuntivo
        ' e lo applico come stile a tutte le celle del controllo
        On Error Resume Next
        Dim stileRight As New ElementStyle
        stileRight.Name = STYLE_TREE_CELL_FAR
        stileRight.TextAlignment = eStyleTextAlignment.Far
        ' The style is only registered. A cell uses it only when it references
        ' STYLE_TREE_CELL_FAR.
        Albero.Styles.Add(stileRight)

        ' Definisce la formattazione dell'albero
        Albero.BackColor = Color.White
        Albero.BackgroundStyle.BackColor = Color.White
        Albero.BackgroundStyle.BackColor2 = Color.White

        ' Imposta lo stile relativo all'intestazione (righe 0 dell'albero)
        Dim styleht As New ElementStyle
        styleht.Name = STYLE_TREE_HEAD
        styleht.BackColor = Color.White
        styleht.BackColor2 = Color.White
        styleht.TextColor = Color.Gray
        styleht.TextAlignment = eStyleTextAlignment.Center
        styleht.BorderBottom = eStyleBorderType.Solid
        styleht.BorderBottomColor = Color.FromArgb(224, 224, 224)
        styleht.BorderBottomWidth = 1
        styleht.Font = New Font("Tahoma", 8, FontStyle.Bold)
        styleht.TextLineAlignment = eStyleTextAlignment.Center
        styleht.PaddingBottom = 5
        styleht.PaddingTop = 5
        Albero.Styles.Add(styleht)
        ' One ElementStyle instance serves both the column headers and the column background, so
        ' changing it affects both.
        Albero.ColumnStyleNormal = styleht
        Albero.ColumnsBackgroundStyle = styleht

        ' Modifica degli oggetti connettori
        If Albero.NodesConnector IsNot Nothing Then
            Albero.NodesConnector.ConnectorType = eNodeConnectorType.Line
            Albero.NodesConnector.DashStyle = Drawing2D.DashStyle.Solid
            Albero.NodesConnector.LineColor = Color.Silver
            Albero.NodesConnector.LineWidth = 1
        End If

        ' Linee di separazione
        Albero.GridRowLines = True
        Albero.GridLinesColor = Color.FromArgb(236, 236, 236)
        Albero.ExpandButtonType = eExpandButtonType.Triangle
        Albero.ExpandBackColor = Color.Gray

    End Sub

#Region " Gestione utility della strutura ad albero "

    ''' <summary>
    ''' Restituisce un nodo inserito al fono della collLezione in base al suo percorso
    ''' </summary>
    ''' <param name="collection">collection Contenente</param>
    ''' <param name="percorso">Percorso da utilizzare per la verifica</param>
    ''' <param name="bold">True se on</param>
    ''' <param name="imageIndex">Indice immagine (default non inserita)</param>
    ''' <param name="imageExpandIndex">Indice immagine Expand (default non inserita)</param>
    ''' <returns>Nodo richiesto</returns>
    ''' <remarks>
    ''' Questo metodo verifica se il percorso richiesto come parametro è già stato inserito nell'albero
    ''' se non è stato ancora generato, chiama una funzione ricorsiva che procede a creare tutti i 
    ''' sotto elementi necessari a completare il percorso. Se non è stato generato il nodo completo,
    ''' lo crea e lo inserisce in coda al controll Px.tree.TreeControl richiesto
    ''' </remarks>
    Public Function GetNodoPercorso(ByRef collection As NodeCollection, ByVal percorso As String, Optional ByVal bold As Boolean = True, Optional ByVal imageIndex As Integer = -1, Optional ByVal imageExpandIndex As Integer = -1) As Node
        ' verifica se esiste solo l'elemento finale
        Dim nodi() As Node = collection.Find(percorso, True)
        ' se non è stato creato, lo costruisce ricorsivamente
        If nodi Is Nothing OrElse nodi.Length = 0 Then
            'Ricavo gli elementi del percorso
            Dim etichette() As String = percorso.Split(New Char() {"\"c})
            ' Costruisce e restituisce l'oggetto controllo (FIGLIO ROOT)
            Return CreaNodoRicorsivo(collection, etichette, 0, bold, imageIndex, imageExpandIndex)
        Else
            ' Restituisce l'oggetto controllo trovato
            Return nodi(0)
        End If
    End Function


    ''' <summary>
    ''' Crea ricorsivamente una catena di nodi a partire dalla radice (o un nodo iniziale)
    ''' </summary>
    ''' <param name="collection"></param>
    ''' <param name="percorso">left ~ right per ogni elemento occupato</param>
    ''' <param name="indice">indice dell'ultimo elemento aggiunto</param>
    ''' <returns></returns>
    ''' <remarks>ATTENZIONE IL CONFINE DEL PERCORSO DEVE ESSERE VALIDATO A MONTE</remarks>
    Public Function CreaNodoRicorsivo(ByRef collection As NodeCollection, ByVal percorso() As String, Optional ByVal indice As Integer = 0, Optional ByVal bold As Boolean = True, Optional ByVal imageIndex As Integer = -1, Optional ByVal imageExpandIndex As Integer = -1) As Node
        ' verifica se l'elemento esiste già all'interno del percorso
        If indice >= percorso.Length Then Return Nothing
        ' Recursion ends one level past the last label. There it returns Nothing, which makes the
        ' caller return its own node. At each level the key covers the labels up to that level, so
        ' existing branches are reused rather than duplicated.
        Dim etichetteRicerca(indice) As String
        Array.Copy(percorso, etichetteRicerca, indice + 1)
        Dim keyNodo As String = String.Join("\", etichetteRicerca)
        Dim nodiRadice() As Node = collection.Find(keyNodo, True)
        ' aggiunge tutti gli elementi del percorso non costruiti
        If nodiRadice Is Nothing OrElse nodiRadice.Length = 0 Then
            ' definisce il nuovo nodo
            Dim nuovoRamo As New Node
            nuovoRamo.Tag = TAG_NODO_PERCORSO
            ' The Name holds the level key used by Find, and Text holds only the label of that
            ' level.
            nuovoRamo.Name = keyNodo
            nuovoRamo.Text = CStr(percorso.GetValue(indice))
            If bold Then
                ' The bold font copies the name and size from the tree owning the parent node.
                ' With bold True, the collection must belong to a node already inside a tree.
                nuovoRamo.Style.Font = New Font(collection.ParentNode.TreeControl.Font.Name, collection.ParentNode.TreeControl.Font.Size, FontStyle.Bold)
            End If
            ' The default of -1 leaves the node's image untouched. The same applies to the
            ' expanded image below.
            If imageIndex >= 0 Then
                nuovoRamo.ImageIndex = imageIndex
            End If
            If imageExpandIndex >= 0 Then
                nuovoRamo.ImageExpandedIndex = imageExpandIndex
            End If
            ' lo aggiunge alla collection
            collection.Add(nuovoRamo)
            ' Ricorsivamente cerca la strada giusta (in realtà se cerca al livello successivo non dovrebbe trovare nulla)
            Dim nodoRitorno As Node = CreaNodoRicorsivo(nuovoRamo.Nodes, percorso, indice + 1, bold, imageIndex, imageExpandIndex)
            ' Se non c'è nessun percorso valido o non è stato processato nulla restituisce l'oggetto corrente
            If nodoRitorno Is Nothing Then Return nuovoRamo
            ' Il percorso valido è quello restituito dalla funzione ricorsiva 
            Return nodoRitorno
        Else
            ' Lo inserisce nell'ultimo ramo trovato, 
            Dim nodoRitorno As Node = CreaNodoRicorsivo(nodiRadice(0).Nodes, percorso, indice + 1, bold, imageIndex, imageExpandIndex)
            ' Se non c'è nessun percorso valido o non è stato processato nulla restituisce l'oggetto corrente
            If nodoRitorno Is Nothing Then Return nodiRadice(0)
            ' Il percorso valido è quello restituito dalla funzione ricorsiva 
            Return nodoRitorno
        End If
    End Function

#End Region

#End Region


#Region " GESTIONE DI EXPANDABLE "

    ''' <summary>
    ''' Inizializza un controllo expandable
    ''' </summary>
    ''' <param name="controllo"></param>
    ''' <remarks></remarks>
    Public Sub initExpandable(ByVal controllo As ExpandablePanel, Optional espandi As Boolean = True)
        ' A failing step is skipped, so ResumeLayout at the end is always reached after
        ' SuspendLayout.
        On Error Resume Next
        controllo.SuspendLayout()
        controllo.TitleStyle.Font = controllo.Font
        controllo.TitleStyle.BackColor1.Color = Color.White
        controllo.TitleStyle.BackColor2.Color = Color.White
        controllo.TitleStyle.Border = eBorderType.SingleLine
        controllo.TitleStyle.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        controllo.TitleStyle.BorderColor.Color = Color.FromArgb(146, 187, 142)
        controllo.TitleStyle.Alignment = StringAlignment.Near
        controllo.TitleStyle.ForeColor.Color = Color.FromArgb(32, 32, 32)

        controllo.Style.BackColor1.Color = Color.White
        controllo.Style.BackColor2.Color = Color.White

        controllo.ButtonImageCollapse = My.Resources.chiuso_16
        controllo.ButtonImageExpand = My.Resources.aperto_16

        'Spazio per il testo disponibile
        controllo.TitleHeight = 20
        ' Zero means the panel expands and collapses at once, without animation.
        controllo.AnimationTime = 0

        controllo.ExpandOnTitleClick = True
        controllo.Style.BackColor1.Color = Color.White
        controllo.Style.Border = eBorderType.None
        controllo.Style.BorderColor.ColorSchemePart = eColorSchemePart.PanelBorder
        controllo.Style.ForeColor.ColorSchemePart = eColorSchemePart.PanelText

        controllo.HideControlsWhenCollapsed = False
        controllo.Padding = New System.Windows.Forms.Padding(1)
        ' Expanded is set after the styling, so the first layout uses the final title height and
        ' padding.
        controllo.Expanded = espandi

        ' toglie gli spazi dai titoli 
        controllo.TitleText = controllo.TitleText.Trim
        controllo.ExpandButtonAlignment = eTitleButtonAlignment.Left

        controllo.ResumeLayout()

    End Sub



#End Region

End Module
End Namespace
