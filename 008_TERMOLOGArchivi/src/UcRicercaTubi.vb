' Shows pipes in a three-level tree: material, then series, then pipe. With no search text, every
' material in the enum becomes a root node, and materials that have pipes get a "-" placeholder
' child. Their pipes load only when the node is expanded. With search text, every material is
' filled at once, the tree is expanded and the first pipe is selected. RicercaNodi stores the last
' search text and order in fields, so later expansions load with the same filter and sort. Only
' pipe nodes carry a database ID, and selecting one enables the toolbar actions.
Imports TERMOLOG.Archivi.Elementi.Tubo
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti
Imports LogWriter = TERMOLOG.Strumenti.LogWriter
Imports RensaTra.Libreria
Imports RensaTra.SearchAndEdit

Public Class UcRicercaTubi
    Inherits SearchControlTree

    ''' <summary>
    ''' Each node's Tag holds one of these values, and the ID lookups, expansion and selection logic
    ''' all branch on it.
    ''' </summary>
    Private Enum TagNodi
        Materiale
        Serie
        Tubo
    End Enum

    Private nomeDb As String

    ''' <summary>
    ''' Set by RicercaNodi and read by MostraTubiPerMateriale, so nodes loaded on expansion use the
    ''' filter and order of the last search.
    ''' </summary>
    Private ultimaRicercaOrdine As String = ""
    Private ultimaRicercaPreferiti As Boolean = False
    Private ultimaRicercaCampo As String = ""

    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ' ***

        If (Not Me.DesignMode) Then

            ' Left as Nothing in design mode.
            nomeDb = Strumenti.Programma.Nome_db

            'Gestione bottoni toolbar
            MyBase.PreferitiVisible = False
            MyBase.DettaglioVisible = False
        End If

    End Sub

    Public Overrides Function GetVisibilitaBottoni() As System.Collections.Generic.Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        ' Dictionary.Add throws if the base already contains any of these keys.
        GetVisibilitaBottoni = MyBase.GetVisibilitaBottoni()
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.MENU_AZIONI, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.MENU_STAMPA, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.TASTO_DETTAGLIO, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.TASTO_ELIMINA, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.TASTO_MODIFICA, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.TASTO_NUOVO, True)
    End Function

    '****************************************
    '****************************************
    '    Metodi derivati
    '****************************************
    '****************************************

    '**************************************************
    '        Inizializzazione delle combo
    '**************************************************

    Protected Overrides Sub InitComboOrdine(comboItemsCollection As ComboBox.ObjectCollection)

        ' Index 0 maps to the "nome" order in RicercaNodi; any other index maps to "diametro
        ' interno".
        comboItemsCollection.Add("Nome")
        comboItemsCollection.Add("Diametro interno")

    End Sub

    '**************************************************
    '        Inizializzazione dell'albero
    '**************************************************

    Protected Overrides Sub InitColonneAlbero(ByRef Colonne As ColumnHeaderCollection)

        Dim Colonna As ColumnHeader

        Colonna = New ColumnHeader
        Colonna.Text = "Nome"
        Colonne.Add(Colonna)

        Colonna = New ColumnHeader
        Colonna.Text = "Produttore"
        Colonna.Width.Absolute = 80
        Colonne.Add(Colonna)

        Colonna = New ColumnHeader
        Colonna.Text = "D. nominale"
        Colonna.Width.Absolute = 70
        Colonne.Add(Colonna)

        Colonna = New ColumnHeader
        Colonna.Text = "D. interno"
        Colonna.Width.Absolute = 70
        Colonne.Add(Colonna)

        Colonna = New ColumnHeader
        Colonna.Text = "Spessore"
        Colonna.Width.Absolute = 70
        Colonne.Add(Colonna)

        Colonna = New ColumnHeader
        Colonna.Text = "Filettatura"
        Colonna.Width.Absolute = 70
        Colonne.Add(Colonna)

        ' The first column takes what the five fixed columns leave (80 + 4 × 70 = 360), minus the
        ' scrollbar and a 30 pixel margin, e.g. 800 - 17 - 30 - 360 = 393.
        Colonne(0).Width.Absolute = Colonne(0).AdvTree.Width - SystemInformation.VerticalScrollBarWidth - 30 - 360

        TreeRicerca.Font = Strumenti.Programma.fontNuovo

    End Sub


    '************************************************************
    '        Ritorna alcuni dati sul nodo visuallizato 
    '        in base ai motodi utilizzati
    '************************************************************


    Protected Overrides Function GetIDElementoNodo(nodo As Node) As Integer

        ' Only pipe nodes have a numeric Name (IDTubo). Material and series nodes return -1, as
        ' does Nothing.
        If (nodo IsNot Nothing AndAlso nodo.Tag = TagNodi.Tubo) Then
            Return CInt(nodo.Name)
        End If

        Return -1

    End Function

    Protected Overrides Function GetDataRowElementoNodo(nodo As Node) As DataRow

        If (nodo IsNot Nothing AndAlso nodo.Tag = TagNodi.Tubo) Then
            ' The pipe ID is passed as the node's Name text.
            Return ArchivioGenerale.DATubi.GetTubo(nomeDb, nodo.Name)
        End If

        Return Nothing

    End Function

    '**************************************************
    '        Popola inizialmente l'albero
    '**************************************************

    Protected Overrides Sub RicercaNodi(ByRef nodesCollection As NodeCollection, Optional campoRicerca As String = "", Optional mostraPreferiti As Boolean = False, Optional ordineIndex As Integer = -1)

        ' Stored before loading, because MostraTubiPerMateriale reads these fields rather than
        ' taking parameters.
        Me.ultimaRicercaCampo = campoRicerca
        Me.ultimaRicercaPreferiti = mostraPreferiti
        ' Only index 0 selects "nome"; the default -1 also falls to "diametro interno".
        Me.ultimaRicercaOrdine = IIf(ordineIndex = 0, "nome", "diametro interno")

        ' With no text, pipes are not loaded now; each material waits for its expansion.
        If String.IsNullOrEmpty(campoRicerca) Then
            'Mostra solo i materiali con collegato SOLO UN '-' , cosi' compare la freccina per mostrare le serie
            MostraMateriali(nodesCollection, "")

            ' Nothing is selected yet, so the actions stay disabled.
            Me.AbilitaBottoni(False)
        Else
            'Fa la ricerca per CampoRicerca
            MostraMateriali(nodesCollection, campoRicerca)

            'Se c'e' il parametro Materiale 
            'Ma in realtà dovrebbe essre in linea col resto poichè ha il tag Materiale

            For Each nodo As Node In nodesCollection
                ' With search text, each material's series and pipes are loaded immediately, using
                ' the text stored above.
                MostraTubiPerMateriale(nodo)
            Next

            ' True when any root node has a child.
            If HaAlmenoUnNodo(nodesCollection) Then
                'E' possibile solo espandere e 
                Me.TreeRicerca.ExpandAll()
                'selezionare il primo item visibile
                Me.TreeRicerca.SelectedNode = GetPrimoNodoVisibile(nodesCollection)
                'quindi, solo in questo possono essere abilitati i bottoni
                Me.AbilitaBottoni(True)
            Else
                Me.AbilitaBottoni(False)
            End If


        End If
    End Sub

    '**************************************************
    '        Si espande il nodo
    '**************************************************

    Protected Overrides Function OnBeforeExpandNode(nodo As Node) As Boolean

        ' The Tag holds a TagNodi value set when the node was created.
        Select Case nodo.Tag

            Case TagNodi.Materiale
                'genero il pulsante + , in alternativa metto un item "in costruzione"
                If nodo.Nodes.Count > 0 AndAlso nodo.Nodes(0).Text = "-" Then
                    ' The placeholder is removed before the real children are added. After the
                    ' first load the first child is a series, so later expansions do not load
                    ' again.
                    nodo.Nodes.Clear()
                    MostraTubiPerMateriale(nodo)
                End If

            Case TagNodi.Serie
                'Nulla

            Case TagNodi.Tubo
                'Genero riferimenti su menu contestuale, ma al momento nulla

        End Select

    End Function

    Protected Overrides Sub OnAfterNodeSelect(nodo As Node)

        ' Only a pipe node enables the actions; a material, a series or no selection disables
        ' them.
        Dim hasSelectedObject As Boolean = nodo IsNot Nothing AndAlso nodo.Tag = TagNodi.Tubo
        AbilitaBottoni(hasSelectedObject)

    End Sub

    Public Overrides Sub Elimina()

        Cursor.Current = Cursors.WaitCursor
        Try
            'recupero il gruppo selezionato
            DATubi.Delete(nomeDb, GetIDElementoSelezionato)

        Catch ex As Exception
            ' Unlike the series control, this rethrows after logging, so the caller sees the
            ' failure. Finally still resets the cursor.
            LogWriter.Log.WriteException(ex)
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    '**************************************************
    '        VISUALIZZA TUTTI I TUBI a partire
    '        dal materiale 
    '**************************************************

    Private Sub MostraMateriali(ByRef nodesCollection As NodeCollection, Optional campoRicerca As String = "")

        ' Any failing statement is skipped and execution continues, so a data row whose material
        ' node lookup fails adds no placeholder.
        On Error Resume Next

        ' One root per enum value, created whether or not it has matching pipes.
        Dim vals As Array = System.Enum.GetValues(GetType(MaterialeTubo))
        Dim nodoF As Node
        For Each materiale As MaterialeTubo In vals
            nodoF = New Node()
            nodoF.Tag = TagNodi.Materiale
            Dim materialeEnumValue = CInt(materiale)
            ' The name encodes the enum value, e.g. 2 gives "Materiale2". MostraTubiPerMateriale
            ' strips the prefix to recover the ID, and the rows below find nodes by this name.
            nodoF.Name = String.Format("Materiale{0}", materialeEnumValue)
            nodoF.Text = materiale.ToString()
            nodoF.ImageIndex = 0
            nodoF.ImageExpandedIndex = 1
            nodesCollection.Add(nodoF)

        Next

        ' Only materials returned here get a placeholder and so show an expand arrow.
        Dim materiali As DataTable = ArchivioGenerale.DATubi.GetMaterialiTubiRicerca(nomeDb, campoRicerca)

        For Each datarow As DataRow In materiali.Rows
            Dim materialeNodo As String = String.Format("Materiale{0}", datarow("Materiale"))
            nodoF = nodesCollection.Find(materialeNodo, False)(0)
            ' The "-" text is what OnBeforeExpandNode checks before loading the real children.
            nodoF.Nodes.Add(New Node("-"))
        Next


    End Sub

    Private Sub MostraTubiPerMateriale(ByRef nodoTipo As Node)

        ' On error, control jumps to the log label; nodes added before the failure stay in the
        ' tree.
        On Error GoTo ErroreCaricamento

        ' Only material nodes are filled; other nodes and Nothing return at once.
        If (nodoTipo Is Nothing OrElse nodoTipo.Tag <> TagNodi.Materiale) Then
            Exit Sub
        End If

        ' Reverses the name format, e.g. "Materiale2" gives 2.
        Dim idMateriale As Integer = CInt(nodoTipo.Name.Replace("Materiale", ""))

        ' Uses the stored text and order, so a material expanded later matches the last search.
        Dim tubi As DataTable = ArchivioGenerale.DATubi.GetTubiRicercaPerMateriale(nomeDb, idMateriale, Me.ultimaRicercaCampo, Me.ultimaRicercaOrdine)

        Dim nodoFiglio, nodoSerie As Node

        For Each tuborow As DataRow In tubi.Rows

            nodoFiglio = New Node
            nodoFiglio.Tag = TagNodi.Tubo
            nodoFiglio.Name = tuborow("IDTubo") 'cTubo.ID
            nodoFiglio.Text = tuborow("Nome") 'cTubo.Nome
            ' Producer ID "0" shows "Normativa" in place of a producer name.
            If (tuborow("IDProduttore").ToString = "0") Then
                nodoFiglio.Cells.Add(New Cell("Normativa"))
            Else
                nodoFiglio.Cells.Add(New Cell(tuborow("Produttore")))
            End If
            ' The four measurement cells use the tree's "stylefar" style.
            nodoFiglio.Cells.Add(New Cell(tuborow("DiametroNominale"), TreeRicerca.Styles("stylefar")))
            nodoFiglio.Cells.Add(New Cell(tuborow("DiametroInterno"), TreeRicerca.Styles("stylefar")))
            nodoFiglio.Cells.Add(New Cell(tuborow("Spessore"), TreeRicerca.Styles("stylefar")))
            nodoFiglio.Cells.Add(New Cell(tuborow("Filettatura"), TreeRicerca.Styles("stylefar")))
            nodoFiglio.ImageIndex = 2

            'Recupero la serie di appartenenza del tubo.
            'Qui se cè già il nodo, lo aggancio ad esso, altrimenti devo crearlo
            Dim nomeSerie As String = String.Format("Serie-{0}-{1}", idMateriale, tuborow("IDSerie"))
            ' The key includes the material ID, e.g. material 2 and series 7 give "Serie-2-7". The
            ' first pipe of a series creates its node, and later pipes of that series attach to
            ' it.
            Dim nodiTrovati As Node() = nodoTipo.Nodes.Find(nomeSerie, False)
            If nodiTrovati Is Nothing OrElse nodiTrovati.Length = 0 Then
                nodoSerie = New Node
                nodoSerie.Tag = TagNodi.Serie
                nodoSerie.Name = nomeSerie
                nodoSerie.Text = tuborow("DescrizioneSerie")
                nodoSerie.ImageIndex = 0
                nodoSerie.ImageExpandedIndex = 1
                nodoTipo.Nodes.Add(nodoSerie)
            Else
                nodoSerie = nodiTrovati(0)
            End If
            nodoSerie.Nodes.Add(nodoFiglio)

        Next

        ' Leaves before the label so a normal run does not log an error.
        Exit Sub

