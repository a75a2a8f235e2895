' Shows the town archive as a tree inside a search-and-edit host control. With no search text it
' lists the regions plus a world node, and their children are loaded only when a node is first
' expanded. With search text it builds the matching foreign and Italian towns in one pass. Italian
' towns sit under region and province nodes, and foreign ones under the world node and their
' nation. Each town node carries its ID in Name and TagNodi.Comune in Tag, which
' GetIDElementoNodo, selection handling and the toolbar commands rely on. The new, delete and
' print commands query or change the database named by nomeDb.
Imports RensaTra.SearchAndEdit
Imports System.IO
Imports DevComponents.AdvTree
Imports TERMOLOG
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar

Namespace Comune
Public Class UcRicercaComune
    Inherits SearchControlTree
    ''' <summary>
    ''' Database name, read in the constructor and passed to every query below; it stays unset in
    ''' design mode.
    ''' </summary>
    Dim nomeDb As String
    ''' <summary>
    ''' Kind of a tree node, kept in its Tag; only Comune nodes map to a town ID, and the other
    ''' kinds are grouping levels.
    ''' </summary>
    Private Enum TagNodi
        Regione
        Provincia
        Comune
        Mondo
        Nazione
    End Enum
    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        If DesignMode = False Then
            ' Set only at run time, so the designer never reads program settings; the base
            ' control's preferences, ordering and detail panel are hidden.
            nomeDb = Programma.Nome_db
            MyBase.PreferitiVisible = False
            MyBase.OrdinaVisible = False
            MyBase.DettaglioVisible = False
        End If

    End Sub

    ''' <summary>
    ''' Shared by all instances, so one cached lookup table serves every town search until
    ''' RicercaLookup reloads it.
    ''' </summary>
    Private Shared DTLookup As DataTable
    ''' <summary>
    ''' Adds this control's toolbar buttons to those set by the base class; Dictionary.Add throws if
    ''' the base already holds one of these keys.
    ''' </summary>
    Public Overrides Function GetVisibilitaBottoni() As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        Dim oBtnVisibili As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean) = MyBase.GetVisibilitaBottoni()
        oBtnVisibili.Add(UcSearchAndEdit.BottoniToolbar.BtnEliminaElemento, True)
        oBtnVisibili.Add(UcSearchAndEdit.BottoniToolbar.BtnEditDettaglio, True)
        oBtnVisibili.Add(UcSearchAndEdit.BottoniToolbar.BtnRefresh, True)
        oBtnVisibili.Add(UcSearchAndEdit.BottoniToolbar.BtnApriSchedaEliminaRicerca, True)
        oBtnVisibili.Add(UcSearchAndEdit.BottoniToolbar.BtnNuovo, True)
        oBtnVisibili.Add(UcSearchAndEdit.BottoniToolbar.BtnImportaDatiClimaticiOrari, True)
        oBtnVisibili.Add(UcSearchAndEdit.BottoniToolbar.BtnStampaElemento, True)
        Return oBtnVisibili

    End Function

    ''' <summary>
    ''' Seven columns. Their order must match the cells added to town nodes in the Mostra methods:
    ''' cell 0 is the node text, and cells 1 to 6 hold CAP, zone, heating period, degree days,
    ''' height and Trif.
    ''' </summary>
    Protected Overrides Sub InitColonneAlbero(ByRef Colonne As DevComponents.AdvTree.ColumnHeaderCollection)
        Dim col As New ColumnHeader
        col.Text = My.Resources.Resources.Comune
        Colonne.Add(col)
        col = New ColumnHeader
        col.Text = My.Resources.Resources.CAP
        col.Width.Absolute = 70
        Colonne.Add(col)
        col = New ColumnHeader
        col.Text = My.Resources.Resources.Zona
        col.Width.Absolute = 70
        Colonne.Add(col)

        col = New ColumnHeader
        col.Text = "Periodo riscaldamento"
        col.Width.Absolute = 140
        Colonne.Add(col)

        col = New ColumnHeader
        col.Text = My.Resources.Resources.Gradi_Giorno
        col.Width.Absolute = 100
        Colonne.Add(col)

        col = New ColumnHeader
        col.Text = My.Resources.Resources.Altezza
        col.Width.Absolute = 70
        Colonne.Add(col)

        col = New ColumnHeader
        col.Text = My.Resources.Resources.Trif
        col.Width.Absolute = 70
        Colonne.Add(col)


        ' The town name column takes the width left over by the fixed-width columns.
        Colonne.Item(0).StretchToFill = True


    End Sub

    ''' <summary>
    ''' Returns the town ID parsed from the node Name, or -1 for grouping nodes and for Nothing;
    ''' Stampa treats any value not above zero as no selection.
    ''' </summary>
    Protected Overrides Function GetIDElementoNodo(ByVal nodo As DevComponents.AdvTree.Node) As Integer
        If nodo IsNot Nothing AndAlso nodo.Tag = TagNodi.Comune Then

            Return CType(nodo.Name, Integer)
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Reads the row fresh from the database on each call, not from the tree cells, so it includes
    ''' fields such as Protetto and GUID that the tree does not show.
    ''' </summary>
    Protected Overrides Function GetDataRowElementoNodo(ByVal nodo As DevComponents.AdvTree.Node) As System.Data.DataRow
        If nodo IsNot Nothing AndAlso nodo.Tag = TagNodi.Comune Then

            Return TERMOLOG.Archivi.ArchivioGenerale.DAComune.GetComuneFromID(nomeDb, CType(nodo.Name, Integer))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Empty text gives the browse tree with lazily loaded regions and no town selected, so the
    ''' item buttons stay disabled.
    ''' </summary>
    Protected Overrides Sub RicercaNodi(ByRef nodesCollection As DevComponents.AdvTree.NodeCollection, Optional ByVal campoRicerca As String = "", Optional ByVal mostraPreferiti As Boolean = False, Optional ByVal ordineIndex As Integer = -1)

        If String.IsNullOrEmpty(campoRicerca) Then
            MostraRegioni(nodesCollection)
            AbilitaBottoni(False)
        Else
            ' Foreign towns are added first, so when any match, the world node is the first root.
            ' Both calls share one collection and reuse parent nodes already present.
            MostraCittàMondo(nodesCollection, ControlliStringhe.controlloStringaDaRegistrare(campoRicerca, False))
            MostraCittà(nodesCollection, ControlliStringhe.controlloStringaDaRegistrare(campoRicerca, False))

            If nodesCollection.Count > 0 Then
                Me.TreeRicerca.ExpandAll()
                ' Every root built by a search has two levels below it, nation under the world
                ' node or province under a region, so the third level is always a town; this picks
                ' the first town of the first root.
                Me.TreeRicerca.SelectedNode = nodesCollection.Item(0).Nodes.Item(0).Nodes.Item(0)
                AbilitaBottoni(True)
            Else
                AbilitaBottoni(False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lazy loading: a node whose first child is the "-" placeholder loses that child and gets its
    ''' real children on first expansion. Nodes built by a search have real children, so they are
    ''' left alone. The method always returns False.
    ''' </summary>
    Protected Overrides Function OnBeforeExpandNode(ByVal nodo As DevComponents.AdvTree.Node) As Boolean

        Select Case nodo.Tag

            Case TagNodi.Mondo
                If nodo.Nodes.Count > 0 Then
                    If nodo.Nodes(0).Text = "-" Then
                        nodo.Nodes.Clear()
                        MostraNazioni(nodo)
                    End If
                End If

            Case TagNodi.Nazione
                If nodo.Nodes.Count > 0 Then
                    If nodo.Nodes(0).Text = "-" Then
                        nodo.Nodes.Clear()
                        MostraCittàMondo(nodo)
                    End If
                End If

            Case TagNodi.Regione

                If nodo.Nodes.Count > 0 Then
                    If nodo.Nodes(0).Text = "-" Then
                        nodo.Nodes.Clear()
                        MostraProvincie(nodo)
                    End If
                End If

            Case TagNodi.Provincia

                If nodo.Nodes.Count > 0 Then
                    If nodo.Nodes(0).Text = "-" Then
                        nodo.Nodes.Clear()
                        MostraCittà(nodo)
                    End If
                End If

            ' Town nodes are leaves and need no loading.
            Case TagNodi.Comune

        End Select

        Return False
    End Function

    ''' <summary>
    ''' The buttons are enabled first and then editing is turned off for protected towns. Reversing
    ''' these two steps would enable editing again. The town is looked up by its ID, not by its
    ''' displayed name.
    ''' </summary>
    Protected Overrides Sub OnAfterNodeSelect(ByVal nodo As DevComponents.AdvTree.Node)

        If nodo Is Nothing Then Exit Sub
        If nodo.Tag = TagNodi.Comune Then
            AbilitaBottoni(True)
            Dim AAA As New TERMOLOG.Archivi.Elementi.Comune
            AAA.RetrieveFromDbSqlCE(GetIDElementoNodo(nodo), nomeDb)

            If AAA.Protetto Then
                MyBase.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.BtnEditDettaglio, False)
            End If
        Else
            ' Grouping nodes have no town, so the item buttons are disabled and the detail panel
            ' is hidden.
            AbilitaBottoni(False)
            MyBase.HidePannelloDettaglio()
        End If

    End Sub

    Public Overrides Sub EseguiComando(ByVal bottone As RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar, ByRef gestito As Boolean)
        ' The base class runs first; this override then sets gestito only for BtnNuovo.
        MyBase.EseguiComando(bottone, gestito)

        Select Case bottone
            Case UcSearchAndEdit.BottoniToolbar.BtnNuovo
                ' Marked handled before the dialog opens, so a cancelled dialog still reports the
                ' command as handled. Only the plain new-town choice sets it back to False,
                ' leaving that case to the caller.
                gestito = True
                Using dialog As New frmNuovoComuneScelta
                    If dialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then


                        If dialog.ComuneNuovo Then
                            'Pulsante nuovo
                            gestito = False
                        ElseIf dialog.ComuneNuovoDaEsistente Then
                            'Pulsante new da riferimento
                            NuovoDaRiferimento()
                        ElseIf dialog.ComuneNuovoDaEPW Then
                            'Pulsante new da EPW
                            NuovoDaEPW()
                        End If
                    End If
                End Using
        End Select

    End Sub

    ''' <summary>
    ''' Creates a town from an existing one through its dialog. It then sets the search to the new
    ''' name, reloads, and selects the new node by ID.
    ''' </summary>
    Private Sub NuovoDaRiferimento()
        Try

            Using form As New frmNuovoComuneDaRiferimento("")
                If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    Dim comuneCreato As Archivi.Elementi.Comune = form.ComuneCreato

                    ' The search text is set before Reload, so the tree is rebuilt around the new
                    ' town's name before GetNodo looks the node up by ID.
                    Me.SetTextRicerca(comuneCreato.Nome)
                    Me.Reload()
                    Dim nodoElementoCreato As DevComponents.AdvTree.Node = GetNodo(comuneCreato.ID)


                    If nodoElementoCreato IsNot Nothing Then
                        ' The selection is changed only when another ID is selected, so an already
                        ' selected node is not selected again.
                        If GetIDElementoSelezionato() <> comuneCreato.ID Then
                            Me.TreeRicerca.SelectedNode = nodoElementoCreato
                        End If
                    End If
                End If
            End Using
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the town editor in hourly-climate-data import mode for a new record (ID -1); on OK,
    ''' the new ID comes from form.IDElemento.
    ''' </summary>
    Private Sub NuovoDaEPW()
        Try
            Dim titoloFinestra As String = "Nuovo comune da file EPW"
            Using form As New FormEdit(titoloFinestra, New ArchiviUI.Comune.UcEditComune() With {.ModalitaImportazioneDatiClimaticiOrari = True}, -1)
                If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    Dim comuneCreato As New Archivi.Elementi.Comune
                    ' The search text changes only if the new record can be read back; the reload
                    ' and the node lookup run either way.
                    If comuneCreato.RetrieveFromDbSqlCE(form.IDElemento, nomeDb) Then
                        Me.SetTextRicerca(comuneCreato.Nome)
                    End If

                    Me.Reload()
                    Dim nodoElementoCreato As DevComponents.AdvTree.Node = GetNodo(form.IDElemento)


                    If nodoElementoCreato IsNot Nothing Then
                        If GetIDElementoSelezionato() <> form.IDElemento Then

                            Me.TreeRicerca.SelectedNode = nodoElementoCreato
                        End If
                    End If
                End If
            End Using
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
    
    ''' <summary>
    ''' Refuses protected towns and asks for confirmation, with No as the default button. It then
    ''' deletes the record and its climate-data XML file.
    ''' </summary>
    Public Overrides Sub Elimina()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            ' The row is read before the delete, so its GUID is still available to locate the XML
            ' file afterwards.
            Dim row As DataRow = Me.GetDataRowElementoSelezionato
            If row.Item("Protetto").ToString Then
                MsgBox(My.Resources.Resources.Il_comune_che_hai_selezionato_, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                ' Exit Sub inside Try still runs Finally, so the cursor is reset on this path too.
                Exit Sub
            End If

            If (MsgBox(My.Resources.Resources.Attenzione_l_eliminazione_del_, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Resources.Resources.Attenzione)) = MsgBoxResult.Yes Then
                DeleteComune(nomeDb, GetIDElementoSelezionato)
                ' The file path is derived from the town GUID; if no such file exists, nothing is
                ' deleted.
                Dim sFileXML As String = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.GetXML_DatiClimatici(row.Item("GUID").ToString)
                If IO.File.Exists(sFileXML) Then
                    IO.File.Delete(sFileXML)
                End If
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Public Overrides Sub Stampa()
        Try

            Dim comune As Integer = GetIDElementoSelezionato()
            ' Prints only when a town node is selected; grouping nodes give -1 and are ignored.
            If comune > 0 Then
                Archivi.Elementi.Comune.Stampa(comune, True, String.Empty)
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub

    Public Overrides Function RicercaLookup(Optional ByVal forza As Boolean = True) As DataTable
        ' With the default forza True, the table is reloaded on every call; passing False reuses
        ' the shared cache once it has been filled.
        If DTLookup Is Nothing OrElse forza Then DTLookup = GetComuniLookup(nomeDb)
        Return DTLookup
    End Function

    ''' <summary>
    ''' Switches the four item buttons together; OnAfterNodeSelect may disable editing again right
    ''' after enabling them.
    ''' </summary>
    Private Sub AbilitaBottoni(ByVal enable As Boolean)
        MyBase.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.BtnNuovoElemento, enable)
        MyBase.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.BtnEliminaElemento, enable)
        MyBase.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.BtnEditDettaglio, enable)
        MyBase.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.BtnStampaElemento, enable)
    End Sub

    ''' <summary>
    ''' Fills the world node with one child per nation, each carrying a placeholder, so each nation
    ''' loads its towns on first expansion.
    ''' </summary>
    Private Sub MostraNazioni(ByRef nodo As DevComponents.AdvTree.Node)

        ' On Error Resume Next skips a failing statement and goes on with the next one, so one bad
        ' row does not stop the list.
        On Error Resume Next

        Dim dt As DataTable = GetNazioni(nomeDb)
        Dim nodeNazione As DevComponents.AdvTree.Node
        For Each riga As DataRow In dt.Rows


            ' Italian towns are reached through regions and provinces, so Italia is left out of
            ' the world branch.
            If (riga.Item("Nazione").ToString = "Italia") Then Continue For

            nodeNazione = New DevComponents.AdvTree.Node
            nodeNazione.Tag = TagNodi.Nazione
            nodeNazione.Name = riga.Item("Nazione")
            nodeNazione.Text = riga.Item("Nazione")
            nodeNazione.ImageIndex = 0
            nodeNazione.ImageExpandedIndex = 1

            nodeNazione.Nodes.Add(New DevComponents.AdvTree.Node("-"))

            nodo.Nodes.Add(nodeNazione)
        Next
    End Sub

    ''' <summary>
    ''' Loads the towns of one nation by its displayed text. Foreign towns have no CAP, zone or
    ''' heating period here, so those cells show "-".
    ''' </summary>
    Private Sub MostraCittàMondo(ByRef nodoNazione As DevComponents.AdvTree.Node)

        On Error Resume Next


        ' Only nation nodes are accepted; any other node leaves the tree unchanged.
        If nodoNazione Is Nothing OrElse nodoNazione.Tag <> TagNodi.Nazione Then Exit Sub

        Dim dt As DataTable = GetComuniFromNazione(nomeDb, nodoNazione.Text)

        Dim Nodo As DevComponents.AdvTree.Node

        For Each riga As DataRow In dt.Rows

            Nodo = New DevComponents.AdvTree.Node
            Nodo.Tag = TagNodi.Comune
            Nodo.Name = riga.Item("IDComune")
            Nodo.Text = riga.Item("Comune")
            Nodo.Style = New ElementStyle(Drawing.Color.Black)

            Nodo.Cells.Add(New Cell("-")) 'CAP
            Nodo.Cells.Item(1).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            Nodo.Cells.Add(New Cell("-")) 'ZONA
            Nodo.Cells.Item(2).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            Nodo.Cells.Add(New Cell("-")) 'PERIODO
            Nodo.Cells.Item(3).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            ' CInt rounds to the nearest integer, with ties to even, and N0 adds group separators;
            ' 2404.6 shows as 2,405 under an English culture.
            Nodo.Cells.Add(New Cell(CInt(riga.Item("Gradigiorno")).ToString("N0"))) 'GG
            Nodo.Cells.Item(4).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            Nodo.Cells.Add(New Cell(CInt(riga.Item("Altezza")).ToString("N0"))) 'Altezza
            Nodo.Cells.Item(5).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            Nodo.Cells.Add(New Cell(CSng(riga.Item("Trif")).ToString("N0"))) 'Trif
            Nodo.Cells.Item(6).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")

            Nodo.ImageIndex = 2

            nodoNazione.Nodes.Add(Nodo)
        Next

    End Sub

    ''' <summary>
    ''' Builds the browse roots, one per region row, each with a "-" placeholder child for lazy
    ''' loading.
    ''' </summary>
    Private Sub MostraRegioni(ByRef nodesCollection As DevComponents.AdvTree.NodeCollection)

        On Error Resume Next

        Dim dt As DataTable = GetRegioni(nomeDb)

        Dim Nodo As DevComponents.AdvTree.Node

        For Each riga As DataRow In dt.Rows

            Nodo = New DevComponents.AdvTree.Node
            ' The row with IDRegione 21 becomes the world node. Its Name still comes from the
            ' Regione column, it is shown as Resto del mondo, and it expands into nations instead
            ' of provinces.
            If (CInt(riga.Item("IDRegione")) = 21) Then
                Nodo.Tag = TagNodi.Mondo
                Nodo.Name = riga.Item("Regione")
                Nodo.Text = "Resto del mondo"
            Else
                Nodo.Tag = TagNodi.Regione
                Nodo.Name = riga.Item("Regione")
                Nodo.Text = riga.Item("Regione")
            End If


            Nodo.ImageIndex = 0
            Nodo.ImageExpandedIndex = 1

            Nodo.Nodes.Add(New DevComponents.AdvTree.Node("-"))
            nodesCollection.Add(Nodo)
        Next
    End Sub

    ''' <summary>
    ''' Adds one province node per row, each with a placeholder. The provinces are looked up by the
    ''' region's displayed text, which for these nodes equals the Regione value.
    ''' </summary>
    Private Sub MostraProvincie(ByRef nodoRegione As DevComponents.AdvTree.Node)

        On Error Resume Next

        If nodoRegione Is Nothing OrElse nodoRegione.Tag <> TagNodi.Regione Then Exit Sub

        Dim dt As DataTable = GetProvince(nomeDb, nodoRegione.Text)

        Dim Nodo As DevComponents.AdvTree.Node

        For Each riga As DataRow In dt.Rows

            Nodo = New DevComponents.AdvTree.Node
            Nodo.Tag = TagNodi.Provincia
            Nodo.Name = riga.Item("Sigla")
            Nodo.Text = riga.Item("Sigla")
            Nodo.ImageIndex = 0
            Nodo.ImageExpandedIndex = 1

            Nodo.Nodes.Add(New DevComponents.AdvTree.Node("-"))
            nodoRegione.Nodes.Add(Nodo)
        Next

    End Sub

    ''' <summary>
    ''' Adds the towns of one province, with all six cells filled.
    ''' </summary>
    Private Sub MostraCittà(ByRef nodoProvincia As DevComponents.AdvTree.Node)

        On Error Resume Next

        If nodoProvincia Is Nothing OrElse nodoProvincia.Tag <> TagNodi.Provincia Then Exit Sub

        Dim dt As DataTable = GetComuniFromProvincia(nomeDb, nodoProvincia.Text)
        Dim Nodo As DevComponents.AdvTree.Node
        Dim dal As Date
        Dim al As Date
        For Each riga As DataRow In dt.Rows
            Nodo = New DevComponents.AdvTree.Node
            Nodo.Tag = TagNodi.Comune
            Nodo.Name = riga.Item("IDComune")
            Nodo.Text = riga.Item("Comune")
            Nodo.Style = New ElementStyle(Drawing.Color.Black)

            Nodo.Cells.Add(New Cell(riga.Item("CAP").ToString)) 'CAP
            Nodo.Cells.Item(1).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            ' DaIndexAZona turns the stored zone index into its display form.
            Nodo.Cells.Add(New Cell(Archivi.Elementi.Comune.DaIndexAZona(CType(riga.Item("Zona"), Integer)))) 'ZONA
            Nodo.Cells.Item(2).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            dal = CDate(riga.Item("dal"))
            al = CDate(riga.Item("al"))
            ' Shows the heating period as day and short month; dal 15 October and al 15 April give
            ' "15 Oct - 15 Apr" under an English culture.
            Nodo.Cells.Add(New Cell(String.Format("{0} - {1}", dal.ToString("dd MMM"), al.ToString("dd MMM")))) 'PERIODO
            Nodo.Cells.Item(3).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            Nodo.Cells.Add(New Cell(CInt(riga.Item("Gradigiorno")).ToString("N0"))) 'GG
            Nodo.Cells.Item(4).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            Nodo.Cells.Add(New Cell(CInt(riga.Item("Altezza")).ToString("N0"))) 'Altezza
            Nodo.Cells.Item(5).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            Nodo.Cells.Add(New Cell(CSng(riga.Item("Trif")).ToString("N0"))) 'Trif
            Nodo.Cells.Item(6).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")

            ' Towns whose e_una_provincia flag is true are shown in bold.
            If CBool(riga.Item("e_una_provincia")) Then
                Nodo.Style.Font = New Font("Segoe UI", 8, FontStyle.Bold)
            End If


            Nodo.ImageIndex = 2

            nodoProvincia.Nodes.Add(Nodo)
        Next

    End Sub

    ''' <summary>
    ''' Search mode for foreign towns. For each result row, it finds or creates the world node (Name
    ''' "-") among the roots and the nation node at any depth, then adds the town under that nation.
    ''' </summary>
    Private Sub MostraCittàMondo(ByRef nodesCollection As DevComponents.AdvTree.NodeCollection, ByVal campoRicerca As String)
        On Error Resume Next
        Dim dt As DataTable = GetListaComuniEsteri(nomeDb, campoRicerca)

        Dim nodeComune As DevComponents.AdvTree.Node = Nothing
        Dim nodeMondo As DevComponents.AdvTree.Node
        Dim nodeNazione As DevComponents.AdvTree.Node

        For Each riga As DataRow In dt.Rows


            'Gestisco il nodo mondo
            If nodesCollection.Find("-", False).Length > 0 Then
                ' Only root nodes are searched for the world node; the nation lookup below
                ' searches all levels.
                nodeMondo = nodesCollection.Find("-", False)(0)
            Else
                nodeMondo = New DevComponents.AdvTree.Node
                nodeMondo.Text = "Resto del mondo"
                nodeMondo.Name = "-"
                nodeMondo.Style = New ElementStyle(Drawing.Color.Black)
                nodeMondo.Style.Font = New Font("Segoe UI", 8, FontStyle.Bold)
                nodeMondo.Tag = TagNodi.Mondo

                nodeMondo.ImageIndex = 0
                nodeMondo.ImageExpandedIndex = 1
                nodesCollection.Add(nodeMondo)
            End If

            'Gestisco il nodo Nazione
            If nodesCollection.Find(riga.Item("Nazione").ToString, True).Length > 0 Then

                nodeNazione = nodesCollection.Find(riga.Item("Nazione").ToString, True)(0)
            Else
                nodeNazione = New DevComponents.AdvTree.Node
                nodeNazione.Text = riga.Item("Nazione").ToString
                nodeNazione.Name = riga.Item("Nazione").ToString
                nodeNazione.Style = New ElementStyle(Drawing.Color.Black)
                nodeNazione.Style.Font = New Font("Segoe UI", 8, FontStyle.Bold)
                nodeNazione.Tag = TagNodi.Nazione

                nodeNazione.ImageIndex = 0
                nodeNazione.ImageExpandedIndex = 1

                ' New nation nodes get no placeholder, so OnBeforeExpandNode does not reload them.
                nodeMondo.Nodes.Add(nodeNazione)

            End If

            nodeComune = New DevComponents.AdvTree.Node
            nodeComune.Tag = TagNodi.Comune
            nodeComune.Name = riga.Item("IDComune")
            nodeComune.Text = riga.Item("Comune")

            nodeComune.Style = New ElementStyle(Drawing.Color.Black)


            nodeComune.Cells.Add(New Cell("-"))
            nodeComune.Cells.Item(1).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            nodeComune.Cells.Add(New Cell("-"))
            nodeComune.Cells.Item(2).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            nodeComune.Cells.Add(New Cell("-"))
            nodeComune.Cells.Item(3).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            nodeComune.Cells.Add(New Cell(CInt(riga.Item("Gradigiorno")).ToString("N0")))
            nodeComune.Cells.Item(4).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            nodeComune.Cells.Add(New Cell(CInt(riga.Item("Altezza")).ToString("N0")))
            nodeComune.Cells.Item(5).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            nodeComune.Cells.Add(New Cell(CSng(riga.Item("Trif")).ToString("N0")))
            nodeComune.Cells.Item(6).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")

            nodeComune.ImageIndex = 2

            nodeNazione.Nodes.Add(nodeComune)
        Next
    End Sub

    ''' <summary>
    ''' Search mode for Italian towns. Rows of other nations are skipped. The region is found among
    ''' the roots or created there, and the province is found at any depth by its Sigla or created
    ''' under that region. The town is then added under the province.
    ''' </summary>
    Private Sub MostraCittà(ByRef nodesCollection As DevComponents.AdvTree.NodeCollection, ByVal campoRicerca As String)
        On Error Resume Next
        Dim dt As DataTable = GetListaComuni(nomeDb, campoRicerca)

        Dim nodeRegione As DevComponents.AdvTree.Node
        Dim nodeComune As DevComponents.AdvTree.Node = Nothing
        Dim nodeProvincia As DevComponents.AdvTree.Node
        For Each riga As DataRow In dt.Rows

            If riga.Item("Nazione").ToString <> "Italia" Then Continue For


            'Gestisco il nodo regione
            If nodesCollection.Find(riga.Item("Regione").ToString, False).Length > 0 Then

                nodeRegione = nodesCollection.Find(riga.Item("Regione").ToString, False)(0)
            Else
                nodeRegione = New DevComponents.AdvTree.Node
                nodeRegione.Text = riga.Item("Regione").ToString
                nodeRegione.Name = riga.Item("Regione").ToString
                nodeRegione.Style = New ElementStyle(Drawing.Color.Black)
                nodeRegione.Style.Font = New Font("Segoe UI", 8, FontStyle.Bold)
                nodeRegione.Tag = TagNodi.Regione
                nodeRegione.ImageIndex = 0
                nodeRegione.ImageExpandedIndex = 1

                nodesCollection.Add(nodeRegione)
            End If

            'Gestisco il nodo provincia
            If nodesCollection.Find(riga.Item("Sigla").ToString, True).Length > 0 Then


                ' Find with True searches the descendants too, because provinces sit one level
                ' below the roots.
                nodeProvincia = nodesCollection.Find(riga.Item("Sigla").ToString, True)(0)
            Else
                nodeProvincia = New DevComponents.AdvTree.Node
                nodeProvincia.Text = riga.Item("Sigla").ToString
                nodeProvincia.Name = riga.Item("Sigla").ToString
                nodeProvincia.Style = New ElementStyle(Drawing.Color.Black)
                nodeProvincia.Style.Font = New Font("Segoe UI", 8, FontStyle.Bold)
                nodeProvincia.Tag = TagNodi.Provincia
                nodeProvincia.ImageIndex = 0
                nodeProvincia.ImageExpandedIndex = 1

                nodeRegione.Nodes.Add(nodeProvincia)

            End If

            nodeComune = New DevComponents.AdvTree.Node
            nodeComune.Tag = TagNodi.Comune
            nodeComune.Name = riga.Item("IDComune")
            nodeComune.Text = riga.Item("Comune")

            nodeComune.Style = New ElementStyle(Drawing.Color.Black)


            nodeComune.Cells.Add(New Cell(riga.Item("CAP").ToString))
            nodeComune.Cells.Item(1).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            nodeComune.Cells.Add(New Cell(Archivi.Elementi.Comune.DaIndexAZona(CType(riga.Item("Zona"), Integer))))
            nodeComune.Cells.Item(2).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            ' The dates come from implicit conversion of the column values, where the province
            ' version uses CDate; the displayed format is the same.
            Dim dal As Date = riga.Item("dal")
            Dim al As Date = riga.Item("al")
            nodeComune.Cells.Add(New Cell(String.Format("{0} - {1}", dal.ToString("dd MMM"), al.ToString("dd MMM"))))
            nodeComune.Cells.Item(3).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            nodeComune.Cells.Add(New Cell(CInt(riga.Item("Gradigiorno")).ToString("N0")))
            nodeComune.Cells.Item(4).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            nodeComune.Cells.Add(New Cell(CInt(riga.Item("Altezza")).ToString("N0")))
            nodeComune.Cells.Item(5).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            nodeComune.Cells.Add(New Cell(CSng(riga.Item("Trif")).ToString("N0")))
            nodeComune.Cells.Item(6).StyleNormal = Me.TreeRicerca.Styles.Item("stylefar")
            If CBool(riga.Item("e_una_provincia")) Then
                nodeComune.Style.Font = New Font("Segoe UI", 8, FontStyle.Bold)
            End If

            nodeComune.ImageIndex = 2

            nodeProvincia.Nodes.Add(nodeComune)
        Next
    End Sub
End Class
End Namespace
