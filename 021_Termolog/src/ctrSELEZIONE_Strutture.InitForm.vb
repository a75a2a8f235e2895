' Sets up the structure selection control and turns its tree nodes into structure references.
' initForm styles both trees (AdvTree1 and trvStruA), along with the toolbars, search boxes,
' tooltips, columns and image list, and shows several panels and menu items only when
' Strumenti.Programma.isLogicalInterno(False) is true. Node names carry the meaning:
' FromNodeToElement and ElementoSelezionatoIsStruttura parse them to tell the root, folders and
' structures apart, and CreaUNI11552 reads UNI| and UNO| names to build a new structure. After a
' structure is written to the database, AdvTree1 is rebuilt with MostraStrutture_Relazione, then
' AggiornaVisual gets the new node name, built as table prefix, id and "R".
Partial Class ctrSELEZIONE_Strutture
    Inherits UserControl


    ''' <summary>
    ''' Only sets up appearance and visibility and loads no data, so the trees are still empty when
    ''' it returns; it also adds items to ImageList2 and ContextMenuStrip1 each time it runs, so it
    ''' is meant to run once per control.
    ''' </summary>
    Private Sub initForm()

        Me.SymbolBox12.SymbolColor = Color.Silver
        ' This symbol box, the add-relation panel, the FEM thermal bridge item, the structure list
        ' item and the grouping item all follow the same isLogicalInterno(False) test, so they
        ' appear or hide together.
        Me.SymbolBox12.Visible = Strumenti.Programma.isLogicalInterno(False)


        Me.PanelRelazioneAggiungi.Visible = Strumenti.Programma.isLogicalInterno(False)

        Me.PanelTitolo.Visible = True
        Me.PanelNuovoRel.Visible = False
        Me.txtCercaRel.Visible() = True
        Me.ToolStripRight.Visible = True
        Me.CreaPOnteTermicoFEMToolStripMenuItem.Visible = Strumenti.Programma.isLogicalInterno(False)

        Me.PanelStrutture.Dock = DockStyle.Fill
        Me.ImportaStruttureToolStripMenuItem.Visible = False

        ' Both splitters start with their second panel collapsed, so each area shows only its
        ' first panel until other code expands it.
        Me.SplitContainerARCHIVIO.Panel2Collapsed = True
        Me.SplitContainerRELAZIONE.Panel2Collapsed = True

        'sistemo colori espander
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelArchivio, True, False, True)
        ' Collapsing left to right matches the panel sitting on the left, with the relazione area
        ' taking the remaining width.
        Me.ExpandablePanelArchivio.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.LeftToRight
        ' The separate lblTitolo copies the expander's title font and colour so both headings look
        ' the same.
        Me.lblTitolo.Font = ExpandablePanelArchivio.TitleStyle.Font
        lblTitolo.ForeColor = ExpandablePanelArchivio.TitleStyle.ForeColor.Color
        ' Making PanelTitolo as tall as the expander title bar plus the expander's top padding
        ' lines the two headings up; if initExpandable changes TitleHeight, this must still run
        ' after it.
        Me.PanelTitolo.Height = ExpandablePanelArchivio.TitleHeight + Me.ExpandablePanelArchivio.Padding.Top


        ' pStyleNorm2 gets a thin dark solid bottom border, which draws a line under each element
        ' that uses this style.
        Me.pStyleNorm2.PaddingTop = 3
        Me.pStyleNorm2.PaddingBottom = 1
        Me.pStyleNorm2.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.pStyleNorm2.BorderBottomColor = Color.FromArgb(64, 64, 64)
        Me.pStyleNorm2.BorderBottomWidth = 1

        ' pStyleRoot is replaced with a fresh black-text style rather than edited, so any settings
        ' it had before are discarded.
        Me.pStyleRoot = New DevComponents.DotNetBar.ElementStyle(Color.Black)
        Me.pStyleRoot.PaddingTop = 5

        'butons 
        btnCheck_Archivio.Image = Archivi.My.Resources.Resources.check3
        btnCheck_Relazione.Image = Archivi.My.Resources.Resources.check3

        Me.btnComprimiTutto.Image = Archivi.My.Resources.Resources.comprimi_16
        Me.btnEspandiSoloSelezione.Image = Archivi.My.Resources.Resources.espandi_selezione_16
        Me.btnEspandiTutto.Image = Archivi.My.Resources.Resources.espandi_16

        Me.btnComprimiTutto_Relazione.Image = Archivi.My.Resources.Resources.comprimi_16
        Me.btnEspandiSoloSelezione_Relazione.Image = Archivi.My.Resources.Resources.espandi_selezione_16
        Me.btnEspandiTutto_Relazione.Image = Archivi.My.Resources.Resources.espandi_16

        ToolStripLeft.Renderer = New Strumenti.MyRendererToolbarPiatta
        ToolStripRight.Renderer = New Strumenti.MyRendererToolbarPiatta


        ' Both trees get the same colour scheme, and the last argument (3) is passed the same to
        ' each.
        Archivi.helper.advTree_SistemaColori(AdvTree1, True, True, 3)
        Archivi.helper.advTree_SistemaColori(Me.trvStruA, True, True, 3)
        Dim styleCenter As DevComponents.DotNetBar.ElementStyle
        styleCenter = New DevComponents.DotNetBar.ElementStyle
        styleCenter.Name = "styleCenter"
        styleCenter.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        ' The centred style goes into AdvTree1's style collection only, so nodes and cells of
        ' trvStruA cannot use it.
        Me.AdvTree1.Styles.Add(styleCenter)


        ' Multi-selection of any nodes is on for both trees, so code that reads the selection must
        ' expect several nodes, possibly from different levels.
        AdvTree1.MultiSelect = True
        Me.trvStruA.MultiSelect = True
        AdvTree1.MultiSelectRule = DevComponents.AdvTree.eMultiSelectRule.AnyNode
        Me.trvStruA.MultiSelectRule = DevComponents.AdvTree.eMultiSelectRule.AnyNode
        ' Double-click no longer expands or collapses nodes, which leaves it free for opening an
        ' element.
        AdvTree1.DoubleClickTogglesNode = False
        Me.trvStruA.DoubleClickTogglesNode = False
        AdvTree1.AllowUserToReorderColumns = False
        Me.trvStruA.AllowUserToReorderColumns = False

        AdvTree1.Font = Strumenti.Programma.fontNuovo
        Me.trvStruA.Font = Strumenti.Programma.fontNuovo

        ' Only trvStruA selects the whole row; AdvTree1 keeps selection on the cell.
        Me.trvStruA.FullRowSelect = True

        btnArc_Elimina.Visible = False
        ' Because the delete button is hidden, New, Edit and Transfer are placed edge to edge from
        ' x = 0, each starting where the one before it ends. For example, with buttons 24 px wide,
        ' Edit starts at 24 and Transfer at 48.
        btnArc_New.Left = 0
        btnArc_Edit.Left = btnArc_New.Width
        btnArc_Trasferisci.Left = btnArc_Edit.Left + btnArc_Edit.Width
        btnArc_Elimina.Visible = False


        txtCercaGenerale.BackColor = Color.White
        txtCercaRel.BackColor = Color.White

        ' In each search box, the first custom button gets the close-search image and the second
        ' gets the refresh image.
        txtCercaGenerale.ButtonCustom.Image = Archivi.My.Resources.Resources.chiudi_ricerca
        txtCercaRel.ButtonCustom.Image = Archivi.My.Resources.Resources.chiudi_ricerca

        txtCercaGenerale.ButtonCustom2.Image = Archivi.My.Resources.Resources.aggiorna_16
        txtCercaRel.ButtonCustom2.Image = Archivi.My.Resources.Resources.aggiorna_16

        ' Both trees share one context menu, so its New, Edit and Delete handlers serve whichever
        ' tree was right-clicked.
        Me.trvStruA.ContextMenuStrip = Me.ContextMenuStrip1
        Me.AdvTree1.ContextMenuStrip = Me.ContextMenuStrip1
        EliminaToolStripMenuItem.Image = Archivi.My.Resources.Resources.elimina_16
        ModificaToolStripMenuItem.Image = Archivi.My.Resources.Resources.modifica_16
        NuovoToolStripMenuItem.Image = Archivi.My.Resources.Resources.nuovo_

        ' The cloud sharing panel starts hidden even though a tooltip is attached to it further
        ' down.
        Me.PanelCloud.Visible = False

        'tips 
        Dim ttiinfo As New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        ttiinfo.BackColor = Color.WhiteSmoke
        ttiinfo.Header.Font = Strumenti.Programma.fontNuovoPiccoloBold
        ttiinfo.Header.Text = "ARCHIVIO GENERALE"
        ttiinfo.Body.Font = Strumenti.Programma.fontNuovoPiccolo
        ttiinfo.Body.Text = "Mostra/Nascondi l'archivio generale"
        ttiinfo.Footer.Font = Strumenti.Programma.fontNuovoPiccolo
        ttiinfo.Footer.Text = ""
        SuperToolTip1.SetToolTip(ExpandablePanelArchivio.TitlePanel, ttiinfo)

        ttiinfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        ttiinfo.BackColor = Color.WhiteSmoke
        ttiinfo.Header.Font = Strumenti.Programma.fontNuovoPiccoloBold
        ttiinfo.Header.Text = My.Resources.Resources.La_tua_relazione
        ttiinfo.Body.Font = Strumenti.Programma.fontNuovoPiccolo
        ttiinfo.Body.Text = My.Resources.Resources.Clicca_e_trascina_a_sinistra_p
        ttiinfo.Footer.Font = Strumenti.Programma.fontNuovoPiccolo
        ttiinfo.Footer.Text = My.Resources.Resources.Questo_comando_non_elimina_la_
        SuperToolTip1.SetToolTip(AdvTree1, ttiinfo)


        ttiinfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        ttiinfo.BackColor = Color.WhiteSmoke
        ttiinfo.Header.Font = Strumenti.Programma.fontNuovoPiccoloBold
        ttiinfo.Header.Text = My.Resources.Resources.Condivisione_nella_cloud
        ttiinfo.Body.Font = Strumenti.Programma.fontNuovoPiccolo
        ttiinfo.Body.Text = My.Resources.Resources.Seleziona_e_trascina_qui_una_d
        ttiinfo.Footer.Font = Strumenti.Programma.fontNuovoPiccolo
        ttiinfo.Footer.Text = ""
        SuperToolTip1.SetToolTip(Me.PanelCloud, ttiinfo)

        ' The name column stretches to fill any leftover width but never goes below 100 px; most
        ' of the other columns size themselves to their content.
        Me.ColumnHeaderNome.StretchToFill = True
        Me.ColumnHeaderNome.MinimumWidth = 100

        Me.ColumnHeaderSostituzione.Width.Absolute = 150
        Me.ColumnHeaderSostituzione.Width.AutoSizeMinHeader = True
        Me.ColumnHeaderSostituzione.Width.AutoSize = True
        Me.ColumnHeaderSostituzione.MinimumWidth = 100

        Me.ColumnHeaderTipo.Width.AutoSizeMinHeader = True
        Me.ColumnHeaderTipo.Width.AutoSize = True

        Me.ColumnHeaderCodice.Text = My.Resources.Resources.Codice
        ' The code column has automatic sizing turned off, so it keeps its design-time width with
        ' a 100 px minimum.
        Me.ColumnHeaderCodice.Width.AutoSizeMinHeader = False
        Me.ColumnHeaderCodice.Width.AutoSize = False
        Me.ColumnHeaderCodice.MinimumWidth = 100

        Me.ColumnHeaderVerso.Text = My.Resources.Resources._Verso
        Me.ColumnHeaderVerso.Width.AutoSizeMinHeader = True
        Me.ColumnHeaderVerso.Width.AutoSize = True
        Me.ColumnHeaderVerso.MinimumWidth = 100

        ' The spaces around the short column titles (S, A, U/ψ, C) add padding to the auto-sized
        ' headers; the full meaning is given in each column's tooltip.
        Me.ColumnHeaderS.Text = " S "
        Me.ColumnHeaderS.Tooltip = My.Resources.Resources.Spessore_in_centimetri_dell_el
        Me.ColumnHeaderS.Width.Absolute = 70
        Me.ColumnHeaderS.Width.AutoSizeMinHeader = True
        Me.ColumnHeaderS.Width.AutoSize = True

        Me.ColumnHeaderArea.Text = " A "
        Me.ColumnHeaderArea.Tooltip = My.Resources.Resources.Area_in_m_dell_elemento_per_le
        Me.ColumnHeaderArea.Width.Absolute = 70
        Me.ColumnHeaderArea.Width.AutoSizeMinHeader = True
        Me.ColumnHeaderArea.Width.AutoSize = True

        Me.ColumnHeaderU.Text = " U/ψ "
        Me.ColumnHeaderU.Tooltip = My.Resources.Resources.Trasmittanza_in_W_m_K_dell_ele
        Me.ColumnHeaderU.Width.Absolute = 70
        Me.ColumnHeaderU.Width.AutoSizeMinHeader = True
        Me.ColumnHeaderU.Width.AutoSize = True

        Me.ColumnHeaderC.Text = " C "
        Me.ColumnHeaderC.Tooltip = My.Resources.Resources.Capacità_termica_della_struttu
        Me.ColumnHeaderC.Width.Absolute = 70
        Me.ColumnHeaderC.Width.AutoSizeMinHeader = True
        Me.ColumnHeaderC.Width.AutoSize = True

        ' The verification columns get short fixed labels that are not read from the localized
        ' resources.
        Me.ColumnHeaderVer_Glaser.Text = "fRsi"
        Me.ColumnHeaderVer_Ht.Text = "H'T"
        Me.ColumnHeaderVer_Sfasa.Text = "YIE"
        Me.ColumnHeaderVer_U.Text = "U"

        ' Nodes refer to these images by their string keys, so a key renamed here must also be
        ' renamed wherever nodes set their image key.
        ImageList2.Images.Add("apri.png", Archivi.My.Resources.Resources.apri_16)
        ImageList2.Images.Add("precalcolate_16.png", Archivi.My.Resources.Resources.precalcolate_16)
        ImageList2.Images.Add("vetri_16.png", Archivi.My.Resources.Resources.vetro_16)
        ImageList2.Images.Add("copertura_16.png", Archivi.My.Resources.Resources.copertura_16)
        ImageList2.Images.Add("finestra_16.png", Archivi.My.Resources.Resources.finestr_16)
        ImageList2.Images.Add("parete_16.png", Archivi.My.Resources.Resources.parete_16)
        ImageList2.Images.Add("pavimento_16.png", Archivi.My.Resources.Resources.pavimento_16)
        ImageList2.Images.Add("ponte_oriz_16.png", Archivi.My.Resources.Resources.ponte_oriz_16)
        ImageList2.Images.Add("porta_16.png", Archivi.My.Resources.Resources.porta_16)
        ImageList2.Images.Add("soffitto_16.png", Archivi.My.Resources.Resources.soffitto_16)
        ImageList2.Images.Add("tramezzo_16.png", Archivi.My.Resources.Resources.tramezzo_16)
        ImageList2.Images.Add("generica_TV.png", Archivi.My.Resources.Resources.generica_TV)
        ImageList2.Images.Add("Folder_16x16.png", Archivi.My.Resources.Resources.Folder_16x16)
        ImageList2.Images.Add("FolderOpen_16x16_72.png", Archivi.My.Resources.Resources.FolderOpen_16x16_72)
        ImageList2.Images.Add("cassonetto_16.png", Archivi.My.Resources.Resources.cassonetto_16)
        ImageList2.Images.Add("puntoVerde", Archivi.My.Resources.Resources.generica_TV_2)

        ImageList2.Images.Add("puntoGrigio", Archivi.My.Resources.Resources.punto_blu)

        ' The print item for the structures table exists only when isLogical() is true. It is
        ' built here in code, not at design time, and its Click is wired to Stampa.
        If Strumenti.Programma.isLogical() Then
            Dim sep As New ToolStripSeparator
            Dim nuovoItem As New ToolStripMenuItem


            nuovoItem.Text = "Stampa tavola delle strutture"

            ContextMenuStrip1.Items.Add(sep)
            ContextMenuStrip1.Items.Add(nuovoItem)


            AddHandler nuovoItem.Click, AddressOf Stampa
        End If

        ContextMenuStrip1.Font = Strumenti.Programma.fontNuovo
        ' ToolStripMenuItem4 is hidden for every user.
        Me.ToolStripMenuItem4.Visible = False

        'lista strutture
        ElencoCodiciENomiDelleStruttureToolStripMenuItem.Visible = Strumenti.Programma.isLogicalInterno(False)


        'raggr strut
        RaggruppaToolStripMenuItem.Visible = Strumenti.Programma.isLogicalInterno(False)

    End Sub

    ''' <summary>
    ''' Works out what a node stands for from its name alone. Names starting with "&amp;&amp;&amp;"
    ''' are the root, or a folder when they contain a backslash, and any other name is a structure.
    ''' Both ByRef outputs are reset first, so callers get id = 0 and an empty path unless a
    ''' structure or folder is found.
    ''' </summary>
    Public Function FromNodeToElement(ByVal nodo As DevComponents.AdvTree.Node, ByRef percorso As String, ByRef id As Integer) As E_SELEZIONE
        ' With Resume Next, any error leaves the output values as they were last set; for example,
        ' a structure name whose middle is not numeric keeps id = 0 but is still returned as
        ' struttura.
        On Error Resume Next

        Dim strNome As String
        Dim tipo As E_SELEZIONE


        strNome = nodo.Name
        tipo = E_SELEZIONE.nullo
        id = 0
        percorso = ""

        ' For folders the full path is read from the node's Tag, not its name. The backslash in
        ' the name only marks the node as a folder.
        If strNome.StartsWith("&&&") Then
            If strNome.Contains("\") Then
                tipo = E_SELEZIONE.percorso
                percorso = nodo.Tag
            Else
                tipo = E_SELEZIONE.radice
            End If
        Else
            tipo = E_SELEZIONE.struttura
            ' Structure names are a two-character prefix, the numeric id and a one-character
            ' suffix. A name made of a two-letter prefix, then "42", then "R" becomes "42R" after
            ' the first cut and "42" after the second, giving id 42.
            strNome = strNome.Substring(2)
            strNome = strNome.Substring(0, strNome.Length - 1)
            id = strNome
            ' A structure's path comes from its parent. A parent whose name has a backslash is a
            ' folder and gives its Tag; any other parent, such as the root, gives an empty path.
            percorso = nodo.Parent.Name

            If percorso.Contains("\") Then
                percorso = nodo.Parent.Tag
            Else
                percorso = ""
            End If

        End If

        Return tipo
    End Function

    ''' <summary>
    ''' x and y are screen coordinates, such as those from a drag event. They become AdvTree1 client
    ''' coordinates and return the node there, or Nothing over empty space.
    ''' </summary>
    Public Function GetNodoAtXY(ByVal x As Single, ByVal y As Single) As DevComponents.AdvTree.Node
        On Error Resume Next
        Dim pt As New Point
        Dim nodoIt As DevComponents.AdvTree.Node
        pt = New Point
        ' Building the Point converts the Single values to Integer, so fractional coordinates are
        ' rounded.
        pt = Me.AdvTree1.PointToClient(New Point(x, y))
        nodoIt = Me.AdvTree1.GetNodeAt(pt)

        Return nodoIt
    End Function


    ''' <summary>
    ''' Handles two node name formats. "UNI|index|thickness" builds a precalculated element straight
    ''' away and saves it. "UNO|index" opens the frm_Progetta_CTIR15 designer already set to the
    ''' matching type. Any other name does nothing.
    ''' </summary>
    Public Sub CreaUNI11552(ByVal nodo As DevComponents.AdvTree.Node)
        On Error Resume Next
        Dim indice As Integer
        Dim spessore As Double
        Dim gg As TERMOLOG.Archivi.Elementi.Precalcolata

        Dim zz As CTIR15_bis.E_ZONA_CLIMATICA
        Dim xx As CTIR15_bis.E_ANNI

        ' The piece count must match exactly, so a name like "UNI|3" or "UNI|3|30|x" falls through
        ' to the next test and is ignored.
        If nodo.Name.StartsWith("UNI|") AndAlso nodo.Name.Split("|"c).Length = 3 Then
            indice = CInt(Split(nodo.Name, "|")(1))
            ' CDbl reads the thickness with the current culture, so the decimal separator in the
            ' node name has to match the user's settings.
            spessore = CDbl(Split(nodo.Name, "|")(2))
            gg = Nothing

            ' Climate zone indices 4 and 5 map to the EF group, and every other index maps to CD.
            Select Case Archivi.ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE
                Case 4, 5
                    zz = CTIR15_bis.E_ZONA_CLIMATICA.EF
                Case Else
                    zz = CTIR15_bis.E_ZONA_CLIMATICA.CD
            End Select

            ' Any year after 1985 uses the 1986–1991 band. 1985 and every year before it,
            ' including those before 1976, use the 1976–1985 band.
            If Archivi.ClGlobal.prog.AnnoCostruzione <= 1985 Then
                xx = CTIR15_bis.E_ANNI.ANNI_1976_1985
            Else
                xx = CTIR15_bis.E_ANNI.ANNI_1986_1991
            End If

            ' Indices 0 to 4 are wall types that need only the thickness. Indices 5 to 20 also
            ' pass the zone group and year band. Any other index leaves gg as Nothing, which ends
            ' in the message below.
            Select Case indice
                Case 0
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_PIETRAME_INTONACATA, spessore)
                Case 1
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_PIENI_INTONACATI_SULLE_DUE_FACCE, spessore)
                Case 2
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_SEMIPIENI_O_TUFO, spessore)
                Case 3
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO2.PANNELLO_PREFABBRICATO_IN_CALCESTRUZZO_NON_ISOLATO, spessore)
                Case 4
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO2.PARETE_A_CASSA_VUOTA_CON_MATTONI_FORATI_C, spessore)
                Case 5
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE, zz, xx, spessore)
                Case 6
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE_AMBIENTI_INTERNI, zz, xx, spessore)
                Case 7
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO, zz, xx, spessore)
                Case 8
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO4.SOLAIO_PREFABBRCATO_CLS_TIPO_PREDALLES, zz, xx, spessore)
                Case 9
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO4.SOLAI_SOTTO_AMBIENTI_NON_CLIMATIZZATI_COIBENTATI, zz, xx, spessore)
                Case 10
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_CANTINA, zz, xx, spessore)
                Case 11
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_VESPAIO_O_PILOTIS, zz, xx, spessore)
                Case 12
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_IN_CLS_SU_TERRENO, zz, xx, spessore)
                Case 13
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_VESPAIO_O_CANTINA_COIBENTATI, zz, xx, spessore)
                Case 14
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_PILOTIS_COIBENTATO, zz, xx, spessore)
                Case 15
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_TERRENO_COIBENTATO, zz, xx, spessore)
                Case 16
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_NON_COIBENTATE, zz, xx, spessore)
                Case 17
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_COIBENTATE, zz, xx, spessore)
                Case 18
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_FALDA_IN_LATERIZIO, zz, xx, spessore)
                Case 19
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_IN_LEGNO, zz, xx, spessore)
                Case 20
                    gg = CTIR15_bis.CreaPrecalcolata(CTIR15_bis.E_TIPO_PROSPETTO6.STRUTTURE_COIBENTATE, zz, xx, spessore)
            End Select

            ' gg is also still Nothing if CreaPrecalcolata raised an error, because Resume Next
            ' skips the assignment.
            If gg Is Nothing Then
                MsgBox("Impossibile creare l'elemento precalcolato.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' The element is stamped with the project's construction year and municipality before
            ' it is saved, so it records the settings it was built with.
            gg.Anno_Struttura = Archivi.ClGlobal.prog.AnnoCostruzione
            gg.Comune_Archivio = Archivi.ClGlobal.prog.Comune
            If Not gg.writeOnDB(Archivi.ClGlobal.File_DB, False, False, Nothing) Then
                MsgBox("Impossibile creare l'elemento precalcolato.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' The tree is rebuilt first, so the node named prefix, new Id and "R" exists when
            ' AggiornaVisual looks for it.
            Me.MostraStrutture_Relazione(Me.AdvTree1, True)
            Me.AggiornaVisual(tbPRECALCOLATA & gg.Id.ToString & "R")

        ElseIf nodo.Name.StartsWith("UNO|") AndAlso nodo.Name.Split("|"c).Length = 2 Then
            indice = CInt(Split(nodo.Name, "|")(1))

            Using maschera As New frm_Progetta_CTIR15
                Dim pos As Integer

                ' Each range of indices is one typology in the designer, and pos is where that
                ' range starts, so the subtype is the offset within it. For example, index 25
                ' gives typology 5 and subtype 25 − 23 = 2.
                Select Case indice
                    Case 0, 1, 2
                        ' For indices 0 to 2, pos stays 0, so the subtype equals the index. An
                        ' index above 47 leaves the typology untouched and sets the subtype to the
                        ' index itself.
                        maschera.cmbTipologia.SelectedIndex = 0

                    Case 3 To 7
                        maschera.cmbTipologia.SelectedIndex = 1
                        pos = 3

                    Case 8 To 12
                        maschera.cmbTipologia.SelectedIndex = 2
                        pos = 8

                    Case 13 To 18
                        maschera.cmbTipologia.SelectedIndex = 3
                        pos = 13

                    Case 19 To 22
                        maschera.cmbTipologia.SelectedIndex = 4
                        pos = 19

                    Case 23 To 37
                        maschera.cmbTipologia.SelectedIndex = 5
                        pos = 23

                    Case 38 To 42
                        maschera.cmbTipologia.SelectedIndex = 6
                        pos = 38

                    Case 43 To 47
                        maschera.cmbTipologia.SelectedIndex = 7
                        pos = 43

                End Select

                maschera.cmbSottoTipo.SelectedIndex = indice - pos
                ' Only indices 38 to 47, which are the last two typologies, open the designer in
                ' ascending mode.
                maschera.ascendente = (indice >= 38 And indice <= 47)


                If maschera.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If maschera.Struttura IsNot Nothing Then
                        ' The new structure is normalized with the client code, then stamped with
                        ' the project's year and municipality before it is written to the
                        ' database.
                        maschera.Struttura.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong())
                        maschera.Struttura.Anno_Struttura = Archivi.ClGlobal.prog.AnnoCostruzione
                        maschera.Struttura.ComuneSfasamento = Archivi.ClGlobal.prog.Comune
                        maschera.Struttura.writeOnDB(Archivi.ClGlobal.File_DB, True, False, False, Nothing)
                    End If

                    Me.MostraStrutture_Relazione(Me.AdvTree1, True)


                    Me.AggiornaVisual(tbOPACA & maschera.Struttura.Id.ToString & "R")

                End If

            End Using

        End If

    End Sub

    ''' <summary>
    ''' Returns True only for a node whose name, cut at the first "|", ends in "A" or "R" and starts
    ''' with one of the six element table prefixes. Root, folder and "UNI|…"/"UNO|…" nodes fail the
    ''' suffix test; for example, "UNI|0|30" cuts to "UNI", which ends in "I".
    ''' </summary>
    Private Function ElementoSelezionatoIsStruttura(ByVal nodo As DevComponents.AdvTree.Node) As Boolean
        On Error Resume Next
        Dim sNome As String
        Dim res As Boolean

        ' A missing node counts as no structure, so callers can pass the selected node directly
        ' even when nothing is selected.
        If nodo Is Nothing Then Return False

        sNome = nodo.Name
        If sNome.Contains("|") Then sNome = Split(sNome, "|")(0)
        res = (sNome.EndsWith("A") OrElse sNome.EndsWith("R"))

        If res AndAlso sNome.StartsWith(tbFINESTRA) Then Return True
        If res AndAlso sNome.StartsWith(tbOPACA) Then Return True
        If res AndAlso sNome.StartsWith(tbOPACA_APERTURA) Then Return True
        If res AndAlso sNome.StartsWith(tbPONTE) Then Return True
        If res AndAlso sNome.StartsWith(tbPRECALCOLATA) Then Return True
        If res AndAlso sNome.StartsWith(tbSTRUVSTERRENO) Then Return True

        Return False
    End Function


End Class