ErroreCaricamento:
        LogWriter.Log.WriteException(Err.GetException())

    End Sub

    '**************************************************
    '        ABILITAZIONE DEI BOTTONI nella toolbar
    '**************************************************

    Private Sub AbilitaBottoni(enable As Boolean)

        ' Only these three buttons are toggled; detail, edit and new are left as they are.
        MyBase.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.MENU_AZIONI, enable)
        MyBase.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.MENU_STAMPA, enable)
        MyBase.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.TASTO_ELIMINA, enable)

    End Sub

    Private Function HaAlmenoUnNodo(nodesCollection As NodeCollection) As Boolean

        Try
            ' A root with a child is either a material with a placeholder or one with loaded
            ' series.
            For Each nodoRadice As Node In nodesCollection
                If nodoRadice.Nodes.Count > 0 Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try

    End Function


    'TRASFORMAZIONE DA PRIMO NODO PADRE
    'PESSIMA SOPRATTUTTO NELLA CHIAMATA DELLA FUNZIONE LOCATE

    Private Function GetPrimoNodoVisibile(nodesCollection As NodeCollection) As Node

        Try
            For Each nodoRadice As Node In nodesCollection
                If nodoRadice.Nodes.Count > 0 Then
                    ' Takes the first child of the first child of the first root that has
                    ' children, normally the first pipe of its first series. If that level is
                    ' missing, the exception is logged and Nothing is returned.
                    Return nodoRadice.Nodes(0).Nodes(0)
                End If
            Next
            Return Nothing
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return Nothing
        End Try

    End Function


End Class
