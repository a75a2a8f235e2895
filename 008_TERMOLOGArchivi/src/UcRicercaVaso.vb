' Shows a two-level search tree of expansion vessels: vessel types at the top, with the vessels of
' each type beneath them, all read through ArchivioGenerale.DAVasiEspansione. RicercaNodi stores
' the last search text and sort order, then builds the type nodes through MostraTipi. Each type
' node gets a "-" placeholder child, and OnBeforeExpandNode swaps it for real vessels through
' MostraVasiPerTipo, which reuses the stored criteria. A vessel node keeps its database ID in
' Name, which GetIDElementoNodo, GetDataRowElementoNodo and Elimina rely on. Edit, delete and open
' are enabled only while a vessel node is selected.
Imports DevComponents.AdvTree
Imports RensaTra.SearchAndEdit
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Public Class UcRicercaVaso : Inherits SearchControlTree

#Region "Enumerazione Nodi"

    ''' <summary>
    ''' Stored in Node.Tag and checked by every override to tell type nodes from vessel nodes.
    ''' </summary>
    Private Enum TagNodi
        Tipo
        Vaso
    End Enum

#End Region

#Region "Dichiarazioni"

    ''' <summary>
    ''' Filled only outside design mode, so every data call at design time gets Nothing as the
    ''' database name.
    ''' </summary>
    Private nomeDb As String
    ''' <summary>
    ''' The last search criteria are kept so that expanding a type later filters and sorts its
    ''' vessels the same way as the search that built the tree.
    ''' </summary>
    Private ultimaRicercaOrdine As String = ""
    Private ultimaRicercaPreferiti As Boolean = False
    Private ultimaRicercaCampo As String = ""
    ''' <summary>
    ''' Both styles are shared by all nodes: pStile is left-aligned for text, and pStileR is
    ''' right-aligned for the numeric cells.
    ''' </summary>
    Private pStile As DevComponents.DotNetBar.ElementStyle = New DevComponents.DotNetBar.ElementStyle
    Private pStileR As DevComponents.DotNetBar.ElementStyle = New DevComponents.DotNetBar.ElementStyle

#End Region

#Region "Inizializzazione"

    Sub New()

        ' Chiamata richiesta da Progettazione 
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        If Not Me.DesignMode Then
            nomeDb = Programma.Nome_db
            Me.PreferitiVisible = False
            Me.DettaglioVisible = False
        End If

        pStile.Font = Programma.fontNuovo
        pStile.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        pStileR.Font = Programma.fontNuovo
        pStileR.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

    End Sub

    ''' <summary>
    ''' Dictionary.Add throws if the base method has already added one of these buttons, so each
    ''' button must be added here only.
    ''' </summary>
    Public Overrides Function GetVisibilitaBottoni() As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        GetVisibilitaBottoni = MyBase.GetVisibilitaBottoni()
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Modifica, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Elimina, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Stampa, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Apri, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Preferiti, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.DocCollegati, True)
    End Function

#End Region

#Region "Override virtuali"

    ''' <summary>
    ''' The order matters, because RicercaNodi maps index 0 to "capacita" and any other index to
    ''' "raccordo".
    ''' </summary>
    Protected Overrides Sub InitComboOrdine(comboItemsCollection As ComboBox.ObjectCollection)

        comboItemsCollection.Add("Capacità")
        comboItemsCollection.Add("Diametro del raccordo")

    End Sub

    Protected Overrides Sub InitColonneAlbero(ByRef Colonne As ColumnHeaderCollection)
        Dim col As New DevComponents.AdvTree.ColumnHeader
        col.Text = "NOME" : Colonne.Add(col)
        col = New DevComponents.AdvTree.ColumnHeader : col.Text = "PRODUTTORE" : col.Width.Absolute = 150 : Colonne.Add(col)
        col = New DevComponents.AdvTree.ColumnHeader : col.Text = "MODELLO" : col.Width.Absolute = 150 : Colonne.Add(col)
        col = New DevComponents.AdvTree.ColumnHeader : col.Text = "CAPACITÀ" : col.Width.Absolute = 80 : Colonne.Add(col)
        col = New DevComponents.AdvTree.ColumnHeader : col.Text = "RACCORDO" : col.Width.Absolute = 80 : Colonne.Add(col)
        col = New DevComponents.AdvTree.ColumnHeader : col.Text = "P. MAX" : col.Width.Absolute = 80 : Colonne.Add(col)

        ' The five fixed columns total 150+150+80+80+80 = 540, and the name column takes what is
        ' left. For example, a tree 1000 wide with a 17-pixel scroll bar gives 1000-17-30-540 =
        ' 413.
        Colonne(0).Width.Absolute = Colonne(0).AdvTree.Width - SystemInformation.VerticalScrollBarWidth - 30 - 540
    End Sub

    Protected Overrides Function GetIDElementoNodo(nodo As Node) As Integer
        ' Only vessel nodes carry a numeric ID in Name, so type nodes and Nothing give -1.
        If nodo IsNot Nothing AndAlso nodo.Tag = TagNodi.Vaso Then
            Return CInt(nodo.Name)
        Else
            Return -1
        End If
    End Function

    Protected Overrides Function GetDataRowElementoNodo(nodo As Node) As DataRow
        If nodo IsNot Nothing AndAlso nodo.Tag = TagNodi.Vaso Then
            Return ArchivioGenerale.DAVasiEspansione.GetVaso(Me.nomeDb, CInt(nodo.Name))
        Else
            Return Nothing
        End If
    End Function

    Protected Overrides Sub RicercaNodi(ByRef nodesCollection As NodeCollection, Optional campoRicerca As String = "", Optional mostraPreferiti As Boolean = False, Optional ordineIndex As Integer = -1)

        ultimaRicercaCampo = campoRicerca
        ultimaRicercaPreferiti = mostraPreferiti
        ' The default ordineIndex of -1 also maps to "raccordo".
        ultimaRicercaOrdine = IIf(ordineIndex = 0, "capacita", "raccordo")

        ' With no search text, only the collapsed type nodes are shown and nothing is selected, so
        ' the buttons are turned off.
        If String.IsNullOrEmpty(campoRicerca) Then
            MostraTipi(nodesCollection)
            AbilitaBottoni(False)

        Else
            MostraTipi(nodesCollection, campoRicerca)
            ' With search text, every type is filled at once, so the matches show without
            ' expanding each type by hand.
            For Each nodo As Node In nodesCollection
                MostraVasiPerTipo(nodo)
            Next
            ' The buttons are enabled only when at least one type matched.
            If nodesCollection.Count > 0 Then
                TreeRicerca.ExpandAll()
                TreeRicerca.SelectedNode = nodesCollection(0).Nodes(0)
                AbilitaBottoni(True)
            Else
                AbilitaBottoni(False)
            End If
        End If

    End Sub

    Protected Overrides Function OnBeforeExpandNode(nodo As Node) As Boolean

        Select Case nodo.Tag
            Case TagNodi.Tipo
                ' The "-" placeholder marks a type that has not been loaded yet. Removing it
                ' before loading means each type is queried only on its first expansion.
                If nodo.Nodes.Count > 0 AndAlso nodo.Nodes(0).Text = "-" Then
                    nodo.Nodes.Clear()
                    MostraVasiPerTipo(nodo)
                End If
            Case TagNodi.Vaso
                ' non dovrebbe servire
        End Select

        Return False

    End Function

    Protected Overrides Sub OnAfterNodeSelect(nodo As Node)
        ' A type node or no selection disables the buttons.
        Dim elementoSelezionato As Boolean = nodo IsNot Nothing AndAlso (nodo.Tag = TagNodi.Vaso)
        AbilitaBottoni(elementoSelezionato)
    End Sub

    Public Overrides Sub Elimina()
        ' The Finally block restores the cursor even when the delete fails.
        Cursor.Current = Cursors.WaitCursor
        Try
            ArchivioGenerale.DAVasiEspansione.Delete(Me.nomeDb, GetIDElementoSelezionato)
        Catch ex As Exception
            ' The failure is logged and passed on to the caller.
            LogWriter.Log.WriteException(ex)
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Routine"

    Private Sub MostraTipi(ByRef nodesCollection As NodeCollection, Optional campoRicerca As String = "")

        ' Errors are ignored and execution goes on at the next statement, so a failing query or a
        ' bad row leaves a partial or empty list without raising an exception.
        On Error Resume Next

        Dim dati = ArchivioGenerale.DAVasiEspansione.GetTipiVasiRicerca(Me.nomeDb, campoRicerca)
        Dim nodo As Node

        For Each R As DataRow In dati.Rows
            nodo = New Node
            nodo.Tag = TagNodi.Tipo
            ' The type code is packed into Name and parsed back in MostraVasiPerTipo. For example,
            ' type 3 becomes "Tipologia3", which reads back as 3.
            nodo.Name = String.Format("Tipologia{0}", R("Tipo"))
            nodo.Text = VasoEspansione.TipoVasoToString(CInt(R("Tipo")))
            nodo.ImageIndex = 0
            nodo.ImageExpandedIndex = 1
            nodo.Style = Me.pStile
            ' The placeholder gives the node an expand sign before its vessels are loaded.
            nodo.Nodes.Add(New Node("-"))
            nodesCollection.Add(nodo)
        Next

    End Sub

    Private Sub MostraVasiPerTipo(ByRef nodoTipo As Node)

        ' Vessel nodes and Nothing are ignored, because only a type node has a parsable type code.
        If nodoTipo Is Nothing OrElse nodoTipo.Tag <> TagNodi.Tipo Then Exit Sub

        Dim tipoVaso = CInt(nodoTipo.Name.Replace("Tipologia", ""))
        Dim dati = ArchivioGenerale.DAVasiEspansione.GetVasiRicercaPerTipo(Me.nomeDb, tipoVaso, Me.ultimaRicercaCampo, ultimaRicercaOrdine)
        Dim nodo As Node
        For Each R As DataRow In dati.Rows

            nodo = New Node
            nodo.Tag = TagNodi.Vaso
            nodo.Name = CStr(R("IDVaso"))
            nodo.Text = R("Nome").ToString()

            nodo.Style = Me.pStile

            nodo.Cells.Add(New Cell(R("Produttore").ToString()))
            nodo.Cells.Add(New Cell(R("Modello").ToString()))
            nodo.Cells.Add(New Cell(R("CapacitaLT").ToString(), TreeRicerca.Styles("stylefar")))
            ' A null connection diameter shows as an empty cell rather than failing the
            ' conversion.
            nodo.Cells.Add(New Cell(If(IsDBNull(R("RaccordoPOLLICI")), "", VasoEspansione.DiametroStandardToString(CInt(R("RaccordoPOLLICI")))), TreeRicerca.Styles("stylefar")))
            nodo.Cells.Add(New Cell(R("PressioneMaxBAR").ToString(), TreeRicerca.Styles("stylefar")))

            ' Cells(0) is the node's own name text. Cells 3 to 5 are capacity, connection and
            ' maximum pressure, which are right-aligned with the shared font.
            nodo.Cells(3).StyleNormal = Me.pStileR
            nodo.Cells(4).StyleNormal = Me.pStileR
            nodo.Cells(5).StyleNormal = Me.pStileR

            nodo.ImageIndex = 2

            nodoTipo.Nodes.Add(nodo)

        Next

    End Sub

#End Region

#Region "Eventi"

    ''' <summary>
    ''' Only edit, delete and open follow the selection. The other visible buttons are not changed
    ''' here.
    ''' </summary>
    Private Sub AbilitaBottoni(enable As Boolean)
        RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Modifica, enable)
        RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Elimina, enable)
        RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Apri, enable)
    End Sub

#End Region

End Class
