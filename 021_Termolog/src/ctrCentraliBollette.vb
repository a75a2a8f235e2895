' Pairs a tree of fuel categories on the left with a detail pane on the right, which shows either
' the bills grid (ctrBollette) for one fuel or an energy inventory control for the last node.
' New_Load rebuilds the tree from the fuels the building uses, and each node shows its average
' annual consumption and cost. Selecting a node goes through AdvTree1_AfterNodeSelect to
' MostraSelezione, which saves the grid and then loads the chosen category. The pEsci flag mutes
' selection handling while the tree is being rebuilt. Bulk row creation, Excel import and grid
' edits refresh the node labels and raise Aggiornato to the host.
Imports Syncfusion.XlsIO
Imports DevComponents.AdvTree
Imports DevComponents
Imports System.Xml.Serialization
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports TERMOLOG.ArchiviUI
Imports System.Drawing.Printing
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clCombustibile
Imports TERMOLOG.Archivi.DIAGNOSI

Public Class ctrCentraliBollette
    Public Event Aggiornato(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Category of the selected node as an integer, taken from the node Tag; -1 when the node is
    ''' not one built by New_Load, and 1000 or more for the inventory node.
    ''' </summary>
    Private pIdSel2014 As Integer
    ''' <summary>
    ''' True while the bills grid is the visible pane; CanDelete, CanDuplicate and CanModify depend
    ''' on it.
    ''' </summary>
    Private viewBollette As Boolean
    ''' <summary>
    ''' Created lazily by VerificaEsistenza2 the first time the inventory node is selected.
    ''' </summary>
    Private WithEvents CtrInventario1 As ctrInventarioEnergetico

    Friend WithEvents CtrBollette1 As ctrBollette
    ''' <summary>
    ''' Starts True so selection events during construction and the first load are ignored; New_Load
    ''' sets it to True while clearing and refilling nodes, and back to False before choosing the
    ''' selection.
    ''' </summary>
    Private pEsci As Boolean = True
    Private pStileDestra As ElementStyle

    ''' <summary>
    ''' Modificato da ultimo salvataggio
    ''' </summary>
    Property Modificato As Boolean
    Public ReadOnly Property Controllo As ctrBollette
        Get
            Return CtrBollette1
        End Get
    End Property
    ''' <summary>
    ''' Forwarded to the grid; when True the tree labels also leave out the cost in euro.
    ''' </summary>
    Public Property Semplificato As Boolean
        Get
            Return CtrBollette1.Semplificato
        End Get
        Set(value As Boolean)
            CtrBollette1.Semplificato = value
        End Set
    End Property
    ''' <summary>
    ''' GuidUI da passare al componente esterno per lavorare sul clone dell'edificio ("" se si vuole lavorare sulla vera istanza)
    ''' </summary>
    Public Property guidUI As String = ""

    Public Sub New()
        ' Chiamata richiesta da progettazione.
        InitializeComponent()
        ' Must run after InitializeComponent, because it uses AdvTree1 and SplitContainerBollette
        ' created there.
        InitForm()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub AdvTree1_Resize(sender As Object, e As EventArgs) Handles AdvTree1.Resize
        On Error Resume Next

        SistemaColonne()
    End Sub


    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next
        If e.Node Is Nothing Then
            Exit Sub
        End If
        If pEsci Then Exit Sub


        ' Reset first so a node without a valid name or tag does not keep the previous category.
        pIdSel2014 = -1

        ' Names starting with "W" are the ones New_Load builds ("W0" to "W11"), and their Tag is
        ' the category; for example the electricity node "W2" gives ENERGIA_ELETTRICA.
        If e.Node.Name.StartsWith("W") And e.Node.Tag >= 0 Then
            pIdSel2014 = e.Node.Tag
        End If

        MostraSelezione()
    End Sub
    Private Sub InitForm()
        On Error Resume Next
        ' The grid is built in code rather than in the designer, docked to fill the right panel of
        ' the split, with its toolbar hidden and no bills until a node is selected.
        CtrBollette1 = New ctrBollette()
        Me.SplitContainerBollette.Panel2.Controls.Add(CtrBollette1)
        CtrBollette1.BackColor = Color.White
        CtrBollette1.Bollette = Nothing
        CtrBollette1.Costo = 0.0R
        CtrBollette1.FasciaBiOraria = False
        CtrBollette1.FolderTemp = Nothing
        CtrBollette1.Name = "CtrBollette1"
        CtrBollette1.numeroBollette = 0
        CtrBollette1.ShowToolbar = False
        CtrBollette1.Dock = DockStyle.Fill
        ' Gives the tree panel a fixed starting width of 350 pixels.
        SplitContainerBollette.SplitterDistance = 350

        Archivi.helper.advTree_SistemaColori14(AdvTree1, False, False, 5)
        AdvTree1.ColumnsVisible = False
        AdvTree1.AllowDrop = False
        AdvTree1.ExpandWidth = 5
        AdvTree1.DragDropEnabled = False
        pStileDestra = New ElementStyle
        pStileDestra.TextAlignment = eStyleTextAlignment.Far
        AdvTree1.Columns.Clear()
        AdvTree1.NodeSpacing = 8


        ' Grid edits refresh the selected node label, the new-bills request opens the bulk dialog,
        ' and the Excel request opens the import form.
        AddHandler CtrBollette1.Aggiorna, AddressOf ctrBollette1_Aggiorna
        AddHandler CtrBollette1.NuoveBollette, AddressOf Bollette_Bulk
        AddHandler CtrBollette1.ImportaExcel, AddressOf Bollette_ImportaExcel

    End Sub
    ''' <summary>
    ''' Load
    ''' </summary>
    Public Sub New_Load(Optional ricordaSelezione As Boolean = False)
        Dim oNodo As New Node
        Dim selezName As String = ""

        Dim categoria As E_CATEGORIA
        Dim bolletta As clBollette
        Dim nome As String
        Dim unitaMisura As String
        Dim combustibile As clCombustibile

        ' The selected node name is saved before the nodes are disposed, so it can be found again
        ' after the rebuild.
        If ricordaSelezione AndAlso AdvTree1.SelectedNode IsNot Nothing Then
            selezName = AdvTree1.SelectedNode.Name
        End If

        ' Blocks AfterNodeSelect while nodes are cleared and added, so MostraSelezione does not
        ' run on half-built content.
        pEsci = True
        AdvTree1.BeginUpdate()
        AdvTree1.ClearAndDisposeAllNodes()

        Dim sensus As New clCollezioneCombustibili
        ' Loads the fuels the building uses; their categories decide which nodes are shown.
        sensus.CaricaCombustibiliUsati(ClGlobal.edificio, True, False, False)
        Dim categorie As List(Of clCombustibile.E_CATEGORIA) = New List(Of clCombustibile.E_CATEGORIA)
        Dim elettricitaPresente As Boolean

        For i As Integer = 0 To sensus.Count - 1
            categorie.Add(sensus(i).Categoria)
            If sensus(i).Categoria = E_CATEGORIA.ENERGIA_ELETTRICA Then
                elettricitaPresente = True
            End If
        Next

        ' Electricity is always listed, even when no electric fuel is in use.
        If Not elettricitaPresente Then
            categorie.Add(E_CATEGORIA.ENERGIA_ELETTRICA)
        End If

        ' Twelve fixed slots; the index becomes the node name and sets the display order. Slot 11
        ' uses category 1000, which MostraSelezione treats as the inventory.
        For i As Integer = 0 To 11
            unitaMisura = "kWh"
            oNodo = New Node
            Select Case i
                Case 0
                    oNodo.Text = "Gas"
                    categoria = E_CATEGORIA.GAS_NATURALE
                    unitaMisura = "m³"
                Case 1
                    oNodo.Text = "Biomassa"
                    categoria = E_CATEGORIA.BIOMASSA_SOLIDA
                    unitaMisura = "kg"
                Case 2
                    oNodo.Text = "Energia elettrica"
                    categoria = E_CATEGORIA.ENERGIA_ELETTRICA
                    unitaMisura = "kWh"
                Case 3
                    oNodo.Text = "Gasolio"
                    categoria = E_CATEGORIA.GASOLIO
                    unitaMisura = "kg"
                Case 4
                    oNodo.Text = "GPL"
                    categoria = E_CATEGORIA.GPL
                    unitaMisura = "m³"
                Case 5
                    oNodo.Text = "Olio"
                    categoria = E_CATEGORIA.OLIO_COMBUSTIBILE
                    unitaMisura = "kg"
                Case 6
                    oNodo.Text = "Teleriscaldamento"
                    categoria = E_CATEGORIA.TELERISCALDAMENTO
                    unitaMisura = "kWh"
                Case 7
                    oNodo.Text = "Carbone"
                    categoria = E_CATEGORIA.CARBONE
                    unitaMisura = "kg"
                Case 8
                    oNodo.Text = "Biomassa liquida o gassosa"
                    categoria = E_CATEGORIA.BIOMASSA_LIQUIDA_O_GASSOSA
                    unitaMisura = "kg"
                Case 9
                    oNodo.Text = "RSU"
                    categoria = E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                    unitaMisura = "kg"
                Case 10
                    oNodo.Text = "Teleraffrescamento"
                    categoria = E_CATEGORIA.TELERAFFRESCAMENTO
                    unitaMisura = "kWh"
                Case 11
                    oNodo.Text = "Inventario energetico"
                    categoria = CType(1000, E_CATEGORIA)
            End Select

            nome = ""
            ' When the building has a fuel of this category, its own name replaces the default
            ' label.
            combustibile = sensus.FindTramiteCategoria(categoria)
            If combustibile IsNot Nothing Then
                nome = combustibile.NomeCombustibile
            End If

            If nome <> "" Then
                oNodo.Text = nome
            End If

            ' Categories not in use are skipped, but slot 11 is always added. For example, a
            ' building with only gas gets "W0" Gas, "W2" Energia elettrica and "W11" Inventario
            ' energetico.
            If i <> 11 AndAlso Not categorie.Contains(categoria) Then Continue For

            oNodo.Style = New ElementStyle
            oNodo.Tag = categoria
            oNodo.Name = "W" + i.ToString
            oNodo.Image = Archivi.My.Resources.Resources.generica_TV

            If i = 11 Then
                oNodo.Tooltip = "Clicca per visualizzare l'inventario energetico"
            Else
                bolletta = ClGlobal.edificio.GetBolletta(categoria, guidUI)
                oNodo.Tooltip = "Clicca per visualizzare le bollette e i grafici di questo combustibile"
                ' AdvTree renders this markup as a second, colored line. ctrBollette1_Aggiorna
                ' cuts the text at the first "<" to rebuild it, so the name part must not contain
                ' "<".
                oNodo.Text &= "<br/><font color=""#B77540"" size=""10"" >"
                If bolletta.Count > 0 Then
                    ' Shows for example "1,234.50 m³/a", with the cost added as " (567.80 €)"
                    ' unless Semplificato is set.
                    oNodo.Text &= String.Format("{0} {1}/a", bolletta.consumoMedioAnnuo.ToString("N2"), unitaMisura)
                    If Not Semplificato Then
                        oNodo.Text &= String.Format(" ({0} €)", bolletta.Costo(0, False).ToString("N2"))
                    End If
                Else
                    oNodo.Text &= "Nessuna bolletta registrata"
                End If

                oNodo.Text &= "</font>"
            End If

            oNodo.Selectable = True
            AdvTree1.Nodes.Add(oNodo)
        Next

        ' Cleared before the selection is set, so that assignment fires AfterNodeSelect and loads
        ' the right pane.
        pEsci = False

        If AdvTree1.Nodes.Count = 0 Then
            CtrBollette1.Visible = False
        Else
            CtrBollette1.Visible = True
            ' ClearAndDisposeAllNodes leaves no selection, so the saved name is looked up first
            ' and the first node is used if it is not found.
            If AdvTree1.SelectedNode Is Nothing Then
                If ricordaSelezione And selezName <> "" Then
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(selezName)
                End If

                If AdvTree1.SelectedNode Is Nothing Then
                    AdvTree1.SelectedNode = AdvTree1.Nodes(0)

                End If

            End If
        End If

        SistemaColonne()

        AdvTree1.EndUpdate()

    End Sub
    Public Sub Grafico()
        CtrBollette1.AggiornaGrafici()
    End Sub

    ''' <summary>
    ''' Bulk-adds empty bill rows to this control's grid, starting from its last date. Each period
    ''' ends one day before the next one starts: with a bimonthly cadence starting on 1 January, the
    ''' first row runs to the last day of February and the next starts on 1 March.
    ''' </summary>
    Public Sub Bollette_Bulk()
        On Error Resume Next

        Using form As New TERMOLOG.Solare.frmDiagnosi_Bollette
            form.DataPartenza = CtrBollette1.dammiUltimaData()
            If form.ShowDialog() = vbOK Then
                Dim dataPartenza As Date = form.DataPartenza
                Dim dataArrivo As Date
                Dim tipo As DateInterval
                Dim valore As Integer = 1
                Select Case form.Cadenza
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Mensile
                        tipo = DateInterval.Month
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.BimensilBimetrale
                        tipo = DateInterval.Month
                        valore = 2
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Trimestrale
                        tipo = DateInterval.Month
                        valore = 3
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Annuale
                        tipo = DateInterval.Year
                End Select

                ' Moves to the last row before appending, so the new rows follow the existing
                ' ones.
                CtrBollette1.VaiAUltimaRiga()
                For i = 1 To form.Numero
                    dataArrivo = DateAdd(tipo, valore, dataPartenza)
                    dataArrivo = DateAdd(DateInterval.Day, -1, dataArrivo)

                    CtrBollette1.Riga_Aggiungi_Bulk(dataPartenza, dataArrivo)
                    dataPartenza = DateAdd(DateInterval.Day, 1, dataArrivo)

                Next
                ' Finishes the batch after all rows are added, updates the wizard, then rebuilds
                ' the tree and keeps the selection so the labels show the new totals.
                CtrBollette1.Riga_Aggiungi_Bulk_Concludi()
                CtrBollette1.AggiornaWizard()
                Application.DoEvents()
                New_Load(True)

            End If
        End Using
        ' Raised after the Using block, so it fires also when the dialog is cancelled.
        RaiseEvent Aggiornato(Me, New EventArgs)

    End Sub

    Function CanAdd() As Boolean
        On Error Resume Next

        ' Counts the child nodes of the first top-level node; on an error, On Error Resume Next
        ' leaves the default False.
        Return AdvTree1.Nodes(0).Nodes.Count > 1
    End Function
    Function CanDelete() As Boolean
        On Error Resume Next
        If viewBollette Then
            CanDelete = CtrBollette1.CanDelete()
        Else
            CanDelete = False
        End If

    End Function
    Function CanDuplicate() As Boolean
        On Error Resume Next
        If viewBollette Then
            ' Uses the same condition as deletion, taken from the grid.
            CanDuplicate = CtrBollette1.CanDelete()
        Else
            CanDuplicate = False
        End If

    End Function
    Function CanModify() As Boolean
        Return viewBollette
    End Function

    Public Sub Stampa()
        CtrBollette1.Stampa(True)
    End Sub
    Public Sub Stampa2()
        On Error Resume Next

        ' Builds a diagnosis print job in the global temp folder and prints only the bills
        ' section.
        Dim rptDiagnosi As New clDiagnosiPerStampa("", "", ClGlobal.folderTemp, clDiagnosiPerStampa.E_TIPO_STAMPA.DIAGNOSI, False)

        rptDiagnosi.stampaSoloBollette()
    End Sub
    Private Sub Mostra()


    End Sub
    Public Sub Registra()
        On Error Resume Next
        If CtrBollette1 IsNot Nothing Then CtrBollette1.Registra()

    End Sub

    ''' <summary>
    ''' Handler for the grid's NuoveBollette event; passes the control that raised it on to the
    ''' overload below.
    ''' </summary>
    Private Sub Bollette_Bulk(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim ctrb As ctrBollette = sender

        Bollette_Bulk(ctrb)
    End Sub
    Private Sub Bollette_ImportaExcel(sender As Object, e As EventArgs)
        On Error Resume Next
        ' The import form is disposed explicitly after use, whether or not the user confirmed.
        Dim f As New frmImportaBolletta

        Dim c As ctrBollette = sender
        If f.ShowDialog = DialogResult.OK AndAlso c IsNot Nothing Then
            ' Imported bills go to the control that raised the event, not necessarily
            ' CtrBollette1.
            c.Importa(f.bollette)
        End If
        f.Dispose()
    End Sub
    ''' <summary>
    ''' Same date stepping as the public Bollette_Bulk, but it starts from the first day of the
    ''' current month, works on the given control, and does not raise Aggiornato.
    ''' </summary>
    Private Sub Bollette_Bulk(oggetto As ctrBollette)
        On Error Resume Next

        Using form As New TERMOLOG.Solare.frmDiagnosi_Bollette
            form.DataPartenza = New Date(Now.Year, Now.Month, 1)
            If form.ShowDialog() = vbOK Then
                Dim dataPartenza As Date = form.DataPartenza
                Dim dataArrivo As Date
                Dim tipo As DateInterval
                Dim valore As Integer = 1
                Select Case form.Cadenza
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Mensile
                        tipo = DateInterval.Month
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.BimensilBimetrale
                        tipo = DateInterval.Month
                        valore = 2
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Trimestrale
                        tipo = DateInterval.Month
                        valore = 3
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Annuale
                        tipo = DateInterval.Year
                End Select


                For i = 1 To form.Numero
                    dataArrivo = DateAdd(tipo, valore, dataPartenza)
                    dataArrivo = DateAdd(DateInterval.Day, -1, dataArrivo)

                    oggetto.Riga_Aggiungi_Bulk(dataPartenza, dataArrivo)
                    dataPartenza = DateAdd(DateInterval.Day, 1, dataArrivo)

                Next
                oggetto.Riga_Aggiungi_Bulk_Concludi()
                oggetto.AggiornaWizard()
                New_Load(True)
            End If
        End Using

    End Sub

    Private Sub VerificaEsistenza()
        On Error Resume Next

        CtrBollette1.BringToFront()
    End Sub
    ''' <summary>
    ''' Creates the inventory control only once, fills the right panel with it, and brings it in
    ''' front of the grid.
    ''' </summary>
    Private Sub VerificaEsistenza2()
        On Error Resume Next
        If CtrInventario1 Is Nothing Then
            CtrInventario1 = New ctrInventarioEnergetico
            CtrInventario1.Dock = DockStyle.Fill
            Me.SplitContainerBollette.Panel2.Controls.Add(CtrInventario1)
        End If
        CtrInventario1.BringToFront()
    End Sub

    Private Sub MostraSelezione()
        On Error Resume Next
        ' Values below 1000 are fuel categories and show the bills grid; 1000 is the inventory
        ' node.
        If pIdSel2014 < 1000 Then
            VerificaEsistenza()

            ' Saves the grid's pending edits for the previous category before its Bollette is
            ' replaced.
            CtrBollette1.Registra()
            CtrBollette1.Bollette = ClGlobal.edificio.GetBolletta(CType(pIdSel2014, Archivi.clCombustibile.E_CATEGORIA), guidUI)
            CtrBollette1.guidUI = guidUI

            CtrBollette1.New_Load(ClGlobal.folderTemp)
            CtrBollette1.BringToFront()
            CtrBollette1.Dock = DockStyle.Fill
            CtrBollette1.Visible = True
            viewBollette = True
        Else
            VerificaEsistenza2()

            CtrInventario1.BringToFront()
            ' The inventory gets the bills both keyed by fuel name and keyed by category, plus the
            ' useful floor area, all set before its New_Load reads them.
            CtrInventario1.DizionarioBollette = getDizionarioCombustibili()
            CtrInventario1.SupUtile = ClGlobal.edificio.Superficie_2013

            CtrInventario1.DizionarioBollettePerCategoria = getDizionarioCombustibiliPerCategoria()
            CtrInventario1.New_Load()
            viewBollette = False
        End If

        Application.DoEvents()
    End Sub
    Private Sub ctrBollette1_Aggiorna(sender As Object, e As EventArgs)
        'il grid delle bollette è cambiato
        On Error Resume Next
        ' Only nodes built by New_Load are updated; for others the event is not passed on to the
        ' host either.
        Dim nodo As Node = AdvTree1.SelectedNode
        If nodo Is Nothing OrElse Not nodo.Name.StartsWith("W") Then
            Exit Sub
        End If
        Dim inx As Integer = nodo.Tag
        Dim bolletta As clBollette = ClGlobal.edificio.GetBolletta(inx, guidUI)
        Dim unitaMisura As String = "kWh"

        ' Only labels with the markup line are rebuilt, so the inventory node, which has none, is
        ' left as it is.
        If nodo.Text.Contains("<") Then
            AdvTree1.BeginUpdate()

            ' Same units as New_Load; electricity, district heating and any category not listed
            ' keep the kWh default.
            Select Case CType(nodo.Tag, Archivi.clCombustibile.E_CATEGORIA)
                Case E_CATEGORIA.GAS_NATURALE
                    unitaMisura = "m³"
                Case E_CATEGORIA.BIOMASSA_SOLIDA
                    unitaMisura = "kg"
                Case E_CATEGORIA.ENERGIA_ELETTRICA
                Case E_CATEGORIA.GASOLIO
                    unitaMisura = "kg"
                Case E_CATEGORIA.GPL
                    unitaMisura = "m³"
                Case E_CATEGORIA.OLIO_COMBUSTIBILE
                    unitaMisura = "kg"
                Case E_CATEGORIA.TELERISCALDAMENTO
                Case E_CATEGORIA.CARBONE
                    unitaMisura = "kg"
                Case E_CATEGORIA.BIOMASSA_LIQUIDA_O_GASSOSA
                    unitaMisura = "kg"
                Case E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                    unitaMisura = "kg"
            End Select

            ' Keeps the text before the markup, for example "Gas" from "Gas<br/>...", then adds
            ' the recomputed consumption line.
            nodo.Text = nodo.Text.Substring(0, nodo.Text.IndexOf("<"))
            nodo.Text &= "<br/><font color=""#B77540"" size=""10"" >"
            If bolletta.Count > 0 Then
                nodo.Text &= String.Format("{0} {1}/a", bolletta.consumoMedioAnnuo.ToString("N2"), unitaMisura)
                If Not Semplificato Then
                    nodo.Text &= String.Format(" ({0} €)", bolletta.Costo(0, False).ToString("N2"))
                End If
            Else
                nodo.Text &= "Nessuna bolletta registrata"
            End If

            nodo.Text &= "</font>"
            AdvTree1.EndUpdate()
            ' Refresh forces the tree to repaint the changed label at once.
            AdvTree1.Refresh()
        End If

        RaiseEvent Aggiornato(Me, e)
    End Sub
    Private Function getDizionarioCombustibili() As Dictionary(Of String, clBollette)
        On Error Resume Next
        Dim dic = New Dictionary(Of String, clBollette)
        Dim sensus As New clCollezioneCombustibili
        ' Loads fuels with different flags from New_Load, so the set of fuels may differ from the
        ' tree nodes.
        sensus.CaricaCombustibiliUsati(ClGlobal.edificio, True, True, False)

        For i As Integer = 0 To sensus.Count - 1
            ' Keyed by fuel name; if a name repeats, Add fails and On Error Resume Next skips it,
            ' keeping the first entry.
            dic.Add(sensus(i).NomeCombustibile, ClGlobal.edificio.GetBolletta(sensus(i).Categoria, guidUI))
        Next

        Return dic
    End Function

    Private Function getDizionarioCombustibiliPerCategoria() As Dictionary(Of clCombustibile.E_CATEGORIA, clBollette)
        On Error Resume Next
        Dim dic = New Dictionary(Of clCombustibile.E_CATEGORIA, clBollette)
        Dim sensus As New clCollezioneCombustibili
        sensus.CaricaCombustibiliUsati(ClGlobal.edificio, True, True, False)

        For i As Integer = 0 To sensus.Count - 1
            ' Keyed by category; a repeated category is skipped the same way, keeping the first.
            dic.Add(sensus(i).Categoria, ClGlobal.edificio.GetBolletta(sensus(i).Categoria, guidUI))
        Next

        Return dic
    End Function

    Private Sub SistemaColonne()
        On Error Resume Next

    End Sub
End Class
