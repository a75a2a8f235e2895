' Shows the archive entries of one kind (opaque structures, windows, thermal bridges, materials or
' fuels, chosen by tipo) either as a multi-column AdvTree or as an icon ListView, and hands the
' user's new, edit, delete, duplicate, print, select and share requests to the host through
' events. The host sets tipo, nomeDB, progettoCorrente and folderTemp, then calls New_Load:
' Prepara labels the columns, CaricaArchivi fills the collection for tipo (inline or on
' BackgroundWorker1), and Mostra builds whichever view Albero picks. Mostra runs again on every
' search keystroke and view switch, rebuilding from the collections already loaded, with a
' case-insensitive filter on code or name. Selection in either view comes down to the integer Id
' field, and items and nodes are named "o" plus that Id so they can be found again. List preview
' bitmaps are drawn to the images folder once per element and reused while the file exists.
Imports TERMOLOG

Public Class ctrAlberoStrutture
    ''' <summary>
    ''' Picks the collection CaricaArchivi fills and the display branch. In MostraLista and
    ''' MostraAlbero, every value other than MATERIALE, COMBUSTIBILE, PONTE_TERMICO and FINESTRA
    ''' (walls, floors, ceilings, roofs, boxes, doors and glass) goes through the Case Else branch
    ''' that reads elementiOpachi.
    ''' </summary>
    Public Enum QUALE_STRUTTURA
        PARETE = 0
        PAVIMENTO = 1
        SOFFITTO = 2
        COPERTURA = 3
        CASSONETTO = 4
        PORTA = 5
        FINESTRA = 6
        PONTE_TERMICO = 7
        MATERIALE = 8
        COMBUSTIBILE = 9
        VETRO = 10
    End Enum
    ''' <summary>
    ''' True selects the AdvTree column view and False the ListView icon view. Setting it redraws
    ''' nothing; Mostra, Prepara or the two view buttons have to run afterwards.
    ''' </summary>
    Public Property Albero() As Boolean
        Get
            Albero = pAlbero
        End Get
        Set(ByVal value As Boolean)
            pAlbero = value
        End Set
    End Property

    ''' <summary>
    ''' These six events carry only an empty EventArgs, so a handler has to read the public Id field
    ''' to know which element is meant.
    ''' </summary>
    Public Event NuovoElemento(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event ModificaElemento(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event EliminaElemento(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event DuplicaElemento(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event StampaElemento(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event SelezionaElemento(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Unlike the others, this event passes the element id itself. It is raised only when Id is
    ''' positive.
    ''' </summary>
    Public Event Condividi(ByVal ID As Integer)
    ''' <summary>
    ''' Raised with True when the grid (list) view is chosen and False for the tree. This is the
    ''' same meaning that settaVisualizzazione's argument and dammiVisualizzazione's result use.
    ''' </summary>
    Public Event aggiornaVisualizzazione(ByVal modoAnteprima As Boolean)

    Private pEsci As Boolean = True
    Private pAlbero As Boolean

    ''' <summary>
    ''' Database name, current project and temp folder are passed on unchanged to the collection
    ''' loaders and to the drawing classes. They must be set before New_Load.
    ''' </summary>
    Public nomeDB As String
    Public progettoCorrente As TERMOLOG.Archivi.clProgetto
    Public folderTemp As String

    ''' <summary>
    ''' Fixed by the host before loading. CaricaArchivi fills only the collections for this value,
    ''' so changing it needs a fresh New_Load before Mostra shows anything valid.
    ''' </summary>
    Public tipo As QUALE_STRUTTURA
    ''' <summary>
    ''' Numeric format strings taken from Strumenti.Formattazione and used by MostraAlbero's
    ''' ToString calls. fU also formats PsiE, lambda and the Y12 modulus, and fPI gives fuel values
    ''' three decimals.
    ''' </summary>
    Private fU As String = Strumenti.Formattazione.FormatU
    Private fS As String = Strumenti.Formattazione.FormatSpessori
    Private fC As String = Strumenti.Formattazione.FormatCapacita
    Private fPI As String = "0.000"

    ''' <summary>
    ''' Only the collections matching tipo are created by CaricaArchivi. The display code reads only
    ''' the one for the current tipo, so the others can stay Nothing.
    ''' </summary>
    Private elementiPrecal As Archivi.Elementi.clCollezionePrecalcolate
    Private elementiOpachi As Archivi.Elementi.clCollezioneOpache
    Private elementiMateriali As Archivi.Elementi.clCollezioneMateriali
    Private elementiFinestre As Archivi.Elementi.clCollezioneFinestre
    Private elementiPonti As Archivi.Elementi.clCollezionePontiTermici
    Private elementiCombustibili As Archivi.clCollezioneCombustibili

    ''' <summary>
    ''' Id of the element under selection, 0 when nothing is selected. It is written by the two
    ''' selection handlers and by SelezionaElementoDaEsterno, and read by RemoveSelectedElement,
    ''' CondividiToolStripMenuItem_Click and the event handlers.
    ''' </summary>
    Public Id As Integer

    Public Sub New()
        InitializeComponent()

        Me.txtCercaGenerale.WatermarkImage = My.Resources.find


        Archivi.helper.advTree_SistemaColori(Me.AdvTree1, True, False, 6)

        ' Style "N" aligns to the far side and is fetched by name in MostraAlbero for every
        ' numeric and date cell. Style "T" centres the name and code headers. Both must exist
        ' before MostraAlbero runs.
        Dim es As New DevComponents.DotNetBar.ElementStyle
        es.Name = "N"
        es.Font = Strumenti.Programma.fontNuovo
        es.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.AdvTree1.Styles.Add(es)

        es = New DevComponents.DotNetBar.ElementStyle
        es.Name = "T"
        es.Font = Strumenti.Programma.fontNuovo
        es.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.AdvTree1.Styles.Add(es)

        Me.AdvTree1.ColumnsBackgroundStyle.MarginTop = 0
        Me.AdvTree1.ColumnsBackgroundStyle.MarginBottom = 0
        Me.AdvTree1.GridRowLines = False
        Me.AdvTree1.GridColumnLines = False
        Me.AdvTree1.ColumnsBackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        Me.AdvTree1.ColumnsBackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        Me.AdvTree1.NodeSpacing = 5

        ' Only the tree gets the context menu here. Its items are enabled or disabled in
        ' ContextMenuStrip1_Opening according to hoSelezione.
        Me.AdvTree1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ColumnHeaderNome.Text = "NOME"
        Me.ColumnHeaderCodice.Text = "CODICE"

        Me.ColumnHeaderNome.StyleNormal = "T"
        Me.ColumnHeaderCodice.StyleNormal = "T"
        Me.ColumnHeaderV1.StyleNormal = "N"
        Me.ColumnHeaderV2.StyleNormal = "N"
        Me.ColumnHeaderV3.StyleNormal = "N"
        Me.ColumnHeaderV4.StyleNormal = "N"
        Me.ColumnHeaderV5.StyleNormal = "N"
        Me.ColumnHeaderV6.StyleNormal = "N"
        ' These absolute widths are subtracted by SistemaLColonneAlbero; the name column gets
        ' whatever width remains.
        Me.ColumnHeaderCodice.Width.Absolute = 100
        Me.ColumnHeaderV1.Width.Absolute = 90
        Me.ColumnHeaderV2.Width.Absolute = 90
        Me.ColumnHeaderV3.Width.Absolute = 90
        Me.ColumnHeaderV4.Width.Absolute = 90
        Me.ColumnHeaderV5.Width.Absolute = 90
        Me.ColumnHeaderV6.Width.Absolute = 90
        Me.ColumnHeaderCodice.Visible = False
        ' Default tile size. MostraLista resets it for each tipo before any preview bitmap is
        ' drawn, because the disegna* methods size their bitmaps from ImageList1.ImageSize.
        Me.ImageList1.ImageSize = New System.Drawing.Size(155, 125)
        Me.ListView1.LargeImageList = Me.ImageList1
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.StateImageList = Me.ImageList1
        Me.ModificaToolStripMenuItem.Image = My.Resources.modifica_16

        Me.CondividiToolStripMenuItem.ToolTipText = "Condividi elemento in cloud"

        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe ui", 10)

        pEsci = False
    End Sub

    ''' <summary>
    ''' With _sincro True, loading and display happen on the calling thread before this returns.
    ''' Otherwise BackgroundWorker1 loads the archives and RunWorkerCompleted calls Mostra, so the
    ''' views are empty until then. RunWorkerAsync throws while the worker is still busy, so a
    ''' second call must wait for the first to complete.
    ''' </summary>
    Public Sub New_Load(Optional ByVal _sincro As Boolean = False)

        ' Prepara comes first so the buttons and column headers match Albero before any data
        ' arrives.
        Prepara()

        If _sincro Then
            CaricaArchivi()
            Mostra()
        Else
            Me.BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' The floating button panel is hidden first because its position was computed from the bounds
    ''' of a node that the rebuild discards.
    ''' </summary>
    Private Sub Mostra()
        Me.PanelFloat.Visible = False
        If Albero Then
            Me.MostraAlbero()
        Else
            MostraLista()
        End If
        Me.ListView1.Visible = Not Albero
        Me.AdvTree1.Visible = Albero
    End Sub
    ''' <summary>
    ''' One of ButtonItem1, 2, 3, 6 or 7 picks the sort key (the first checked one wins in Select
    ''' Case True), and ButtonItem4 checked means ascending. Both views get the same key. For the
    ''' list, the column index follows the subitem layout of MostraLista: 0 name, 1 code, 2 third
    ''' value, 3 U or equivalent, 4 modification date. The third argument is True for the value and
    ''' date columns. If no key button is checked, nothing is sorted.
    ''' </summary>
    Private Sub Ordina()
        Me.ListView1.BeginUpdate()
        Me.AdvTree1.BeginUpdate()
        Select Case True
            Case (ButtonItem1.Checked)
                Me.AdvTree1.Nodes.Sort(New NodeSorter_Cell(IIf(ButtonItem4.Checked, E_TIPO_ORDINAMENTO.nome_asc, E_TIPO_ORDINAMENTO.nome_desc)))
                Me.ListView1.ListViewItemSorter = New ListViewItemComparer(0, ButtonItem4.Checked, False)
            Case (ButtonItem2.Checked)
                Me.AdvTree1.Nodes.Sort(New NodeSorter_Cell(IIf(ButtonItem4.Checked, E_TIPO_ORDINAMENTO.Data_asc, E_TIPO_ORDINAMENTO.Data_desc)))
                Me.ListView1.ListViewItemSorter = New ListViewItemComparer(4, ButtonItem4.Checked, True)
            Case (ButtonItem3.Checked)
                Me.AdvTree1.Nodes.Sort(New NodeSorter_Cell(IIf(ButtonItem4.Checked, E_TIPO_ORDINAMENTO.S_asc, E_TIPO_ORDINAMENTO.s_desc)))
                Me.ListView1.ListViewItemSorter = New ListViewItemComparer(2, ButtonItem4.Checked, True)
            Case (ButtonItem6.Checked)
                Me.AdvTree1.Nodes.Sort(New NodeSorter_Cell(IIf(ButtonItem4.Checked, E_TIPO_ORDINAMENTO.U_asc, E_TIPO_ORDINAMENTO.U_desc)))
                Me.ListView1.ListViewItemSorter = New ListViewItemComparer(3, ButtonItem4.Checked, True)
            Case (ButtonItem7.Checked)
                Me.AdvTree1.Nodes.Sort(New NodeSorter_Cell(IIf(ButtonItem4.Checked, E_TIPO_ORDINAMENTO.codice_asc, E_TIPO_ORDINAMENTO.codice_desc)))
                Me.ListView1.ListViewItemSorter = New ListViewItemComparer(1, ButtonItem4.Checked, False)
        End Select
        Me.AdvTree1.EndUpdate()
        Me.ListView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the images, groups and items on every call. Under On Error Resume Next,
    ''' a failing image load or a missing group skips only that statement, so the item is still
    ''' listed.
    ''' </summary>
    Private Sub MostraLista()

        On Error Resume Next
        ' The two sort choices are re-enabled here because the fuel and thermal-bridge branches
        ' below disable them for their own lists.
        ButtonItem6.Enabled = True

        ButtonItem7.Enabled = True


        Me.ListView1.ShowGroups = False

        Me.ListView1.View = View.LargeIcon
        Me.ListView1.BeginUpdate()
        Me.ImageList1.Images.Clear()
        Me.ListView1.Items.Clear()
        Me.ListView1.Groups.Clear()

        ' The fuel images are added in a fixed order, and the ImageIndex values chosen later
        ' depend on it. For example, index 5 is gas_naturale, the sixth image added.
        If tipo = QUALE_STRUTTURA.COMBUSTIBILE Then

            ImageList1.ImageSize = New Size(66, 66)

            ImageList1.Images.Add(My.Resources.teleriscaldamento)
            ImageList1.Images.Add(My.Resources.biomasse)
            ImageList1.Images.Add(My.Resources.butano)
            ImageList1.Images.Add(My.Resources.energia_elettica)
            ImageList1.Images.Add(My.Resources.etano)
            ImageList1.Images.Add(My.Resources.gas_naturale)
            ImageList1.Images.Add(My.Resources.gasolio)
            ImageList1.Images.Add(My.Resources.gpl)
            ImageList1.Images.Add(My.Resources.propano)
            ImageList1.Images.Add(My.Resources.olio_combustibile)
            ImageList1.Images.Add(My.Resources.teleraffrescamento)
            ImageList1.Images.Add(My.Resources.rifiutisolidiurbani)
            ImageList1.Images.Add(My.Resources.biomasseliquidegassose)
            ImageList1.Images.Add(My.Resources.carbone)

            Me.ListView1.ShowGroups = True

            ' Category groups are added from index 0 until the enum-to-string helper returns an
            ' empty string, so the loop stops at the first unnamed category even before 30. Each
            ' group's name and header are the category text.
            For j As Integer = 0 To 30

                Dim gr As String = Archivi.clCombustibile.E_CATEGORIA_DaEnum_AString(j)
                If gr = "" Then Exit For
                Dim G As New System.Windows.Forms.ListViewGroup(gr, gr)
                Me.ListView1.Groups.Add(G)

            Next
        ElseIf tipo = QUALE_STRUTTURA.MATERIALE Then
            ImageList1.ImageSize = New Size(30, 30)

        ElseIf tipo = QUALE_STRUTTURA.PONTE_TERMICO Then


            ' Thermal bridges get one group per upper-cased category. The string indexer returns
            ' Nothing for an unknown name, which is how duplicates are skipped.
            ImageList1.ImageSize = New Size(155, 125)

            For j As Integer = 0 To elementiPonti.Count - 1

                Dim G As New System.Windows.Forms.ListViewGroup(elementiPonti(j).Categoria.ToUpper, elementiPonti(j).Categoria.ToUpper)

                If Me.ListView1.Groups(G.Name) Is Nothing Then
                    Me.ListView1.Groups.Add(G)
                End If
            Next


            ' Stock bridge pictures are loaded from the bridges folder and keyed by file name
            ' without its four-character extension. For example, "A-1.png" gets the key "A-1", so
            ' an item whose code is "A-1" and which has no picture of its own shows this file.
            Dim pattern As String() = System.IO.Directory.GetFiles(Strumenti.Programma.Folder_ImmaginiPonti, "*.gif", IO.SearchOption.TopDirectoryOnly)
            Me.ImageList1.Images.Clear()
            For Each F In pattern
                Dim ff$ = System.IO.Path.GetFileName(F)

                ff = Strings.Left(ff, Len(ff) - 4)
                Err.Clear()
                Me.ImageList1.Images.Add(ff, Strumenti.Immagini.CaricaImmagine(F))
                If Err.Number <> 0 Then


                End If
            Next

            ' The PNG pass only takes names containing a dash; the GIF pass above takes every GIF.
            pattern = System.IO.Directory.GetFiles(Strumenti.Programma.Folder_ImmaginiPonti, "*-*.png", IO.SearchOption.TopDirectoryOnly)
            For Each F In pattern
                Dim ff$ = System.IO.Path.GetFileName(F)

                ff = Strings.Left(ff, Len(ff) - 4)
                Err.Clear()
                Me.ImageList1.Images.Add(ff, Strumenti.Immagini.CaricaImmagine(F))
                If Err.Number <> 0 Then
                End If
            Next


        ElseIf tipo = QUALE_STRUTTURA.PARETE Then
            ImageList1.ImageSize = New Size(155, 125)


        End If

        Me.Cursor = Cursors.WaitCursor

        ' Favourite and ordinary groups are added for every kind after the kind-specific groups,
        ' so fuel category groups keep indexes 0, 1, 2 and so on.
        Me.ListView1.Groups.Add(New System.Windows.Forms.ListViewGroup("Preferite", "Preferite"))
        Me.ListView1.Groups.Add(New System.Windows.Forms.ListViewGroup("Strutture", "Strutture"))

        Dim i As System.Windows.Forms.ListViewItem
        Dim immaginiCaricare As Boolean = True
        Dim nomeStruttura As String = ""

        ' An empty search box shows everything. Otherwise an element stays only if its code or
        ' name contains the lower-cased text, e.g. "lat" matches a name "Laterizio".
        Dim flt = Me.txtCercaGenerale.Text.ToLower
        Dim flta = txtCercaGenerale.Text <> ""

        Select Case tipo
            Case QUALE_STRUTTURA.MATERIALE
                For j As Integer = 0 To Me.elementiMateriali.Count - 1
                    If flta Then
                        If Not (elementiMateriali(j).Codice.ToLower.Contains(flt) OrElse elementiMateriali(j).Nome.ToLower.Contains(flt)) Then Continue For
                    End If
                    i = New System.Windows.Forms.ListViewItem
                    i.Text = elementiMateriali(j).Nome

                    ' The image key is built from symbol, fill colour, line colour and fill type,
                    ' so materials that look alike share one bitmap file. disegnaMateriale builds
                    ' the file name with the same format, and the two must stay identical or every
                    ' item would miss its picture.
                    nomeStruttura = String.Format("mat-{0}-{1}-{2}-{3}.bmp", elementiMateriali(j).Simbolo.ToString,
                                                                        elementiMateriali(j).ColoreFill.ToString,
                                                                        elementiMateriali(j).ColoreLinea.ToString,
                                                                        elementiMateriali(j).TipoFill.ToString)

                    If elementiMateriali(j).Preferito Then
                        i.Group = Me.ListView1.Groups("Preferite")
                    Else
                        i.Group = Me.ListView1.Groups("Strutture")
                    End If

                    i.SubItems.Add(elementiMateriali(j).Codice)
                    i.SubItems.Add(elementiMateriali(j).Spessore.ToString)
                    i.SubItems.Add(elementiMateriali(j).Lambda.ToString)
                    ' The date is stored as an OLE Automation number in text. This is column 4,
                    ' which Ordina uses for the date sort.
                    i.SubItems.Add(elementiMateriali(j).dataModifica.ToOADate.ToString)

                    ' The "o" prefix plus the id is the name that RemoveSelectedElement,
                    ' SelezionaElementoDaEsterno and ListView1_SelectedIndexChanged rely on. The
                    ' last one strips the first character to get the id back.
                    i.Name = "o" & elementiMateriali(j).Id.ToString
                    ' The Tag is pipe-separated: id, type, two values and the note. Materials put
                    ' 0 in both value slots, windows use U then 0, bridges use PsiE then 0, and
                    ' opaque elements use U then thickness.
                    i.Tag = elementiMateriali(j).Id.ToString & "|" & elementiMateriali(j).Tipo & "|0|0|" & elementiMateriali(j).Note

                    i.ToolTipText = elementiMateriali(j).Nome & ": doppio clic per modificare"
                    If elementiMateriali(j).Note <> "" Then i.ToolTipText &= vbCrLf & vbCrLf & elementiMateriali(j).Note

                    Me.ListView1.Items.Add(i)
                    ' The bitmap is generated before the lookup below, so on first display
                    ' CaricaImmagine finds a file that was just written.
                    disegnaMateriale(elementiMateriali(j))
                    If immaginiCaricare Then
                        Dim immagine As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Immagini, nomeStruttura)
                        ' A key already in the ImageList is reused. Otherwise the image is
                        ' appended and its index is the last one. i.ImageList is reachable only
                        ' because the item was added to ListView1 above, which is why Items.Add
                        ' comes before this block.
                        If ImageList1.Images.ContainsKey(nomeStruttura) Then
                            i.ImageKey = nomeStruttura
                        Else
                            ImageList1.Images.Add(nomeStruttura, Strumenti.Immagini.CaricaImmagine(immagine))
                            i.ImageIndex = i.ImageList.Images.Count - 1
                        End If

                    End If
                Next
            Case QUALE_STRUTTURA.COMBUSTIBILE

                ' Fuels have no values for the sort choices that Ordina maps to U and to code, so
                ' those buttons are disabled for this list.
                ButtonItem6.Enabled = False
                ButtonItem7.Enabled = False

                For j As Integer = 0 To Me.elementiCombustibili.Count - 1
                    If flta Then
                        If Not (elementiCombustibili(j).Codice.ToLower.Contains(flt) OrElse elementiCombustibili(j).Nome.ToLower.Contains(flt)) Then Continue For
                    End If

                    i = New System.Windows.Forms.ListViewItem
                    i.Text = elementiCombustibili(j).Nome

                    nomeStruttura = "opaca-" & elementiCombustibili(j).Id.ToString & ".bmp"

                    i.SubItems.Add(elementiCombustibili(j).Codice)
                    i.SubItems.Add(elementiCombustibili(j).PotereCalorificoInf.ToString)
                    i.SubItems.Add(elementiCombustibili(j).CO2.ToString)
                    i.SubItems.Add(elementiCombustibili(j).DataModifica.ToOADate.ToString)


                    i.Name = "o" & elementiCombustibili(j).Id.ToString
                    i.Tag = elementiCombustibili(j).Id.ToString & "|" & elementiCombustibili(j).Categoria.ToString & "|0|0|" & elementiCombustibili(j).Note

                    i.ToolTipText = elementiCombustibili(j).Nome & ": doppio clic per modificare"
                    If elementiCombustibili(j).Note <> "" Then i.ToolTipText &= vbCrLf & vbCrLf & elementiCombustibili(j).Note

                    ' Categoria is an enum, so this uses the integer indexer and picks the group
                    ' by position. That matches because the category groups were added first,
                    ' starting at index 0, in the order of the enum-to-string helper.
                    i.Group = Me.ListView1.Groups(elementiCombustibili(j).Categoria)

                    Me.ListView1.Items.Add(i)

                    ' A category not listed here leaves ImageIndex at its default, so the item
                    ' shows no picture.
                    Select Case elementiCombustibili(j).Categoria
                        Case Archivi.clCombustibile.E_CATEGORIA.Gas_Naturale
                            i.ImageIndex = 5
                        Case Archivi.clCombustibile.E_CATEGORIA.Gasolio
                            i.ImageIndex = 6
                        Case Archivi.clCombustibile.E_CATEGORIA.GPL
                            i.ImageIndex = 7
                        Case Archivi.clCombustibile.E_CATEGORIA.Carbone
                            i.ImageIndex = 13
                        Case Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica
                            i.ImageIndex = 3
                        Case Archivi.clCombustibile.E_CATEGORIA.Olio_combustibile
                            i.ImageIndex = 9
                        Case Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento
                            i.ImageIndex = 0
                        Case Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento
                            i.ImageIndex = 10
                        Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                            i.ImageIndex = 12
                        Case Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                            i.ImageIndex = 11
                        Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida
                            i.ImageIndex = 1
                    End Select
                Next


            Case QUALE_STRUTTURA.PONTE_TERMICO

                ' Only the sort choice mapped to U is disabled, because the bridge's PsiE fills
                ' column 3 through the blank column below.
                ButtonItem6.Enabled = False

                For j As Integer = 0 To Me.elementiPonti.Count - 1
                    If flta Then
                        If Not (elementiPonti(j).Codice.ToLower.Contains(flt) OrElse elementiPonti(j).Nome.ToLower.Contains(flt)) Then Continue For
                    End If

                    i = New System.Windows.Forms.ListViewItem
                    i.Text = elementiPonti(j).Nome

                    nomeStruttura = "opaca-" & elementiPonti(j).Id.ToString & ".bmp"


                    If elementiPonti(j).Preferito Then
                        i.Group = Me.ListView1.Groups("Preferite")
                    Else
                        i.Group = Me.ListView1.Groups("Strutture")
                    End If

                    i.SubItems.Add(elementiPonti(j).Codice)
                    ' The blank subitem keeps PsiE in column 3 and the date in column 4, the same
                    ' positions the other kinds use, so Ordina's column indices still apply.
                    i.SubItems.Add(" ")
                    i.SubItems.Add(elementiPonti(j).PsiE.ToString)
                    i.SubItems.Add(elementiPonti(j).dataModifica.ToOADate.ToString)

                    i.Name = "o" & elementiPonti(j).Id.ToString
                    i.Tag = elementiPonti(j).Id.ToString & "|" & elementiPonti(j).Tipo.ToString & "|" & elementiPonti(j).PsiE.ToString & "|0|" & elementiPonti(j).Note


                    i.ToolTipText = elementiPonti(j).Nome & ": doppio clic per modificare"
                    If elementiPonti(j).Note <> "" Then i.ToolTipText &= vbCrLf & vbCrLf & elementiPonti(j).Note


                    Me.ListView1.Items.Add(i)
                    ' Picture choice: with no stored path, use the stock image keyed by code. With
                    ' a path that no longer exists but contains the program name, look for the
                    ' same file name in the executable's image folder. If a file is then found,
                    ' any cached copy under that key is replaced first so an edited picture is
                    ' reloaded. Otherwise fall back to the code key.
                    If elementiPonti(j).Immagine = "" Then
                        i.ImageKey = elementiPonti(j).Codice
                    Else
                        If Not System.IO.File.Exists(elementiPonti(j).Immagine) Then
                            If elementiPonti(j).Immagine.Contains(Strumenti.Programma.NomeProgrammaCTI) Then
                                ' The corrected path is written back onto the loaded element, so
                                ' later rebuilds find the file on the first check.
                                elementiPonti(j).Immagine = IO.Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini, IO.Path.GetFileName(elementiPonti(j).Immagine))
                            End If
                        End If
                        If System.IO.File.Exists(elementiPonti(j).Immagine) Then
                            If ImageList1.Images.ContainsKey(elementiPonti(j).Immagine) Then ImageList1.Images.RemoveByKey(elementiPonti(j).Immagine)
                            ImageList1.Images.Add(elementiPonti(j).Immagine, Strumenti.Immagini.CaricaImmagine(elementiPonti(j).Immagine))
                            i.ImageKey = elementiPonti(j).Immagine
                        Else
                            i.ImageKey = elementiPonti(j).Codice
                        End If

                    End If
                    ' Bridges with FEM data get the FEM file name as an extra sixth Tag field.
                    If elementiPonti(j).FEM Then i.Tag &= "|" & elementiPonti(j).FEM_nomeFile

                    ' This replaces the Preferite or Strutture group set above, so thermal bridges
                    ' end up grouped by category only.
                    i.Group = Me.ListView1.Groups(elementiPonti(j).Categoria.ToUpper)

                Next

            Case QUALE_STRUTTURA.FINESTRA
                For j As Integer = 0 To Me.elementiFinestre.Count - 1
                    If flta Then
                        If Not (elementiFinestre(j).Codice.ToLower.Contains(flt) OrElse elementiFinestre(j).Nome.ToLower.Contains(flt)) Then Continue For
                    End If

                    i = New System.Windows.Forms.ListViewItem
                    i.Text = elementiFinestre(j).Nome

                    nomeStruttura = "fin-" & elementiFinestre(j).Id.ToString & ".bmp"
                    If elementiFinestre(j).Preferito Then
                        i.Group = Me.ListView1.Groups("Preferite")
                    Else
                        i.Group = Me.ListView1.Groups("Strutture")
                    End If

                    i.SubItems.Add(elementiFinestre(j).Codice)
                    ' The width of the first geometry fills the third-value column, the one Ordina
                    ' uses for its thickness sort choice.
                    i.SubItems.Add(elementiFinestre(j).primoGeometria.Larghezza.ToString)
                    i.SubItems.Add(elementiFinestre(j).U.ToString)
                    i.SubItems.Add(elementiFinestre(j).DataModifica.ToOADate.ToString)
                    i.Name = "o" & elementiFinestre(j).Id.ToString
                    i.Tag = elementiFinestre(j).Id.ToString & "|" & elementiFinestre(j).Tipo & "|" & elementiFinestre(j).U.ToString & "|0|" & elementiFinestre(j).Note

                    i.ToolTipText = elementiFinestre(j).Nome & ": doppio clic per modificare"
                    If elementiFinestre(j).Note <> "" Then i.ToolTipText &= vbCrLf & vbCrLf & elementiFinestre(j).Note

                    Me.ListView1.Items.Add(i)
                    disegnaFinestra(elementiFinestre(j).Id)
                    If immaginiCaricare Then
                        Dim immagine As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Immagini, nomeStruttura)
                        If ImageList1.Images.ContainsKey(nomeStruttura) Then
                            i.ImageKey = nomeStruttura
                        Else
                            ImageList1.Images.Add(nomeStruttura, Strumenti.Immagini.CaricaImmagine(immagine))
                            i.ImageIndex = i.ImageList.Images.Count - 1
                        End If
                    End If
                Next
            Case Else
                ' Opaque structures (walls, floors, ceilings, roofs, doors, boxes, glass) share
                ' this branch. The drawn preview uses the "opaca-" prefix, the same prefix thermal
                ' bridges and fuels use in their names.
                For j As Integer = 0 To Me.elementiOpachi.Count - 1
                    If flta Then
                        If Not (elementiOpachi(j).Codice.ToLower.Contains(flt) OrElse elementiOpachi(j).Nome.ToLower.Contains(flt)) Then Continue For
                    End If

                    i = New System.Windows.Forms.ListViewItem
                    i.Text = elementiOpachi(j).Nome

                    nomeStruttura = "opaca-" & elementiOpachi(j).Id.ToString & ".bmp"
                    If elementiOpachi(j).Preferito Then
                        i.Group = Me.ListView1.Groups("Preferite")
                    Else
                        i.Group = Me.ListView1.Groups("Strutture")
                    End If

                    i.SubItems.Add(elementiOpachi(j).Codice)
                    i.SubItems.Add(elementiOpachi(j).Spessore.ToString)
                    i.SubItems.Add(elementiOpachi(j).U.ToString)
                    i.SubItems.Add(elementiOpachi(j).DataModifica.ToOADate.ToString)
                    i.Name = "o" & elementiOpachi(j).Id.ToString
                    i.Tag = elementiOpachi(j).Id.ToString & "|" & elementiOpachi(j).Tipo & "|" & elementiOpachi(j).U.ToString & "|" & elementiOpachi(j).Spessore.ToString & "|" & elementiOpachi(j).Note

                    i.ToolTipText = elementiOpachi(j).Nome & ": doppio clic per modificare"
                    If elementiOpachi(j).Note <> "" Then i.ToolTipText &= vbCrLf & vbCrLf & elementiOpachi(j).Note


                    Me.ListView1.Items.Add(i)
                    disegnaOpaca(elementiOpachi(j).Id)
                    If immaginiCaricare Then
                        Dim immagine As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Immagini, nomeStruttura)
                        If ImageList1.Images.ContainsKey(nomeStruttura) Then
                            i.ImageKey = nomeStruttura
                        Else
                            ImageList1.Images.Add(nomeStruttura, Strumenti.Immagini.CaricaImmagine(immagine))
                            i.ImageIndex = i.ImageList.Images.Count - 1
                        End If
                    End If
                Next
        End Select


        Me.ListView1.EndUpdate()
        Me.Cursor = Cursors.Arrow


    End Sub
    ''' <summary>
    ''' Rebuilds the tree from the loaded collection. Nodes are collected in a list and added in one
    ''' AddRange inside BeginUpdate and EndUpdate. Every element node has its code as text plus
    ''' exactly eight cells: name, six value slots (blank where unused) and the date. This way the
    ''' date always lands in the same column whatever the tipo.
    ''' </summary>
    Private Sub MostraAlbero()
        On Error Resume Next
        Me.AdvTree1.BeginUpdate()
        ' Prepara runs again so the header texts and visibility match tipo before the cells are
        ' filled.
        Prepara()
        Me.AdvTree1.ClearAndDisposeAllNodes()

        Dim nodes As New List(Of DevComponents.AdvTree.Node)
        Dim Nodo As DevComponents.AdvTree.Node

        Dim flt = Me.txtCercaGenerale.Text.ToLower
        Dim flta = txtCercaGenerale.Text <> ""


        Dim es As DevComponents.DotNetBar.ElementStyle
        ' Style "N", created in the constructor, makes the numeric and date cells align to the far
        ' side.
        es = Me.AdvTree1.Styles("N")

        Select Case tipo
            Case QUALE_STRUTTURA.FINESTRA


                For j As Integer = 0 To Me.elementiFinestre.Count - 1
                    If flta Then
                        If Not (elementiFinestre(j).Codice.ToLower.Contains(flt) OrElse elementiFinestre(j).Nome.ToLower.Contains(flt)) Then Continue For
                    End If
                    Nodo = New DevComponents.AdvTree.Node
                    Nodo.Text = elementiFinestre(j).Codice

                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiFinestre(j).Nome))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiFinestre(j).U.ToString(fU), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiFinestre(j).DataModifica.ToOADate.ToString, es))

                    Nodo.Name = "o" & elementiFinestre(j).Id.ToString
                    ' The Tag holds only the id text. AfterNodeSelect converts it to Integer for
                    ' Id.
                    Nodo.Tag = elementiFinestre(j).Id.ToString

                    nodes.Add(Nodo)

                Next

            Case QUALE_STRUTTURA.PONTE_TERMICO
                For j As Integer = 0 To Me.elementiPonti.Count - 1
                    If flta Then
                        If Not (elementiPonti(j).Codice.ToLower.Contains(flt) OrElse elementiPonti(j).Nome.ToLower.Contains(flt)) Then Continue For
                    End If

                    Nodo = New DevComponents.AdvTree.Node
                    Nodo.Text = elementiPonti(j).Codice

                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiPonti(j).Nome))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiPonti(j).PsiE.ToString(fU), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiPonti(j).dataModifica.ToOADate.ToString, es))

                    Nodo.Name = "o" & elementiPonti(j).Id.ToString
                    Nodo.Tag = elementiPonti(j).Id.ToString

                    nodes.Add(Nodo)

                Next
            Case QUALE_STRUTTURA.MATERIALE


                ' Materials are nested in two folder levels, producer and then category. The
                ' dictionary finds the producer folder, and Nodes.Find by name finds the category
                ' folder among its direct children.
                Dim ss As New Dictionary(Of String, DevComponents.AdvTree.Node)


                For j As Integer = 0 To Me.elementiMateriali.Count - 1
                    Dim Nodo0 As DevComponents.AdvTree.Node
                    If Not ss.ContainsKey(Me.elementiMateriali(j).Produttore) Then
                        Nodo0 = New DevComponents.AdvTree.Node(Me.elementiMateriali(j).Produttore)
                        ' The dictionary key stays the empty producer string; only the displayed
                        ' label changes.
                        If Me.elementiMateriali(j).Produttore = "" Then Nodo0.Text = "Materiali utente"
                        Nodo0.Image = My.Resources.Resources.Folder_16x16
                        ss.Add(Me.elementiMateriali(j).Produttore, Nodo0)
                        nodes.Add(Nodo0)
                    End If

                    Dim N = ss(Me.elementiMateriali(j).Produttore)
                    Dim h As DevComponents.AdvTree.Node = N.Nodes.Find(Me.elementiMateriali(j).Categoria, False).FirstOrDefault
                    If IsNothing(h) Then
                        h = New DevComponents.AdvTree.Node(Me.elementiMateriali(j).Categoria)
                        h.Name = Me.elementiMateriali(j).Categoria
                        h.Image = My.Resources.Resources.Folder_16x16
                        N.Nodes.Add(h)
                    End If


                    ' The filter is checked after the folders are created, so producer and
                    ' category folders still appear even when none of their materials match the
                    ' search.
                    If flta Then
                        If Not (elementiMateriali(j).Codice.ToLower.Contains(flt) OrElse elementiMateriali(j).Nome.ToLower.Contains(flt)) Then Continue For
                    End If
                    Nodo = New DevComponents.AdvTree.Node
                    Nodo.Text = elementiMateriali(j).Codice

                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiMateriali(j).Nome))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiMateriali(j).Lambda.ToString(fU), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiMateriali(j).M.ToString("N2"), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiMateriali(j).Ro.ToString(fS), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiMateriali(j).Capacita.ToString(fC), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiMateriali(j).MuA.ToString("N2"), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiMateriali(j).MuU.ToString("N2"), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiMateriali(j).dataModifica.ToOADate.ToString, es))

                    Nodo.Name = "o" & elementiMateriali(j).Id.ToString
                    Nodo.Tag = elementiMateriali(j).Id.ToString

                    h.Nodes.Add(Nodo)

                Next
            Case QUALE_STRUTTURA.COMBUSTIBILE

                For j As Integer = 0 To Me.elementiCombustibili.Count - 1
                    If flta Then
                        If Not (elementiCombustibili(j).Codice.ToLower.Contains(flt) OrElse elementiCombustibili(j).Nome.ToLower.Contains(flt)) Then Continue For
                    End If
                    Nodo = New DevComponents.AdvTree.Node
                    Nodo.Text = elementiCombustibili(j).Codice

                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiCombustibili(j).Nome))
                    ' Fuel values carry their unit of measure after the number, e.g. a value
                    ' formatted with "0.000" followed by a space and the unit text.
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiCombustibili(j).PotereCalorificoInf.ToString(fPI) & " " & elementiCombustibili(j).UM_PotereCalorifico, es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiCombustibili(j).CO2.ToString(fPI) & " " & elementiCombustibili(j).UM_CO2, es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiCombustibili(j).DataModifica.ToOADate.ToString, es))

                    Nodo.Name = "o" & elementiCombustibili(j).Id.ToString
                    Nodo.Tag = elementiCombustibili(j).Id.ToString

                    nodes.Add(Nodo)

                Next

            Case Else

                For j As Integer = 0 To Me.elementiOpachi.Count - 1
                    If flta Then
                        If Not (elementiOpachi(j).Codice.ToLower.Contains(flt) OrElse elementiOpachi(j).Nome.ToLower.Contains(flt)) Then Continue For
                    End If

                    Nodo = New DevComponents.AdvTree.Node
                    Nodo.Text = elementiOpachi(j).Codice

                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiOpachi(j).Nome))

                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiOpachi(j).U.ToString(fU), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiOpachi(j).Spessore.ToString(fS), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiOpachi(j).Sfasamento_C1.ToString(fC), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiOpachi(j).Sfasamento_C2.ToString(fC), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiOpachi(j).Sfasamento_Y12_Modulo.ToString(fU), es))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                    Nodo.Cells.Add(New DevComponents.AdvTree.Cell(elementiOpachi(j).DataModifica.ToOADate.ToString, es))

                    Nodo.Name = "o" & elementiOpachi(j).Id.ToString
                    Nodo.Tag = elementiOpachi(j).Id.ToString

                    nodes.Add(Nodo)
                Next
        End Select

        Me.AdvTree1.Nodes.AddRange(nodes.ToArray)

        Me.AdvTree1.EndUpdate()
        ' Materials are not sorted, because Nodes.Sort in Ordina would reorder only the top-level
        ' producer folders.
        If (tipo <> QUALE_STRUTTURA.MATERIALE) Then Ordina()

    End Sub

    ''' <summary>
    ''' Keeps the two view buttons in step with Albero, then sets the column headers for the active
    ''' view.
    ''' </summary>
    Private Sub Prepara()
        On Error Resume Next
        btnAlbero.Checked = Me.Albero
        btnGriglia.Checked = Not Me.Albero
        If Me.Albero Then PreparaAlbero() Else PreparaLista()

    End Sub

    Private Sub PreparaLista()

    End Sub
    ''' <summary>
    ''' V1 to V6 label the six value cells that MostraAlbero adds after the name, and unused slots
    ''' are hidden. These headers only hide columns; apart from V2 in the fuel case, nothing here
    ''' makes them visible again.
    ''' </summary>
    Private Sub PreparaAlbero()
        On Error Resume Next
        Select Case tipo
            Case QUALE_STRUTTURA.FINESTRA
                Me.ColumnHeaderV1.Text = "U [W/m²K]"

                Me.ColumnHeaderV2.Text = "L [cm]"
                Me.ColumnHeaderV3.Text = "H [cm]"

                Me.ColumnHeaderV4.Visible = False
                Me.ColumnHeaderV5.Visible = False
                Me.ColumnHeaderV6.Visible = False

            Case QUALE_STRUTTURA.PONTE_TERMICO
                Me.ColumnHeaderV1.Text = "U [W/m²K]"

                Me.ColumnHeaderV2.Visible = False
                Me.ColumnHeaderV3.Visible = False
                Me.ColumnHeaderV4.Visible = False
                Me.ColumnHeaderV5.Visible = False
                Me.ColumnHeaderV6.Visible = False
            Case QUALE_STRUTTURA.MATERIALE
                Me.ColumnHeaderV1.Text = "λu [W/mK]"
                Me.ColumnHeaderV2.Text = "m"

                Me.ColumnHeaderV3.Text = "ρ [kg/m³]"
                Me.ColumnHeaderV4.Text = "C [kJ/kgK]"
                Me.ColumnHeaderV5.Text = "μa [-]"
                Me.ColumnHeaderV6.Text = "μu [-]"
            Case QUALE_STRUTTURA.COMBUSTIBILE
                Me.ColumnHeaderCodice.Text = "Nome"
                Me.ColumnHeaderNome.Text = "Categoria"

                Me.ColumnHeaderV1.Text = "PCI"
                Me.ColumnHeaderV2.Text = "kem"
                Me.ColumnHeaderV1.Width.Absolute = 120
                Me.ColumnHeaderV2.Width.Absolute = 180

                Me.ColumnHeaderV2.Visible = True
                Me.ColumnHeaderV3.Visible = False
                Me.ColumnHeaderV4.Visible = False
                Me.ColumnHeaderV5.Visible = False
                Me.ColumnHeaderV6.Visible = False

            Case Else
                Me.ColumnHeaderV1.Text = "U [W/m²K]"
                Me.ColumnHeaderV2.Text = "S [mm]"
                Me.ColumnHeaderV3.Text = "C1 [kJ/kgK]"
                Me.ColumnHeaderV4.Text = "C2 [kJ/kgK]"
                Me.ColumnHeaderV5.Text = "YIE [W/m²K]"
                Me.ColumnHeaderV6.Visible = False

        End Select

    End Sub
    ''' <summary>
    ''' Scans from the last column backwards and returns the index of the first visible one, or 0 if
    ''' none is visible. FlottanteRelazione_Mostra uses it to right-align the floating panel.
    ''' </summary>
    Private Function ultimaColonnaVisibile() As Integer
        On Error Resume Next
        Dim n = Me.AdvTree1.Columns.Count - 1
        For j As Integer = n To 0 Step -1
            If Me.AdvTree1.Columns(j).Visible Then Return j
        Next j
        Return 0
    End Function
    Public Sub SistemaLColonne(L As Single)
        If Albero Then SistemaLColonneAlbero(L) Else SistemaLColonneLista(L)
    End Sub
    Private Sub SistemaLColonneLista(L As Single)


    End Sub

    ''' <summary>
    ''' Gives the name column the width left over. Example: width 800 with a 17-pixel scroll bar
    ''' gives 782. Taking away visible column widths totalling 550 (column index 1 is never counted)
    ''' leaves 232, and the 30-pixel margin leaves 202. Any result below 100 is raised to 100.
    ''' </summary>
    Private Sub SistemaLColonneAlbero(L As Single)
        On Error Resume Next
        Dim k As Integer = CInt(L - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 1)


        For j As Integer = 0 To Me.AdvTree1.Columns.Count - 1
            If j <> 1 Then
                If Me.AdvTree1.Columns(j).Visible Then k -= Me.AdvTree1.Columns(j).Width.Absolute
            End If
        Next
        k -= 30

        If k < 100 Then k = 100
        ColumnHeaderNome.Width.Absolute = k
    End Sub

    ''' <summary>
    ''' Checks the view that is showing: a selected node in tree mode, or at least one selected item
    ''' in list mode.
    ''' </summary>
    Private Function hoSelezione() As Boolean
        On Error Resume Next
        If Albero Then
            If AdvTree1.SelectedNode Is Nothing Then
                Return (False)
            Else
                Return (True)
            End If
        Else
            If Me.ListView1.SelectedItems.Count = 0 Then
                Return (False)
            Else
                Return (True)
            End If

        End If
    End Function

    Private Sub Nuova()
        RaiseEvent NuovoElemento(Me, New System.EventArgs)
    End Sub

    Private Sub Duplica()
        RaiseEvent DuplicaElemento(Me, New System.EventArgs)
    End Sub

    Private Sub Elimina()
        RaiseEvent EliminaElemento(Me, New System.EventArgs)
    End Sub
    Private Sub Modifica()
        RaiseEvent ModificaElemento(Me, New System.EventArgs)
    End Sub
    Private Sub Stampa()
        RaiseEvent StampaElemento(Me, New System.EventArgs)
    End Sub
    Private Sub Seleziona()
        RaiseEvent SelezionaElemento(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Removes the item and node named "o" plus Id from whichever view holds them; nothing happens
    ''' when Id is 0. The loaded collection is not changed, so a later rebuild from it (for example
    ''' after typing in the search box) shows the element again unless New_Load reloads the archive.
    ''' </summary>
    Public Sub RemoveSelectedElement()
        On Error Resume Next
        If Id = 0 Then Exit Sub
        Dim n As String = "o" & Id.ToString
        Dim s = ListView1.Items.Find(n, True)

        If Not s Is Nothing Then
            If s.Length > 0 Then
                s(0).Remove()

            End If

        End If
        Dim ss As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName(n)
        If Not ss Is Nothing Then ss.Remove()

    End Sub

    ''' <summary>
    ''' Id is set before the zero check, so passing 0 clears the current Id. Both views are
    ''' searched, and whichever holds the element selects it and scrolls it into view.
    ''' </summary>
    Public Sub SelezionaElementoDaEsterno(_id As Integer)
        On Error Resume Next
        Id = _id

        If Id = 0 Then Exit Sub
        Dim n As String = "o" & Id.ToString
        Dim s = ListView1.Items.Find(n, True)
        If Not s Is Nothing Then
            If s.Length > 0 Then
                s(0).Selected = True
                s(0).EnsureVisible()
            End If

        End If
        Dim ss As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName(n)
        If Not ss Is Nothing Then
            AdvTree1.SelectedNode = ss
            ss.EnsureVisible()
        End If

    End Sub


    ''' <summary>
    ''' Draws a window preview only when its file is missing and the id is not 0. The bitmap takes
    ''' the current ImageList size, so a cached file keeps the size it was first drawn at.
    ''' </summary>
    Private Sub disegnaFinestra(id As Integer)
        On Error Resume Next

        Dim immagine As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Immagini, "fin-" & id & ".bmp")
        Dim L As Single
        Dim h As Single

        If System.IO.File.Exists(immagine) OrElse id = 0 Then Exit Sub

        L = Me.ImageList1.ImageSize.Width
        h = Me.ImageList1.ImageSize.Height

        Dim bw As New Bitmap(CInt(L), CInt(h), System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Drawing.Graphics.FromImage(bw)
        g.Clear(Color.White)

        Dim D As New Archivi.Elementi.FinestraPerDisegno(id, Me.nomeDB, Me.progettoCorrente, Me.folderTemp)
        D.disegna(g, L, h, False, False, True)
        bw.Save(immagine)
    End Sub
    ''' <summary>
    ''' Draws a swatch of the material's fill and border into a file named by its appearance, shared
    ''' by every material with the same symbol, colours and fill type.
    ''' </summary>
    Private Sub disegnaMateriale(mat As Archivi.Elementi.Materiale)
        On Error Resume Next

        Dim immagine As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Immagini, String.Format("mat-{0}-{1}-{2}-{3}.bmp", mat.Simbolo.ToString,
                                                                        mat.ColoreFill.ToString,
                                                                        mat.ColoreLinea.ToString,
                                                                            mat.TipoFill.ToString))
        Dim L As Single
        Dim h As Single

        If System.IO.File.Exists(immagine) OrElse mat.Id = 0 Then Exit Sub

        L = Me.ImageList1.ImageSize.Width
        h = Me.ImageList1.ImageSize.Height

        Dim bw As New Bitmap(CInt(L), CInt(h), System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Drawing.Graphics.FromImage(bw)
        g.Clear(Color.White)


        Dim B As Object = Nothing

        Dim cf As Color = Color.White
        cf = Color.FromArgb(mat.ColoreFill)
        ' The stored fill colour's alpha is replaced with 255, so the swatch is drawn fully opaque
        ' whatever alpha the stored value carries.
        cf = Color.FromArgb(255, cf.R, cf.G, cf.B)
        Dim cb As Color = Color.FromArgb(mat.ColoreLinea)
        Dim p As New System.Drawing.Pen(cb)

        ' Image, texture and gradient fills leave the brush as Nothing, so only the border
        ' rectangle is drawn.
        If mat.TipoFill = Archivi.SectionTypeFill.Image Then

        Else
            Select Case mat.TipoFill
                Case Archivi.SectionTypeFill.Solid
                    B = New SolidBrush(cf)
                Case Archivi.SectionTypeFill.None
                    B = Nothing
                Case Archivi.SectionTypeFill.HatchcHorizaontale
                    B = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Horizontal, cb, cf)
                Case Archivi.SectionTypeFill.HatchcVerticale
                    B = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Vertical, cb, cf)
                Case Archivi.SectionTypeFill.HatchcInclinato_DX
                    B = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, cb, cf)
                Case Archivi.SectionTypeFill.HatchcInclinato_SX
                    B = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, cb, cf)
                Case Archivi.SectionTypeFill.HatchGriglia
                    B = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.SmallGrid, cb, cf)
                Case Archivi.SectionTypeFill.HatchCroce
                    B = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Cross, cb, cf)

                Case Archivi.SectionTypeFill.Textura
            'non avviene
                Case Archivi.SectionTypeFill.Gradiente
                    'non avviene
                Case Archivi.SectionTypeFill.Shadow
                    B = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent30, cb, cf)
                Case Archivi.SectionTypeFill.Muratura
                    B = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Horizontal, cb, cf)
                Case Archivi.SectionTypeFill.Isolante
                    B = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Weave, cb, cf)

            End Select
        End If
        If Not B Is Nothing Then g.FillRectangle(B, 0, 0, L, h)

        ' Width and height are reduced by one so the right and bottom border lines fall inside the
        ' bitmap.
        g.DrawRectangle(p, 0, 0, L - 1, h - 1)


        bw.Save(immagine)
        p.Dispose()
        If Not B Is Nothing Then B.dispose()


    End Sub
    ''' <summary>
    ''' Returns True after drawing a new preview. It returns False when the file already exists or
    ''' the id is 0, because the early exit leaves the default result.
    ''' </summary>
    Private Function disegnaOpaca(id As Integer) As Boolean
        On Error Resume Next

        Dim immagine As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Immagini, "opaca-" & id & ".bmp")
        Dim L As Single
        Dim h As Single

        If System.IO.File.Exists(immagine) OrElse id = 0 Then Exit Function

        L = Me.ImageList1.ImageSize.Width
        h = Me.ImageList1.ImageSize.Height

        Dim bw As New Bitmap(CInt(L), CInt(h), System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Drawing.Graphics.FromImage(bw)
        g.Clear(Color.White)
        Dim d As New Archivi.Draw.DrawOpaca(Me.progettoCorrente, Me.folderTemp)
        ' The structure is read from the database by id, and the flags below set how it is drawn
        ' before Disegna paints it into the full bitmap rectangle.
        d.RetrieveFromId(Me.nomeDB, id, False, Nothing)
        d.DrawFreccia = False
        d.Ghost = False
        d.NoFill = False
        d.Colore = Color.Gray
        d.OverRideColor = False
        d.Disegna(g, New Rectangle(0, 0, CInt(L), CInt(h)), 0.75F, False, False)
        bw.Save(immagine)
        Return True

    End Function

    ''' <summary>
    ''' Selects all the search text and focuses the box, so the next keystroke replaces the old
    ''' filter.
    ''' </summary>
    Public Sub startSearch()
        Me.txtCercaGenerale.SelectionStart = 0
        Me.txtCercaGenerale.SelectionLength = txtCercaGenerale.Text.Length
        Me.txtCercaGenerale.Focus()
    End Sub

    ''' <summary>
    ''' Empties both views without touching the loaded collections; Mostra can rebuild them from
    ''' those collections.
    ''' </summary>
    Public Sub Reset()
        AdvTree1.ClearAndDisposeAllNodes()
        ListView1.Items.Clear()
    End Sub
    ''' <summary>
    ''' Can run on BackgroundWorker1's thread, so it only reads fields and fills the collections and
    ''' touches no control. The six opaque kinds also load the matching precalculated collection;
    ''' glass loads opaque elements only. Errors stop at the failing statement under On Error Resume
    ''' Next.
    ''' </summary>
    Private Sub CaricaArchivi()

        On Error Resume Next
        Select Case tipo

            Case QUALE_STRUTTURA.PARETE
                elementiPrecal = New Archivi.Elementi.clCollezionePrecalcolate
                elementiPrecal.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE, Nothing)
                elementiOpachi = New Archivi.Elementi.clCollezioneOpache
                elementiOpachi.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.clCollezioneOpache.ETIPOSTRUTTURA.PARETE, Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.PerNOME, "", False)
            Case QUALE_STRUTTURA.PAVIMENTO
                elementiPrecal = New Archivi.Elementi.clCollezionePrecalcolate
                elementiPrecal.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO, Nothing)
                elementiOpachi = New Archivi.Elementi.clCollezioneOpache
                elementiOpachi.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.clCollezioneOpache.ETIPOSTRUTTURA.PAVIMENTO, Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.PerNOME, "", False)
            Case QUALE_STRUTTURA.SOFFITTO
                elementiPrecal = New Archivi.Elementi.clCollezionePrecalcolate
                elementiPrecal.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Soffitto, Nothing)
                elementiOpachi = New Archivi.Elementi.clCollezioneOpache
                elementiOpachi.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.clCollezioneOpache.ETIPOSTRUTTURA.SOFFITTO, Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.PerNOME, "", False)
            Case QUALE_STRUTTURA.COPERTURA
                elementiPrecal = New Archivi.Elementi.clCollezionePrecalcolate
                elementiPrecal.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA, Nothing)
                elementiOpachi = New Archivi.Elementi.clCollezioneOpache
                elementiOpachi.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.clCollezioneOpache.ETIPOSTRUTTURA.COPERTURA, Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.PerNOME, "", False)
            Case QUALE_STRUTTURA.PORTA
                elementiPrecal = New Archivi.Elementi.clCollezionePrecalcolate
                elementiPrecal.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA, Nothing)
                elementiOpachi = New Archivi.Elementi.clCollezioneOpache
                elementiOpachi.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.clCollezioneOpache.ETIPOSTRUTTURA.PORTA, Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.PerNOME, "", False)
            Case QUALE_STRUTTURA.CASSONETTO
                elementiPrecal = New Archivi.Elementi.clCollezionePrecalcolate
                elementiPrecal.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Cassonetto, Nothing)
                elementiOpachi = New Archivi.Elementi.clCollezioneOpache
                ' Boxes are read with the OGGETTO structure type.
                elementiOpachi.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.clCollezioneOpache.ETIPOSTRUTTURA.OGGETTO, Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.PerNOME, "", False)

            Case QUALE_STRUTTURA.VETRO
                elementiOpachi = New Archivi.Elementi.clCollezioneOpache
                elementiOpachi.RetrieveFromDBFast(Me.nomeDB, Archivi.Elementi.clCollezioneOpache.ETIPOSTRUTTURA.VETRO, Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.PerNOME, "", False)

            Case QUALE_STRUTTURA.FINESTRA
                elementiFinestre = New Archivi.Elementi.clCollezioneFinestre(Me.folderTemp)
                elementiFinestre.RetrieveFromDBFast(Me.nomeDB)

            Case QUALE_STRUTTURA.MATERIALE
                elementiMateriali = New Archivi.Elementi.clCollezioneMateriali
                elementiMateriali.RetrieveFromDBFast(Me.nomeDB, "", False, False, Archivi.Elementi.clCollezioneMateriali.E_ORDINA_MATE.Nome, "")

            Case QUALE_STRUTTURA.COMBUSTIBILE
                elementiCombustibili = New Archivi.clCollezioneCombustibili
                ' Fuels are read without nomeDB.
                elementiCombustibili.readFromDBFast()

            Case QUALE_STRUTTURA.PONTE_TERMICO
                elementiPonti = New Archivi.Elementi.clCollezionePontiTermici
                elementiPonti.RetrieveFromDBFast(Me.nomeDB)

        End Select
    End Sub


    ''' <summary>
    ''' Places the row of buttons over the right end of the selected node's row and draws Line2
    ''' under it. A tag that is not numeric leaves id at 0, and the panel is hidden.
    ''' </summary>
    Private Sub FlottanteRelazione_Mostra()
        On Error Resume Next
        Dim n As DevComponents.AdvTree.Node = AdvTree1.SelectedNode

        Dim id As Integer
        If IsNumeric(n.Tag.ToString) Then


            id = n.Tag

        End If
        ' The panel is exactly as wide as its four buttons plus 5 pixels.
        PanelFloat.Width = Me.btnRel_Elimina.Width + Me.btnRel_Nuovo.Width + Me.btnRel_Modifica.Width + Me.btnRel_Duplica.Width + 5
        PanelFloat.BackColor = Strumenti.CostantiColori.VERDE_CHIARO
        If id = 0 Then
            PanelFloat.Visible = False
        Else

            PanelFloat.Height = n.Bounds.Height
            PanelFloat.Location = New Point(AdvTree1.Columns(Me.ultimaColonnaVisibile).Bounds.Right - PanelFloat.Width, n.Bounds.Location.Y)
            Me.Line2.Location = New System.Drawing.Point(n.Bounds.Left, PanelFloat.Top + PanelFloat.Height)
            Me.Line2.Width = n.Bounds.Width

            ' The panel is shown only if the node is currently scrolled into view. If it is
            ' already visible, it is only moved.
            If Not PanelFloat.Visible Then
                PanelFloat.Visible = n.IsVisible

            End If
        End If

    End Sub
    ''' <summary>
    ''' Changing the text raises TextChanged, which runs Mostra with the new filter.
    ''' </summary>
    Public Sub settaRicerca(ByVal testo As String)
        Me.txtCercaGenerale.Text = testo
    End Sub

    Public Sub settaVisualizzazione(ByVal modoAnteprima As Boolean)
        If modoAnteprima Then
            ' PerformClick goes through the click handler, so the buttons, Albero, the event and
            ' the redraw all change together.
            Me.btnGriglia.PerformClick()
        Else
            Me.btnAlbero.PerformClick()
        End If
    End Sub
    Public Function dammiVisualizzazione() As Boolean
        Return Me.btnGriglia.Checked
    End Function
    Private Sub btnGriglia_Click(sender As Object, e As EventArgs) Handles btnGriglia.Click
        Me.btnAlbero.Checked = False
        Me.btnGriglia.Checked = True
        Me.Albero = False
        ' The host is told about the new mode before the view is rebuilt.
        RaiseEvent aggiornaVisualizzazione(True)
        Mostra()
        SistemaLColonne(Me.Width)
    End Sub

    Private Sub btnAlbero_Click(sender As Object, e As EventArgs) Handles btnAlbero.Click
        Me.btnAlbero.Checked = True
        Me.btnGriglia.Checked = False
        Me.Albero = True
        RaiseEvent aggiornaVisualizzazione(False)
        Mostra()
        SistemaLColonne(Me.Width)
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        CaricaArchivi()

    End Sub

    ''' <summary>
    ''' Runs on the UI thread once loading is over, so building the controls is done here and not in
    ''' DoWork.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        Mostra()

    End Sub

    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next
        ' Id is cleared first, so selecting a folder node (whose Tag is Nothing and converts to 0)
        ' or a failed conversion leaves Id at 0.
        Me.Id = 0
        If e.Node Is Nothing Then Exit Sub
        Me.Id = e.Node.Tag

    End Sub


    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        On Error Resume Next
        Me.Id = 0

        If Me.ListView1.SelectedItems.Count > 0 Then
            ' The item name is "o" plus the id, so "o123" becomes "123", which is then converted
            ' to 123.
            Me.Id = Me.ListView1.SelectedItems(0).Name.Substring(1)
        End If

    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Modifica()
    End Sub

    Private Sub ListView1_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles ListView1.ItemDrag
        On Error Resume Next
        ' The dragged ListViewItem itself is the drag data, so a drop target has to read its Name
        ' or Tag to know the element.
        Me.ListView1.DoDragDrop(CType(e.Item, System.Windows.Forms.ListViewItem), DragDropEffects.All)

    End Sub

    Private Sub AdvTree1_BeforeExpand(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeExpand
        On Error Resume Next
        ' A first child with the text "-" is removed before expanding.
        If e.Node.Nodes.Count > 0 Then
            If e.Node.Nodes(0).Text = "-" Then e.Node.Nodes.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Switches the folder icon between open and closed. Collapsing moves the rows, so the floating
    ''' panel is hidden.
    ''' </summary>
    Private Sub AdvTree1_AfterCollapse(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterCollapse
        On Error Resume Next
        If e.Node.Nodes.Count > 0 Then
            If e.Node.Expanded Then
                e.Node.Image = My.Resources.Resources.FolderOpen_16x16_72
            Else
                e.Node.Image = My.Resources.Resources.Folder_16x16
            End If

        End If
        Me.PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree1_NodeClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        On Error Resume Next
        'toggle check
        If e.X > e.Node.Bounds.X And e.X < (e.Node.Bounds.X + 16) Then


            ' The selected node's id is loaded as a Materiale record, its Preferito flag is
            ' flipped and written back, and the node icon becomes a star or the generic icon to
            ' match.
            Dim nid As Integer = Me.AdvTree1.SelectedNode.Tag

            If nid > 0 Then
                Dim el As New Archivi.Elementi.Materiale
                el.RetrieveFromId(Me.nomeDB, nid, False)
                el.Preferito = Not el.Preferito
                If el.Preferito Then e.Node.Image = My.Resources.FavoriteStar_16x16 Else e.Node.Image = My.Resources.generica_TV
                el.writeOnDB(Me.nomeDB, False, False, Nothing)

            End If
        Else

        End If
        ' The floating panel is updated on every click, including clicks on the toggle strip.
        FlottanteRelazione_Mostra()

    End Sub

    Private Sub AdvTree1_NodeMouseMove(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseMove
        On Error Resume Next
        ' Nodes with a positive Tag get an arrow over the toggle strip and a hand elsewhere.
        ' Folder nodes have no Tag and keep the current cursor.
        If e.Node.Tag > 0 Then
            If e.X > e.Node.Bounds.X And e.X < (e.Node.Bounds.X + 16) Then
                Me.AdvTree1.Cursor = Cursors.Arrow
            Else
                Me.AdvTree1.Cursor = Cursors.Hand

            End If
        End If
    End Sub



    Private Sub AdvTree1_AfterExpand(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand
        On Error Resume Next
        If e.Node.Nodes.Count > 0 Then
            If e.Node.Expanded Then
                e.Node.Image = My.Resources.Resources.FolderOpen_16x16_72
            Else
                e.Node.Image = My.Resources.Resources.Folder_16x16
            End If

        End If
        Me.PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick
        Modifica()
    End Sub

    ''' <summary>
    ''' Wheel scrolling, resizing and scrolling all move rows away from where the floating panel was
    ''' placed, so it is hidden until the next node click.
    ''' </summary>
    Private Sub AdvTree1_MouseWheel(sender As Object, e As MouseEventArgs) Handles AdvTree1.MouseWheel
        Me.PanelFloat.Visible = False

    End Sub

    Private Sub AdvTree1_Resize(sender As Object, e As EventArgs) Handles AdvTree1.Resize
        Me.PanelFloat.Visible = False

    End Sub

    Private Sub AdvTree1_Scroll(sender As Object, e As ScrollEventArgs) Handles AdvTree1.Scroll
        Me.PanelFloat.Visible = False
    End Sub

    Private Sub PanelFloat_VisibleChanged(sender As Object, e As EventArgs) Handles PanelFloat.VisibleChanged
        ' Line2 underlines the row of the floating panel, so it is shown and hidden together with
        ' the panel.
        Me.Line2.Visible = Me.PanelFloat.Visible

    End Sub


    Private Sub txtCercaGenerale_TextChanged(sender As Object, e As EventArgs) Handles txtCercaGenerale.TextChanged
        ' Every keystroke rebuilds the whole view. In list mode this can also draw and load
        ' missing preview bitmaps.
        Mostra()

    End Sub

    Private Sub btnRel_Duplica_Click(sender As Object, e As EventArgs) Handles btnRel_Duplica.Click
        ' The floating buttons click the matching context-menu items, so the same handlers run
        ' whichever control is used.
        Me.DuplicaToolStripMenuItem.PerformClick()


    End Sub

    Private Sub btnRel_Nuovo_Click(sender As Object, e As EventArgs) Handles btnRel_Nuovo.Click
        Me.NuovaToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnRel_Modifica_Click(sender As Object, e As EventArgs) Handles btnRel_Modifica.Click
        Me.ModificaToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnRel_Elimina_Click(sender As Object, e As EventArgs) Handles btnRel_Elimina.Click
        Me.ELiminaToolStripMenuItem.PerformClick()
    End Sub

#Region "contextMenuStrip"
    Private Sub NuovaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovaToolStripMenuItem.Click
        Nuova()
    End Sub

    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        Modifica()

    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click
        Duplica()

    End Sub

    Private Sub ELiminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ELiminaToolStripMenuItem.Click
        Elimina()

    End Sub

    Private Sub StampaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaToolStripMenuItem.Click
        Stampa()

    End Sub

    Private Sub SelezionaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelezionaToolStripMenuItem.Click
        Seleziona()
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Edit, delete, duplicate and print need a selection in the active view. Select is also
        ' turned off for fuels.
        Me.ModificaToolStripMenuItem.Enabled = Me.hoSelezione
        Me.ELiminaToolStripMenuItem.Enabled = Me.hoSelezione
        Me.DuplicaToolStripMenuItem.Enabled = Me.hoSelezione
        Me.StampaToolStripMenuItem.Enabled = Me.hoSelezione
        Me.SelezionaToolStripMenuItem.Enabled = Me.hoSelezione AndAlso tipo <> QUALE_STRUTTURA.COMBUSTIBILE
    End Sub
#End Region

    ''' <summary>
    ''' ButtonItem4 and ButtonItem5 form one exclusive pair for direction; Ordina treats ButtonItem4
    ''' as ascending. Any other sender becomes the only checked key among ButtonItem1, 2, 3 and 6.
    ''' ButtonItem6 and ButtonItem7 are not in the Handles list, so here ButtonItem6 is only ever
    ''' unchecked and ButtonItem7 is left as it is.
    ''' </summary>
    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click, ButtonItem2.Click, ButtonItem3.Click, ButtonItem4.Click, ButtonItem5.Click
        On Error Resume Next
        Select Case True
            Case (sender Is ButtonItem4 Or sender Is ButtonItem5)
                ButtonItem4.Checked = (sender Is ButtonItem4)
                ButtonItem5.Checked = (sender Is ButtonItem5)
            Case Else
                ButtonItem1.Checked = (sender Is ButtonItem1)
                ButtonItem2.Checked = (sender Is ButtonItem2)
                ButtonItem3.Checked = (sender Is ButtonItem3)
                ButtonItem6.Checked = (sender Is ButtonItem6)
        End Select
        Ordina()
    End Sub

    Private Sub CondividiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CondividiToolStripMenuItem.Click
        ' Nothing is shared without a positive Id, so folder nodes and an empty selection raise no
        ' event.
        If Me.Id <= 0 Then Exit Sub
        RaiseEvent Condividi(Me.Id)
    End Sub

    Private Sub ctrAlberoStrutture_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Resizing the control recomputes the name column width from the new total width.
        SistemaLColonne(Me.Width)
    End Sub
End Class
