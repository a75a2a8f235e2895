' Shows a searchable two-level tree of brand folders and model rows for one of three archives:
' thermal solar panels, photovoltaic panels or storage batteries, as chosen by View. New_Load or
' Nuova starts the background worker, which replaces the collection for the current view from the
' database. On completion Mostra rebuilds the tree from that in-memory collection and, if asked,
' selects the last created record. Model rows are named "E" plus their database id, and
' GetIDSelezione parses that name back for the edit, delete, print, duplicate and favourite
' actions. A floating panel and a line are kept beside the selected model row, and folder
' expansion is remembered by brand text across rebuilds.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clVarie
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Imports DevComponents.AdvTree

Namespace TERMOLOG.Solare
''' <summary>
''' User control that owns the tree, the search box, the context menu and the floating panel; the
''' owner picks View, calls New_Load and listens to Selected and Condividi.
''' </summary>
Public Class ctrAlberoPannelli

#Region "Events"
    ''' <summary>
    ''' Raised after a node is selected, with sender set to a "brand|model" string rather than the
    ''' control; for a brand folder the model part is empty, e.g. "Brand|".
    ''' </summary>
    Public Event Selected(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Carries the Id of the selected model row and is raised only when that Id is above zero.
    ''' </summary>
    Public Event Condividi(ID As Integer)

    ''' <summary>
    ''' The numeric values matter: Duplica passes pView + 1 to Choose, so 0, 1 and 2 map to
    ''' "solare", "foto" and "batteria" in that order.
    ''' </summary>
    Public Enum ETIPOSTRUTTURA
        PANNELLOSOLARE = 0
        PANNELLOFOTOVOLTAICO = 1
        BATTERIEACCUMULO = 2
    End Enum
#End Region

#Region "Attributes"
    ''' <summary>
    ''' One collection per view, each replaced by a new instance in BackgroundWorker1_DoWork for its
    ''' own view and Nothing until that view is first loaded.
    ''' </summary>
    Private iPannelliSolariT As clCollezione_PannelliSolari
    Private iPannelliSolariF As clCollezione_PannelliFotovoltaici
    Private leBatterie As clCollezione_BatterieAccumulo
    Private pView As ETIPOSTRUTTURA = ETIPOSTRUTTURA.PANNELLOSOLARE
    Private Property pTabella As String
    ''' <summary>
    ''' Keyed by brand folder text, with the value recording whether that folder was expanded at the
    ''' last rebuild; entries are overwritten but never removed.
    ''' </summary>
    Private pDizioAperte As New Dictionary(Of String, Boolean)
    ''' <summary>
    ''' Index of the last visible data column, set by each Mostra method and used to align the
    ''' floating panel's right edge with that column.
    ''' </summary>
    Private idLastCol As Integer
#End Region

#Region "Properties"
    ''' <summary>
    ''' The setter only stores the view; nothing is reloaded or redrawn until New_Load or Mostra is
    ''' called.
    ''' </summary>
    Public Property View() As ETIPOSTRUTTURA
        Get
            Return pView
        End Get

        Set(ByVal value As ETIPOSTRUTTURA)
            pView = value
        End Set
    End Property
    Public Property Tabella As E_TABELLA
    ''' <summary>
    ''' Database id of the selected model row, set by AfterNodeSelect and reset to 0 for a brand
    ''' folder or an empty selection.
    ''' </summary>
    Public Property Id As Integer

#End Region

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub


    ''' <summary>
    ''' Applies the tree's visual style, attaches the context menu and prepares the thin separator
    ''' line drawn under the selected row.
    ''' </summary>
    Private Sub initForm()
        txtCercaGenerale.WatermarkImage = My.Resources.Resources.find

        AdvTree1.ContextMenuStrip = ContextMenuStrip1
        Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        AdvTree1.BackgroundStyle.Class = "" 'bordo disattivato
        AdvTree1.ColumnsBackgroundStyle.MarginTop = 0
        AdvTree1.ColumnsBackgroundStyle.MarginBottom = 0
        AdvTree1.GridRowLines = False
        AdvTree1.GridColumnLines = False
        AdvTree1.ColumnsBackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        AdvTree1.ColumnsBackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None


        'elemento in grassetto con gli stessi colori originali
        AdvTree1.NodeSpacing = 4

        AdvTree1.Styles(4).Font = AdvTree1.Font

        CondividiToolStripMenuItem.Image = My.Resources.Resources.web

        Line1.Height = 1
        Line1.ForeColor = Color.Gray
    End Sub
    ''' <summary>
    ''' Starts a background load only when the current view's collection is Nothing or empty and the
    ''' worker is idle; otherwise nothing happens and the tree is not redrawn.
    ''' </summary>
    Public Sub New_Load(Optional ByVal _selezionaUltimo As Boolean = False)
        ' With On Error Resume Next any failing statement is skipped and execution continues with
        ' the next one, here and in the other methods that use it.
        On Error Resume Next
        Dim _daCaricare As Boolean
        Select Case pView
            Case ETIPOSTRUTTURA.PANNELLOSOLARE : _daCaricare = iPannelliSolariT Is Nothing OrElse iPannelliSolariT.Count = 0
            Case ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO : _daCaricare = iPannelliSolariF Is Nothing OrElse iPannelliSolariF.Count = 0
            Case ETIPOSTRUTTURA.BATTERIEACCUMULO : _daCaricare = leBatterie Is Nothing OrElse leBatterie.Count = 0
        End Select
        If _daCaricare Then
            If Not BackgroundWorker1.IsBusy Then
                ' The flag travels through DoWork into e.Result, so a True value makes the
                ' completion handler select lastCreatedID of the reloaded collection.
                BackgroundWorker1.RunWorkerAsync(_selezionaUltimo)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Routes every redraw to the builder for the current view; none of them reads the database,
    ''' they work on the collection already held.
    ''' </summary>
    Private Sub Mostra()
        Select Case pView
            Case ETIPOSTRUTTURA.PANNELLOSOLARE : MostraPannelliSolariTermici()
            Case ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO : MostraPannelliFotovoltaici()
            Case ETIPOSTRUTTURA.BATTERIEACCUMULO : MostraBatterieAccumulo()
        End Select
    End Sub
    ''' <summary>
    ''' Rebuilds the thermal panel tree: it saves folder expansion, clears the tree, sets five
    ''' column headers, then groups models under brand folders while filtering by the search text.
    ''' </summary>
    Public Sub MostraPannelliSolariTermici()
        On Error Resume Next
        Dim _nodes As New List(Of Node)
        ' Sentinel brand so that the first element opens a folder; grouping compares each brand
        ' only with the previous one.
        Dim _prec As String = "------"

        ' Expansion is read from the old nodes before ClearAndDisposeAllNodes destroys them, so
        ' the rebuilt folders can be reopened.
        For Each _node As Node In AdvTree1.Nodes
            If _node.Expanded Then pDizioAperte(_node.Text) = True Else pDizioAperte(_node.Text) = False
        Next
        ' Lowered once here; Contains is an ordinal, case-sensitive test, so matching relies on
        ' TestoRicerca being lower case as well.
        Dim _strCerca As String = txtCercaGenerale.Text.ToLower
        Dim _conRicerca As Boolean = Not String.IsNullOrEmpty(_strCerca)

        AdvTree1.BeginUpdate()
        AdvTree1.ClearAndDisposeAllNodes()
        Cursor = Cursors.WaitCursor

        AdvTree1.Columns(0).Text = "MARCA E MODELLO"
        AdvTree1.Columns(1).Text = "S [m²]"
        AdvTree1.Columns(1).Visible = True
        AdvTree1.Columns(2).Text = "a1"
        AdvTree1.Columns(2).Visible = True
        AdvTree1.Columns(3).Text = "a2"
        AdvTree1.Columns(3).Visible = True
        AdvTree1.Columns(4).Text = "EFF. [%]"
        AdvTree1.Columns(4).Visible = True

        ResizeColonne()

        Dim _n As Node = Nothing
        If iPannelliSolariT.Count > 0 Then
            Application.DoEvents()

            Dim _idVoce As Integer = -1
            ' Folders form only from consecutive equal brands, which is why the worker sets
            ' OrdinaMarcaModello; brands ordered A, B, A would yield two separate A folders.
            For Each elemento As clPannelloSolare In iPannelliSolariT
                ' Empty brand or model text is replaced in the loaded object itself, not just in
                ' the displayed node.
                If elemento.Marca = "" Then elemento.Marca = "Esempio"
                If elemento.Modello = "" Then elemento.Modello = "Esempio"

                ' Filtering happens in memory, so typing in the search box never needs a new
                ' database read.
                If _conRicerca AndAlso Not elemento.TestoRicerca.Contains(_strCerca) Then Continue For

                If elemento.Marca <> _prec Then
                    _n = New Node(elemento.Marca)
                    _n.Tag = 1
                    _n.Image = My.Resources.Resources.Folder_16x16
                    _nodes.Add(_n)

                    ' During a search the saved state is ignored, because ExpandAll opens every
                    ' folder after the nodes are added.
                    If Not _conRicerca Then
                        If pDizioAperte.ContainsKey(elemento.Marca) Then
                            If pDizioAperte(elemento.Marca) Then _n.Expand()
                        End If
                    End If
                End If

                Dim _n3 As New Node(elemento.Modello)
                _n3.Tag = 2
                ' For idDB 57 the name is "E57"; Seleziona, GetIDSelezione and AfterNodeSelect
                ' depend on this exact form.
                _n3.Name = "E" & elemento.idDB.ToString
                _n3.Image = My.Resources.Resources.generica_TV_arancio
                ' The formats round to fixed decimals, e.g. a surface of 2.345 becomes "2.35" and
                ' a coefficient of 3.5 becomes "3.500".
                _n3.Cells.Add(New Cell(Format(elemento.SupEsterna, "0.00")))
                _n3.Cells.Add(New Cell(Format(elemento.K1, "0.000")))
                _n3.Cells.Add(New Cell(Format(elemento.K2, "0.000")))
                _n3.Cells.Add(New Cell(Format(elemento.GradoRendimento, "0.0")))
                ' Counting back from the end of Cells styles exactly the four cells added just
                ' above, whatever the total count is.
                _n3.Cells(_n3.Cells.Count - 1).StyleNormal = AdvTree1.Styles(1)
                _n3.Cells(_n3.Cells.Count - 2).StyleNormal = AdvTree1.Styles(1)
                _n3.Cells(_n3.Cells.Count - 3).StyleNormal = AdvTree1.Styles(1)
                _n3.Cells(_n3.Cells.Count - 4).StyleNormal = AdvTree1.Styles(1)

                _n3.Cells(2).StyleNormal = ElementStyle2 'allinea le colonne a destra

                ' The Count checks keep these indexes from going past the cells that actually
                ' exist on the row.
                If _n3.Cells.Count > 4 Then _n3.Cells(3).StyleNormal = ElementStyle2
                If _n3.Cells.Count > 4 Then _n3.Cells(4).StyleNormal = ElementStyle2 'allinea le colonne a destra
                If _n3.Cells.Count > 5 Then _n3.Cells(5).StyleNormal = ElementStyle2
                If _n3.Cells.Count > 6 Then _n3.Cells(6).StyleNormal = ElementStyle2 'allinea le colonne a destra

                ' _n is the most recent brand folder, so each model lands in the folder of its own
                ' brand.
                _n.Nodes.Add(_n3)
                _prec = elemento.Marca
            Next

            ' All folders are added in one call while updates are suspended, which avoids a redraw
            ' for each node.
            AdvTree1.Nodes.AddRange(_nodes.ToArray)

            If _conRicerca Then
                AdvTree1.ExpandAll()
            End If

            AdvTree1.EndUpdate()
            Application.DoEvents()

        End If
        AdvTree1.Visible = True
        Cursor = Cursors.Arrow
        ' Column 4 is the last visible one in this view, and the floating panel is aligned to it.
        idLastCol = 4
    End Sub
    ''' <summary>
    ''' Builds the photovoltaic tree in the same way as the thermal one, with type, peak power per
    ''' area, efficiency and absorber surface as the data columns.
    ''' </summary>
    Public Sub MostraPannelliFotovoltaici()
        On Error Resume Next
        Dim _nodes As New List(Of Node)
        Dim _prec As String = "------"

        For Each _node As Node In AdvTree1.Nodes
            If _node.Expanded Then pDizioAperte(_node.Text) = True Else pDizioAperte(_node.Text) = False
        Next
        Dim _strCerca As String = txtCercaGenerale.Text.ToLower
        Dim _conRicerca As Boolean = Not String.IsNullOrEmpty(_strCerca)

        AdvTree1.BeginUpdate()
        AdvTree1.ClearAndDisposeAllNodes()
        Cursor = Cursors.WaitCursor

        AdvTree1.Columns(0).Text = "MARCA MODELLO"
        AdvTree1.Columns(1).Text = "TIPO"
        AdvTree1.Columns(2).Text = "Kpv [kW/m²]"
        AdvTree1.Columns(2).Visible = True
        AdvTree1.Columns(3).Text = "EFF. [%]"
        AdvTree1.Columns(3).Visible = True
        AdvTree1.Columns(4).Text = "S [m²]"
        AdvTree1.Columns(4).Visible = True

        ResizeColonne()

        Dim _n As Node = Nothing
        If iPannelliSolariT.Count > 0 Then
            ' Declared outside the loop, so a Tipo outside 0 to 5 leaves the type text of the
            ' previous row in place.
            Dim strTipo As String = ""
            Application.DoEvents()

            Dim _idVoce As Integer = -1
            For Each elemento As clPannelloFotovoltaico In iPannelliSolariF
                If elemento.Marca = "" Then elemento.Marca = "Esempio"
                If elemento.Modello = "" Then elemento.Modello = "Esempio"

                If _conRicerca AndAlso Not elemento.TestoRicerca.Contains(_strCerca) Then Continue For

                If elemento.Marca <> _prec Then
                    _n = New Node(elemento.Marca)
                    _n.Tag = 1
                    _n.Image = My.Resources.Resources.Folder_16x16
                    _nodes.Add(_n)

                    If Not _conRicerca Then
                        If pDizioAperte.ContainsKey(elemento.Marca) Then
                            If pDizioAperte(elemento.Marca) Then _n.Expand()
                        End If
                    End If
                End If

                Dim _n3 As New Node(elemento.Modello)
                _n3.Tag = 2
                _n3.Name = "E" & elemento.idDB.ToString
                _n3.Image = My.Resources.Resources.generica_TV_arancio

                Select Case elemento.Tipo
                    Case 0 : strTipo = My.Resources.Silicio_monocristallino
                    Case 1 : strTipo = My.Resources.Silicio_policristallino
                    Case 2 : strTipo = My.Resources.Film_sottile_di_silicio_amorfo
                    Case 3 : strTipo = My.Resources.Altri_strati_di_film_sottile
                    Case 4 : strTipo = My.Resources.Film_sottile_di_diseleniuro_di
                    Case 5 : strTipo = My.Resources.Film_sottile_di_telluro_di_cad
                End Select

                _n3.Cells.Add(New Cell(strTipo))
                ' The stored value is divided by 1000 before display, e.g. 180 is shown as
                ' "0.180".
                _n3.Cells.Add(New Cell(Format(elemento.KpvMq / 1000, "0.000")))
                _n3.Cells.Add(New Cell(Format(elemento.GradoRendimento, "0.0")))
                _n3.Cells.Add(New Cell(Format(elemento.SupAssorbente, "0.00")))
                _n3.Cells(_n3.Cells.Count - 1).StyleNormal = AdvTree1.Styles(1)
                _n3.Cells(_n3.Cells.Count - 2).StyleNormal = AdvTree1.Styles(1)
                _n3.Cells(_n3.Cells.Count - 3).StyleNormal = AdvTree1.Styles(1)
                _n3.Cells(2).StyleNormal = ElementStyle2 'allinea le colonne a destra

                _n.Nodes.Add(_n3)
                _prec = elemento.Marca
            Next

            AdvTree1.Nodes.AddRange(_nodes.ToArray)

            If _conRicerca Then
                AdvTree1.ExpandAll()
            End If

            AdvTree1.EndUpdate()
            Application.DoEvents()

        End If
        AdvTree1.Visible = True
        Cursor = Cursors.Arrow
        idLastCol = 4
    End Sub
    ''' <summary>
    ''' Builds the battery tree with only capacity and power as data columns; columns 3 and 4 are
    ''' hidden, and the other views show them again.
    ''' </summary>
    Public Sub MostraBatterieAccumulo()
        On Error Resume Next
        Dim _nodes As New List(Of Node)
        Dim _prec As String = "------"

        For Each _node As Node In AdvTree1.Nodes
            If _node.Expanded Then pDizioAperte(_node.Text) = True Else pDizioAperte(_node.Text) = False
        Next
        Dim _strCerca As String = txtCercaGenerale.Text.ToLower
        Dim _conRicerca As Boolean = Not String.IsNullOrEmpty(_strCerca)

        AdvTree1.BeginUpdate()
        AdvTree1.ClearAndDisposeAllNodes()
        Cursor = Cursors.WaitCursor

        AdvTree1.Columns(0).Text = "MARCA MODELLO"
        AdvTree1.Columns(1).Text = "CAPACITA [kWh]"
        AdvTree1.Columns(1).Visible = True
        AdvTree1.Columns(2).Text = "POTENZA [kW]"
        AdvTree1.Columns(2).Visible = True
        AdvTree1.Columns(3).Visible = False
        AdvTree1.Columns(4).Visible = False

        ResizeColonne()

        Dim _n As Node = Nothing
        If iPannelliSolariT.Count > 0 Then
            Application.DoEvents()

            Dim _idVoce As Integer = -1
            For Each elemento As clBatteriaAccumulo In leBatterie
                If elemento.Marca = "" Then elemento.Marca = "Esempio"
                If elemento.Modello = "" Then elemento.Modello = "Esempio"

                If _conRicerca AndAlso Not elemento.TestoRicerca.Contains(_strCerca) Then Continue For

                If elemento.Marca <> _prec Then
                    _n = New Node(elemento.Marca)
                    _n.Tag = 1
                    _n.Image = My.Resources.Resources.Folder_16x16
                    _nodes.Add(_n)

                    If Not _conRicerca Then
                        If pDizioAperte.ContainsKey(elemento.Marca) Then
                            If pDizioAperte(elemento.Marca) Then _n.Expand()
                        End If
                    End If
                End If

                Dim _n3 As New Node(elemento.Modello)
                _n3.Tag = 2
                _n3.Name = "E" & elemento.idDB.ToString
                _n3.Image = My.Resources.Resources.generica_TV_arancio
                ' "N0" rounds to a whole number with group separators according to the current
                ' culture, e.g. 1234.6 becomes "1,235" in an English locale.
                _n3.Cells.Add(New Cell(Format(elemento.Capacita, "N0")))
                _n3.Cells.Add(New Cell(Format(elemento.Potenza, "N0")))
                _n3.Cells(_n3.Cells.Count - 1).StyleNormal = AdvTree1.Styles(1)
                _n3.Cells(_n3.Cells.Count - 2).StyleNormal = AdvTree1.Styles(1)

                _n.Nodes.Add(_n3)
                _prec = elemento.Marca
            Next

            AdvTree1.Nodes.AddRange(_nodes.ToArray)

            If _conRicerca Then
                AdvTree1.ExpandAll()
            End If

            AdvTree1.EndUpdate()
            Application.DoEvents()

        End If
        AdvTree1.Visible = True
        Cursor = Cursors.Arrow
        ' Only columns 1 and 2 are visible here, so the floating panel is aligned to column 2.
        idLastCol = 2
    End Sub
    ''' <summary>
    ''' Gives each data column from 1 to idCol a fixed width w and leaves column 0, which holds the
    ''' names, the space that remains.
    ''' </summary>
    Public Sub ResizeColonne()
        On Error Resume Next


        Dim idCol As Integer
        Dim w As Integer
        Select Case pView
            Case ETIPOSTRUTTURA.PANNELLOSOLARE
                idCol = 4
                w = 60
            Case ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO
                idCol = 4
                w = 90
            Case Else
                idCol = 2
                w = 120

        End Select

        Dim wTotal As Single
        For i As Integer = 1 To idCol
            AdvTree1.Columns(i).Width.Absolute = w
            wTotal += AdvTree1.Columns(i).Width.Absolute
        Next
        ' Example for thermal panels with a 500 px tree and a 17 px scrollbar: 500 − 4×60 − 17 −
        ' 2×3 = 237 px; a result of zero or less leaves column 0 unchanged.
        wTotal = AdvTree1.Width - wTotal - SystemInformation.VerticalScrollBarWidth - 2 * (idCol - 1)
        If wTotal > 0 Then AdvTree1.Columns(0).Width.Absolute = wTotal


    End Sub
    ''' <summary>
    ''' Selects the model row for a database id; when no node has that name the selection becomes
    ''' Nothing and the floating panel is hidden.
    ''' </summary>
    Public Sub Seleziona(_id As Integer)
        On Error Resume Next
        AdvTree1.SelectedNode = AdvTree1.FindNodeByName("E" & _id.ToString)
        If AdvTree1.SelectedNode IsNot Nothing Then AdvTree1.SelectedNode.EnsureVisible()

        FlottanteRelazione_Mostra()
    End Sub
    ''' <summary>
    ''' Places the floating panel on the selected model row and the line under it, and hides the
    ''' panel when nothing or a brand folder is selected.
    ''' </summary>
    Private Sub FlottanteRelazione_Mostra()
        On Error Resume Next

        Dim nodo As Node = AdvTree1.SelectedNode
        PanelFloat.BackColor = CostantiColori.VERDE_CHIARO
        If nodo Is Nothing OrElse nodo.Tag = 1 Then
            PanelFloat.Visible = False
            Exit Sub
        End If

        ' The panel takes the row height, so it covers exactly one row.
        PanelFloat.Height = nodo.Bounds.Height

        ' The x position puts the panel's right edge on the right edge of column idLastCol; the y
        ' position centres it on the row, which with equal heights reduces to tree Top plus row Y.
        PanelFloat.Location = New Point(AdvTree1.Columns(idLastCol).Bounds.Left + AdvTree1.Columns(idLastCol).Bounds.Width - PanelFloat.Width, AdvTree1.Top + nodo.Bounds.Location.Y + nodo.Bounds.Height / 2 - PanelFloat.Height / 2)
        Line1.Location = New Point(nodo.Bounds.Left + 5, PanelFloat.Top + PanelFloat.Height + 1)
        Line1.Width = nodo.Bounds.Width
        Line1.BringToFront()

        ' Visibility is only switched on here, and only for a row on screen; the scroll, wheel and
        ' resize handlers switch it off because the stored position goes stale.
        If Not PanelFloat.Visible Then
            PanelFloat.Visible = nodo.IsVisible
        End If

    End Sub
    ''' <summary>
    ''' Returns the id taken from the selected node's name, e.g. "E57" gives 57; brand folders have
    ''' no name and give 0, as does a name whose suffix fails CInt, because the error is skipped.
    ''' </summary>
    Private Function GetIDSelezione() As Integer
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing OrElse AdvTree1.SelectedNode.Name = "" Then Return 0
        GetIDSelezione = CInt(AdvTree1.SelectedNode.Name.Substring(1))
    End Function
    ''' <summary>
    ''' Opens the edit dialog for the selected record and, on OK, redraws the tree and tries to
    ''' select the row through the dialog's idStruttura.
    ''' </summary>
    Public Sub Modifica()
        On Error Resume Next
        Dim _id As Integer = GetIDSelezione()
        If _id = 0 Then
            MsgBox(My.Resources.Seleziona_l_elemento_che_vuoi_, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If
        Select Case pView
            Case ETIPOSTRUTTURA.PANNELLOSOLARE
                Dim f As New frmArchivioPannelloSolare(_id)


                If f.ShowDialog() = DialogResult.OK Then
                    Mostra()
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(f.txtMarca.Text)
                    TrovaStruttura(f.idStruttura, "solare")
                    f = Nothing
                End If

            Case ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO
                Dim f As New frmArchivioPannelloFotovoltaico(_id)
                If f.ShowDialog() = DialogResult.OK Then
                    Mostra()
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(f.txtMarca.Text)
                    TrovaStruttura(f.idStruttura, "foto")
                    f = Nothing
                End If

            Case ETIPOSTRUTTURA.BATTERIEACCUMULO
                Dim f As New frmArchivio_Batteria(_id)
                If f.ShowDialog() = DialogResult.OK Then
                    Mostra()
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(f.txtMArca.Text)
                    TrovaStruttura(f.idStruttura, "batteria")
                    f = Nothing
                End If

        End Select

    End Sub
    ''' <summary>
    ''' Asks for confirmation, optionally mirrors the deletion to the cloud, deletes the row by
    ''' table name and id, then removes the node from the tree.
    ''' </summary>
    Public Sub Elimina()
        On Error Resume Next

        Dim _id As Integer = GetIDSelezione()
        If _id = 0 Then
            MsgBox(My.Resources.Seleziona_l_elemento_che_vuoi_, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If

        If MsgBox(My.Resources.Elimino_l_elemento & AdvTree1.SelectedNode.Text & "?", vbQuestion + MsgBoxStyle.YesNo, My.Resources.Attenzione0) = MsgBoxResult.No Then Exit Sub

        Select Case pView
            Case ETIPOSTRUTTURA.PANNELLOSOLARE
                ' Thermal panels sync whenever Programma.isLogical is set, while the other two
                ' views also require clGlobal.CLOUD.
                If Programma.isLogical Then ctrCloud.SincronizzaElemento_Elimina(clCollezione_PannelliSolari.RetrieveFromDB(_id))
                clHelperDBSqlCE.Elimina(Nothing, "PannelliSolari", _id)
            Case ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO
                If (clGlobal.CLOUD = True) Then
                    If Programma.isLogical Then ctrCloud.SincronizzaElemento_Elimina(clCollezione_PannelliFotovoltaici.RetrieveFromDB(_id))
                End If
                clHelperDBSqlCE.Elimina(Nothing, "PannelliFotovoltaici", _id)

            Case ETIPOSTRUTTURA.BATTERIEACCUMULO
                If (clGlobal.CLOUD = True) Then
                    If Programma.isLogical Then ctrCloud.SincronizzaElemento_Elimina(clCollezione_PannelliFotovoltaici.RetrieveFromDB(_id))
                End If
                clHelperDBSqlCE.Elimina(Nothing, "BatterieAccumulo", _id)

        End Select
        ' Only the tree node is removed here; the in-memory collection is not touched in this
        ' method.
        AdvTree1.SelectedNode.Remove()
    End Sub
    ''' <summary>
    ''' Prints the selected record through the print class of the current view; the demo version and
    ''' brand folders are rejected with a message.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next
        If Programma.VersioneDEMO Then
            MsgBox(My.Resources.Nella_versione_dimostrativa_qu, MsgBoxStyle.Information, My.Resources.VERSIONE_DEMO)
            Exit Sub
        End If

        Dim _id As Integer = GetIDSelezione()
        If _id = 0 Then
            MsgBox(My.Resources.Seleziona_l_elemento_che_vuoi_0, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If
        Dim top As Integer
        Dim xls As String = ""
        ' Because errors are skipped, the wait cursor is reset at the end even when reading or
        ' printing fails.
        Cursor = Cursors.WaitCursor
        If pView = ETIPOSTRUTTURA.PANNELLOSOLARE Then
            Dim obj As New clPannelloSolare_Stampa
            obj.readFromDB(_id) : obj.Stampa(True, clGlobal.folderTemp)
        Else
            If pView = ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO Then
                Dim obj As New clPannelloFotovoltaico_Stampa
                obj.readFromDB(_id) : obj.Stampa(True)
            Else
                Dim obj As New Solare.Elementi.clBatteriaAccumulo_Stampa
                obj.readFromDB(_id) : obj.Stampa(True)
            End If
        End If
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies the selected record as a new database entry: it clears idDB, assigns a fresh GUID and
    ''' prefixes the model with "Copia di ", then redraws and selects the copy.
    ''' </summary>
    Public Sub Duplica()
        On Error Resume Next
        Dim ris As String = ""
        Dim _idDbNew As Integer
        Dim bolSolare As Boolean = pView = ETIPOSTRUTTURA.PANNELLOSOLARE

        Dim _idx As Integer = AdvTree1.SelectedIndex
        If AdvTree1.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_l_elemento_che_vuoi_1, vbInformation, My.Resources.Attenzione0)
            Exit Sub
        End If

        Dim _id As Integer = GetIDSelezione()

        Dim preMarca As String = ""


        ' Typed as Object so the same late-bound calls work for all three record classes.
        Dim el As Object = Nothing
        Select Case pView
            Case ETIPOSTRUTTURA.PANNELLOSOLARE : el = New clPannelloSolare
            Case ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO : el = New clPannelloFotovoltaico
            Case ETIPOSTRUTTURA.BATTERIEACCUMULO : el = New clBatteriaAccumulo
        End Select

        ' For a brand folder GetIDSelezione gives 0, and whether anything gets copied then depends
        ' on readFromDB.
        If Not el.readFromDB(_id) Then Exit Sub
        el.idDB = 0 : el.GUID = Guid.NewGuid().ToString : el.Modello = "Copia di " & el.Modello
        ' The id returned by writeOnDB is kept so the copy can be looked up after the redraw.
        _idDbNew = el.writeOnDB

        preMarca = el.Marca
        Mostra()
        AdvTree1.SelectedNode = AdvTree1.FindNodeByName(preMarca)
        ' Example: for PANNELLOFOTOVOLTAICO, pView + 1 = 2, so Choose returns "foto".
        TrovaStruttura(_idDbNew, Choose(pView + 1, "solare", "foto", "batteria"))


    End Sub

    ''' <summary>
    ''' Flips the favourite flag of the selected record and writes it back; the tree is not redrawn
    ''' here.
    ''' </summary>
    Public Sub Preferito()
        On Error Resume Next
        Dim _id As Integer = GetIDSelezione()
        If _id > 0 Then
            Dim el As Object = Nothing
            Select Case pView
                Case ETIPOSTRUTTURA.PANNELLOSOLARE : el = New clPannelloSolare
                Case ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO : el = New clPannelloFotovoltaico
                Case ETIPOSTRUTTURA.BATTERIEACCUMULO : el = New clBatteriaAccumulo
            End Select

            If Not el.readFromDB(_id) Then Exit Sub
            el.Preferito = Not el.Preferito : el.writeOnDB()

        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Opens an empty record dialog for the current view, prefilled with the text of whichever node
    ''' is selected, brand or model, and on OK reloads the tree.
    ''' </summary>
    Public Sub Nuova()
        On Error Resume Next
        Select Case pView
            Case ETIPOSTRUTTURA.PANNELLOSOLARE
                Dim f As New frmArchivioPannelloSolare(0)
                If AdvTree1.SelectedNode IsNot Nothing Then f.txtMarca.Text = AdvTree1.SelectedNode.Text
                If f.ShowDialog() = DialogResult.OK Then
                    ' An idle worker reloads from the database and then selects lastCreatedID; a
                    ' busy one leaves only a redraw from the current collection.
                    If Not BackgroundWorker1.IsBusy Then
                        BackgroundWorker1.RunWorkerAsync(True)
                    Else
                        Mostra()
                    End If
                    ' This runs right after RunWorkerAsync returns, before the background reload
                    ' has finished.
                    TrovaStruttura(f.idStruttura, "solare")
                    f = Nothing
                End If

            Case ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO
                Dim f As New frmArchivioPannelloFotovoltaico(0)
                If AdvTree1.SelectedNode IsNot Nothing Then f.txtMarca.Text = AdvTree1.SelectedNode.Text
                If f.ShowDialog() = DialogResult.OK Then
                    If Not BackgroundWorker1.IsBusy Then
                        BackgroundWorker1.RunWorkerAsync(True)
                    Else
                        Mostra()
                    End If
                    TrovaStruttura(f.idStruttura, "foto")
                    f = Nothing
                End If

            Case ETIPOSTRUTTURA.BATTERIEACCUMULO
                Dim f As New frmArchivio_Batteria(0)
                If AdvTree1.SelectedNode IsNot Nothing Then f.txtMArca.Text = AdvTree1.SelectedNode.Text
                If f.ShowDialog() = DialogResult.OK Then
                    If Not BackgroundWorker1.IsBusy Then
                        BackgroundWorker1.RunWorkerAsync(True)
                    Else
                        Mostra()
                    End If
                    TrovaStruttura(f.idStruttura, "batteria")
                    f = Nothing
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Selects all the search text and focuses the box, so typing replaces the previous query.
    ''' </summary>
    Public Sub startSearch()
        txtCercaGenerale.SelectionStart = 0
        txtCercaGenerale.SelectionLength = txtCercaGenerale.Text.Length
        txtCercaGenerale.Focus()
    End Sub
#Region "Helper"
    ''' <summary>
    ''' Selects the node named prefisso followed by the id; when there is no such node the selection
    ''' becomes Nothing.
    ''' </summary>
    Private Sub TrovaStruttura(id As Integer, prefisso As String)
        On Error Resume Next
        AdvTree1.SelectedNode = AdvTree1.FindNodeByName(prefisso & id.ToString)
        If AdvTree1.SelectedNode IsNot Nothing Then AdvTree1.SelectedNode.EnsureVisible()
    End Sub

#End Region
#Region "Eventi"

    ''' <summary>
    ''' Every keystroke rebuilds the tree from memory; the database is queried with the search text
    ''' only when the worker runs.
    ''' </summary>
    Private Sub txtCercaGenerale_TextChanged(sender As Object, e As EventArgs) Handles txtCercaGenerale.TextChanged
        Mostra()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and replaces only the collection of the current view; the UI is
    ''' updated later in RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        Dim _mostraInseriti As Boolean
        _mostraInseriti = CBool(e.Argument)

        Select Case pView
            Case ETIPOSTRUTTURA.PANNELLOSOLARE
                iPannelliSolariT = New clCollezione_PannelliSolari
                iPannelliSolariT.OrdinaMarcaModello = True
                iPannelliSolariT.readFromDB(Nothing, txtCercaGenerale.Text, False, False, 0, 0)

            Case ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO
                iPannelliSolariF = New clCollezione_PannelliFotovoltaici
                iPannelliSolariF.OrdinaMarcaModello = True
                iPannelliSolariF.readFromDB(Nothing, txtCercaGenerale.Text, False, False, 0, 0)

            Case ETIPOSTRUTTURA.BATTERIEACCUMULO
                leBatterie = New clCollezione_BatterieAccumulo
                leBatterie.OrdinaMarcaModello = True
                leBatterie.readFromDB(Nothing, txtCercaGenerale.Text, False, False, 0, 0)

        End Select
        ' The argument is handed back unchanged so the completion handler knows whether to select
        ' the new record.
        e.Result = _mostraInseriti

    End Sub

    ''' <summary>
    ''' Redraws the tree, then selects the record last created in the reloaded collection when the
    ''' load was started with True.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Mostra()
        If CBool(e.Result) Then
            Select Case pView
                Case ETIPOSTRUTTURA.PANNELLOSOLARE : Seleziona(iPannelliSolariT.lastCreatedID)
                Case ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO : Seleziona(iPannelliSolariF.lastCreatedID)
                Case ETIPOSTRUTTURA.BATTERIEACCUMULO : Seleziona(leBatterie.lastCreatedID)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Scrolling moves rows away from the stored panel position, so the panel is hidden until the
    ''' next selection.
    ''' </summary>
    Private Sub AdvTree1_Scroll(sender As Object, e As ScrollEventArgs) Handles AdvTree1.Scroll
        PanelFloat.Visible = False
    End Sub
    Private Sub AdvTree1_MouseWheel(sender As Object, e As MouseEventArgs) Handles AdvTree1.MouseWheel
        PanelFloat.Visible = False
    End Sub
    Private Sub AdvTree1_Resize(sender As Object, e As EventArgs) Handles AdvTree1.Resize
        PanelFloat.Visible = False
    End Sub
    ''' <summary>
    ''' A double click opens the edit dialog through Modifica, which itself rejects brand folders
    ''' because they have no id.
    ''' </summary>
    Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick
        On Error Resume Next
        If AdvTree1.SelectedNode IsNot Nothing Then

            If AdvTree1.SelectedNode.Tag = 0 Then Exit Sub
        End If
        Modifica()
    End Sub
    ''' <summary>
    ''' Both handlers share this body: any folder that has children shows the open or closed icon
    ''' that matches its Expanded state.
    ''' </summary>
    Private Sub AdvTree1_AfterCollapse(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterCollapse
        On Error Resume Next
        If e.Node.Nodes.Count > 0 Then
            If e.Node.Expanded Then
                e.Node.Image = My.Resources.Resources.FolderOpen_16x16_72
            Else
                e.Node.Image = My.Resources.Resources.Folder_16x16
            End If
        End If
    End Sub
    Private Sub AdvTree1_AfterExpand(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand
        On Error Resume Next
        If e.Node.Nodes.Count > 0 Then
            If e.Node.Expanded Then
                e.Node.Image = My.Resources.Resources.FolderOpen_16x16_72
            Else
                e.Node.Image = My.Resources.Resources.Folder_16x16
            End If
        End If
    End Sub

    ''' <summary>
    ''' Over the first 16 px of a node, where its icon is, the tooltip speaks of the favourite
    ''' toggle; elsewhere it suggests double-clicking to edit.
    ''' </summary>
    Private Sub AdvTree1_NodeMouseMove(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseMove
        On Error Resume Next
        If e.Node.Tag > 0 Then
            If e.X > e.Node.Bounds.X And e.X < e.Node.Bounds.X + 16 Then
                e.Node.Tooltip = My.Resources.CLIC_per_modificare_PREFERITO_
                AdvTree1.Cursor = Cursors.Arrow
            Else
                e.Node.Tooltip = My.Resources.DOPPIO_CLIC_per_modificare
                AdvTree1.Cursor = Cursors.Hand
            End If
        End If
    End Sub

    Private Sub AdvTree1_NodeClick(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        FlottanteRelazione_Mostra()
    End Sub

    ''' <summary>
    ''' Builds the "brand|model" text for Selected and sets Id from the node name, e.g. "E57" gives
    ''' 57; brand folders give 0.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next
        Dim _s As String = "{0}|{1}"
        If e.Node.Tag = 1 Then
            _s = String.Format(_s, e.Node.Text, "")
            Id = 0
        Else
            ' Model rows always sit under a brand folder, so Parent holds the brand text.
            _s = String.Format(_s, e.Node.Parent.Text, e.Node.Text)
            Id = CInt(e.Node.Name.Substring(1))
        End If

        FlottanteRelazione_Mostra()

        RaiseEvent Selected(_s, New EventArgs)

    End Sub
    ''' <summary>
    ''' Keeps the separator line shown or hidden together with the panel.
    ''' </summary>
    Private Sub PanelFloat_VisibleChanged(sender As Object, e As EventArgs) Handles PanelFloat.VisibleChanged
        Line1.Visible = PanelFloat.Visible
    End Sub

    ''' <summary>
    ''' Clears Id when the selection becomes empty, which AfterNodeSelect does not report.
    ''' </summary>
    Private Sub AdvTree1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AdvTree1.SelectedIndexChanged
        If AdvTree1.SelectedNodes.Count = 0 Then Id = 0
    End Sub

    ''' <summary>
    ''' The context menu items and the panel buttons share these handlers, so both paths run the
    ''' same code.
    ''' </summary>
    Private Sub NuovaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovaToolStripMenuItem.Click, btnRel_Nuovo.Click
        Nuova()
    End Sub

    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, btnRel_Modifica.Click
        Modifica()
    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click, btnRel_Duplica.Click
        Duplica()
    End Sub

    Private Sub ELiminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ELiminaToolStripMenuItem.Click, btnRel_Elimina.Click
        Elimina()
    End Sub

    Private Sub StampaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaToolStripMenuItem.Click
        Stampa()
    End Sub

    ''' <summary>
    ''' Enables the record actions only when a model row with a valid id is selected, and
    ''' repositions the floating panel.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next
        Dim _id As Integer = GetIDSelezione()
        ELiminaToolStripMenuItem.Enabled = _id > 0
        ModificaToolStripMenuItem.Enabled = _id > 0
        DuplicaToolStripMenuItem.Enabled = _id > 0
        StampaToolStripMenuItem.Enabled = _id > 0
        CondividiToolStripMenuItem.Enabled = _id > 0


        FlottanteRelazione_Mostra()
    End Sub
    ''' <summary>
    ''' Setting the text raises TextChanged, which rebuilds the tree with the new filter.
    ''' </summary>
    Public Sub settaRicerca(testo As String)
        txtCercaGenerale.Text = testo
    End Sub
#End Region

    ''' <summary>
    ''' Sharing is offered only for a selected model row; the owner handles the event.
    ''' </summary>
    Private Sub CondividiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CondividiToolStripMenuItem.Click
        If Id > 0 Then
            RaiseEvent Condividi(Id)
        End If
    End Sub

End Class
End Namespace
