' Shows an archive of building elements in a ribbon form, with one tab per category: opaque
' structures, windows, thermal bridges, precalculated structures, glass, fuels, materials and
' adductances. The constructor stores the database name, building, current project, requested
' kind, owner and temp folder. From these it decides whether the form works on the main archive
' and whether certifier mode applies, then sets up toolbar and cloud button images and tooltips.
' MostraElementiArchivio switches between tree and list by tab, calls the loader for the selected
' tab, can then locate one structure, and reloads search autocomplete. MostraSelezione fills the
' bottom panel from the selected list row.
Imports Syncfusion.Windows.Forms.Tools 'per la toolbar
Imports Syncfusion.Windows.Forms

Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi

Partial Public Class frmView
    Inherits DevComponents.DotNetBar.RibbonForm

    Private pOldNome As String = ""

#Region " SUB NEW() "
    Public Sub New(ByVal _nomeDb As String, _Edificio As TERMOLOG.Archivi.Edificio.Edificio, _progettoCorrente As TERMOLOG.Archivi.clProgetto,
                   ByVal Cosa As frmView.ETIPOSTRUTTURA, ByVal _Owner As Form, ByVal folderT As String)
        ' This call is required by the Windows Form Designer.
        On Error Resume Next

        InitializeComponent()
        ' IIf returns an Object that is converted to Boolean here, so the text renderer is
        ' switched off only when the program runs on Windows XP.
        DevComponents.DotNetBar.BarUtilities.UseTextRenderer = IIf(Strumenti.Programma.isWinXP, False, True)
        pStileCategorie = New DevComponents.DotNetBar.ElementStyle With {
                            .Font = Strumenti.Programma.fontNuovo
                        }
        Me.Size = New System.Drawing.Size(1035, 680)
        Me.ImageList1.ImageSize = New System.Drawing.Size(155, 125)


        Me.nomeDB = _nomeDb
        Me.folderTemp = folderT

        ' The second "=" compares rather than assigns, so LavoroSuArchivio is True only when the
        ' database passed in has the same name as the program's main archive database.
        LavoroSuArchivio = Me.nomeDB = Strumenti.Programma.Nome_db


        Me.progettoCorrente = _progettoCorrente
        Me.Edificio = _Edificio
        pCosa = Cosa


        RibbonControl1.AllowDrop = True
        btnCloudNew.Image = My.Resources.Resources.cloud_16
        TABCloud.Visible = False
        TABCloud.Image = My.Resources.Resources.cloud_16
        TABCloud.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        TABCloud.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText

        Me.Owner = _Owner
        ' On the main archive, certifier view follows the cache's enabling check, negated. For a
        ' project database it follows the project's SoloCERTIFICAZIONE flag.
        If Me.LavoroSuArchivio Then
            VisualizzaComeCERTIFICATORE = Not TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoCerOPro(True)
        Else
            VisualizzaComeCERTIFICATORE = progettoCorrente.SoloCERTIFICAZIONE
        End If

        ' When the form is opened from a frm_Finestra, the category tabs are disabled, so the user
        ' stays on the category the caller chose.
        If TypeOf Me.Owner Is Termolog.frm_Finestra Then
            TabControlCOSA.Enabled = False
        End If

        ListView1.FullRowSelect = True
        ListView1.HideSelection = False

        Strumenti.Tooltip.Tooltip_Crea(btnCondividi, My.Resources.CONDIVIDI0, My.Resources.Condividi_l_elemento_seleziona, "", True)
        Strumenti.Tooltip.Tooltip_Crea(btnGrafica, My.Resources.GRAFICA, My.Resources.Alterna_la_visualizzazione_gra, "", False)
        Strumenti.Tooltip.Tooltip_Crea(btnduplica, My.Resources.DUPLICA0, My.Resources.Duplica_l_elemento_selezionato, "", True)
        Strumenti.Tooltip.Tooltip_Crea(btnElimina, My.Resources.ELIMINA, My.Resources.Elimina_l_elemento_selezionato, "", False)
        Strumenti.Tooltip.Tooltip_Crea(btnModifica, My.Resources.MODIFICA0, My.Resources.Modifica_l_elemento_selezionat, "", False)
        Strumenti.Tooltip.Tooltip_Crea(btnNuovo, My.Resources.NUOVO0, My.Resources.Crea_un_nuovo_elemento_tasto_I, "", False)
        Strumenti.Tooltip.Tooltip_Crea(btnPreferito, My.Resources.PREFERITA, My.Resources.Visualizza_le_strutture_prefer, "", False)
        Strumenti.Tooltip.Tooltip_Crea(txtCercaGenerale, My.Resources.TROVA, My.Resources.Digita_il_testo_da_cercare_e_p, "", False)
        Strumenti.Tooltip.Tooltip_Crea(btnImporta, My.Resources.IMPORTA, My.Resources.Importa_una_o_più_strutture_da, "", False)
        Strumenti.Tooltip.Tooltip_Crea(btnstampa, My.Resources.STAMPA, My.Resources.Stampa_una_relazione_della_str, "", False)

        Strumenti.Tooltip.Tooltip_Crea(btnImportaCened, My.Resources.IMPORTA, "Importa le strutture dall'archivio di CENED+2", "", False)
        Strumenti.Tooltip.Tooltip_Crea(btnSeleziona, My.Resources.IMPORTA, "Importa la struttura selezionata nel progetto corrente", "", False)

        ' Captions are cleared so the buttons show only their images, and the tooltips created
        ' above carry the descriptions.
        btnCondividi.Text = ""
        btnGrafica.Text = ""
        btnduplica.Text = ""
        btnElimina.Text = ""
        btnModifica.Text = ""
        btnNuovo.Text = ""
        btnPreferito.Text = ""
        txtCercaGenerale.Text = ""
        btnImporta.Text = ""
        btnstampa.Text = ""
        btnImportaCened.Text = ""
        btnSeleziona.Text = ""

        ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16

        ' Starting with an empty tree makes the Nodes.Count = 0 check in MostraElementiArchivio
        ' load the materials on the first visit to the materials or adductances tab.
        Me.AdvTree1.ClearAndDisposeAllNodes()
        helper.advTree_SistemaColori(Me.AdvTree1, True, False, 3)


        Me.CondividiToolStripMenuItem.ToolTipText = My.Resources.Condivide_un_elemento_con_la_c


        ContextMenuStrip1.Font = New Font("Segoe ui", 8)

        Me.TabControlCOSA.AllowDrop = True

        PanelCloud.Dock = DockStyle.Fill

        ' The cloud control and the form are given the same semicolon-separated filter string;
        ' keep the two identical when changing it.
        CtrCloud1.Filtro = "OPACA_%;PONTE_TERMICO;SERRAMENTO;MATERIALE"
        Filtro = "OPACA_%;PONTE_TERMICO;SERRAMENTO;MATERIALE"


        btnCondividi.Image = My.Resources.Resources.condividi_24
        btnCondividi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnCondividi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnCondividi.Tooltip = My.Resources.Condividi_l_elemento_seleziona
        btnCloud_Gruppi.Image = My.Resources.Resources.gestione
        btnCloud_Gruppi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnCloud_Gruppi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnCloud_Gruppi.Tooltip = My.Resources.Visualizza_l_elenco_dei_gruppi

        btnCloud_Elimina.Image = My.Resources.Resources.elimina_24
        btnCloud_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnCloud_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnCloud_Elimina.Tooltip = My.Resources.Elimina_l_oggetto_selezionato
        btnCloud_Modifica.Image = My.Resources.Resources.modifica_24
        btnCloud_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnCloud_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnCloud_Modifica.Tooltip = My.Resources.Modifica_l_oggetto_selezionato
        btnCloud_Scarica.Image = My.Resources.Resources.web
        btnCloud_Scarica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnCloud_Scarica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnCloud_Scarica.Tooltip = My.Resources.Scarica_l_oggetto_condiviso_ne
        btnCloud_Aggiorna.Image = My.Resources.Resources.aggiorna_24
        btnCloud_Aggiorna.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnCloud_Aggiorna.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnCloud_Aggiorna.Tooltip = My.Resources.Aggiorna_l_elenco_degli_oggett
        btnCloud_View.Image = My.Resources.Resources.opzioni_TV
        btnCloud_View.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnCloud_View.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnCloud_View.Tooltip = My.Resources.Opzioni_di_visualizzazione
        btnCloud_View.AutoExpandOnClick = True
        btnCloud_ViewTutti.Checked = True

        btnImportaCened.Image = My.Resources.Resources.cened_24
    End Sub
#End Region

#Region " Altro "
    ''' <summary>
    ''' Turns the eight ordering buttons into a combo-style index, checking them in order so the
    ''' first checked one wins. For example, ButtonItem3 checked and ButtonItem1 and ButtonItem2
    ''' unchecked gives 2. With none checked the result is 0, the same as ButtonItem1.
    ''' </summary>
    Private Function cmbOrdina_SelectedIndex() As Integer
        If ButtonItem1.Checked Then
            Return 0
        ElseIf ButtonItem2.Checked Then
            Return 1
        ElseIf ButtonItem3.Checked Then
            Return 2
        ElseIf ButtonItem4.Checked Then
            Return 3
        ElseIf ButtonItem5.Checked Then
            Return 4
        ElseIf ButtonItem6.Checked Then
            Return 5
        ElseIf ButtonItem7.Checked Then
            Return 6
        ElseIf ButtonItem8.Checked Then
            Return 7
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' idn defaults to -1, and only a positive idn makes the method search for that structure once
    ''' the tab is loaded.
    ''' </summary>
    Private Sub MostraElementiArchivio(Optional ByVal idn As Integer = -1)
        'in idn solo la struttura che voglio trovare!

        On Error Resume Next

        ' Lets pending window messages run before the views are rebuilt.
        Application.DoEvents()

        MostraSelezione()

        ' The setting 0 gives large icons and 1 gives a details grid; any other value leaves the
        ' current view unchanged.
        Select Case My.Settings.OpacheView
            Case 0 'ICONE
                ListView1.View = View.LargeIcon
            Case 1 'ELENCO
                ListView1.View = View.Details
        End Select


        ' The tree is shown only for the materials and adductances tabs; every other tab uses the
        ' list.
        Select Case TabControlCOSA.SelectedTab.Name
            Case TabMATERIALI.Name, TabADDUTTANZE.Name
                AdvTree1.Visible = True
            Case Else
                AdvTree1.Visible = False
        End Select

        AdvTree1.GridRowLines = True
        AdvTree1.GridLinesColor = Color.FromArgb(236, 236, 236)
        AdvTree1.ExpandButtonType = eExpandButtonType.Triangle
        AdvTree1.ExpandBackColor = Color.Gray
        AdvTree1.HotTracking = True

        ' The list is visible only when both the tree and the cloud panel are hidden, so at most
        ' one of the three views shows in the content area.
        ListView1.Visible = (AdvTree1.Visible = False) And (PanelCloud.Visible = False)

        ' Seven tabs (walls, roofs, floors, ceilings, doors, shutter boxes and glass) share the
        ' opaque loader. Windows, thermal bridges, precalculated structures and fuels each have
        ' their own loader.
        Select Case TabControlCOSA.SelectedTab.Name

            Case TabPARETI.Name
                MostraElementiArchivio_Opache()
            Case TabCOPERTURE.Name
                MostraElementiArchivio_Opache()
            Case TabPAVIMENTI.Name
                MostraElementiArchivio_Opache()
            Case TabSoffitti.Name
                MostraElementiArchivio_Opache()
            Case TabPORTE.Name
                MostraElementiArchivio_Opache()
            Case TabCASSONETTI.Name
                MostraElementiArchivio_Opache()
            Case TabFINESTRE.Name
                MostraElementiArchivio_Finestre()
            Case TabPONTI.Name
                MostraElementiArchivio_Ponti()
            Case TabPRECALCOLATE.Name
                MostraElementiArchivio_Precalcolate()
            Case TabVETRI.Name
                MostraElementiArchivio_Opache()
            Case TabCOMBUSTIBILI.Name
                MostraElementiArchivio_Combustibili()
            Case TabMATERIALI.Name
                AdvTree1.Visible = True
                ' The tree is filled only when it is empty, so moving between the materials and
                ' adductances tabs keeps the nodes already loaded.
                If Me.AdvTree1.Nodes.Count = 0 Then
                    MostraElementiMateriali()
                End If
                ' With the favourites toggle checked, MostraElementiMaterialiTutti is also called
                ' with an empty string and 0 after the tree is in place.
                If btnPreferito.Checked Then
                    MostraElementiMaterialiTutti("", 0)
                End If
            Case TabADDUTTANZE.Name
                AdvTree1.Visible = True
                If Me.AdvTree1.Nodes.Count = 0 Then
                    MostraElementiMateriali()
                End If
                If btnPreferito.Checked Then
                    MostraElementiMaterialiTutti("", 0)
                End If
        End Select
        ' The search runs after the loader, so the list or tree already holds the items it looks
        ' through.
        If idn > 0 Then
            TrovaStruttura(idn)
        End If
        ' Autocomplete is rebuilt on every reload so the search box suggests names from the tab
        ' now shown.
        CaricaAutoComplete()

        ListView1.Refresh()

    End Sub
    ''' <summary>
    ''' Maps the selected tab to the category key passed to the singleton's autocomplete list. The
    ''' opaque, precalculated and glass tabs share "Struttura", and materials and adductances share
    ''' "Materiali".
    ''' </summary>
    Public Sub CaricaAutoComplete()
        On Error Resume Next
        Dim tipoAutoCercaGenerale As String = ""

        Select Case TabControlCOSA.SelectedTab.Name
            Case TabPARETI.Name, TabCOPERTURE.Name, TabPAVIMENTI.Name, TabPORTE.Name, TabCASSONETTI.Name, TabPRECALCOLATE.Name, TabVETRI.Name, TabSoffitti.Name
                tipoAutoCercaGenerale = "Struttura"
            Case TabFINESTRE.Name
                tipoAutoCercaGenerale = "Finestre"
            Case TabPONTI.Name
                tipoAutoCercaGenerale = "PontiTermici"
            Case TabCOMBUSTIBILI.Name
                tipoAutoCercaGenerale = "Combustibili"
            Case TabMATERIALI.Name, TabADDUTTANZE.Name
                tipoAutoCercaGenerale = "Materiali"
        End Select

        txtCercaGenerale.AutoCompleteCustomSource = Archivi.Elementi.clSingleton.getListaAutoComplete(tipoAutoCercaGenerale)
    End Sub

    Private Sub MostraSelezione()
        On Error Resume Next
        ' The bottom panel shows only when a row is selected, and the early exit keeps the
        ' SelectedItems.Item(0) reads below from running on an empty selection.
        PanelBottom.Visible = (ListView1.SelectedItems.Count <> 0)

        If ListView1.SelectedItems.Count = 0 Then Exit Sub

        lblNomeStruttura.Text = ListView1.SelectedItems.Item(0).Text

        lblTit_R.Text = My.Resources.Resistenza_termica

        lblUM_R.Text = "m²K/W"
        Label15.Text = "W/m²K"

        ' Sub-item 1 of the row holds the U value, shown next to the W/m²K unit label. The same
        ' sub-item's Tag supplies the description further down.
        lblU.Text = ListView1.SelectedItems.Item(0).SubItems.Item(1).Text

        lblTit_R.Visible = True
        lblUM_R.Visible = True
        lblR.Visible = True

        Dim puntimassa As Boolean = False
        ' Only the seven opaque-type tabs read sub-items 2 to 6 into R, S, C1, C2 and YIE and turn
        ' on the mass-related labels. Every other tab, precalculated included, hides the panel
        ' shown a few lines above.
        Select Case TabControlCOSA.SelectedTab.Name
            Case TabPARETI.Name, TabCOPERTURE.Name, TabPAVIMENTI.Name, TabPORTE.Name, TabCASSONETTI.Name, TabVETRI.Name, TabSoffitti.Name
                lblR.Text = ListView1.SelectedItems.Item(0).SubItems.Item(2).Text
                lblS.Text = ListView1.SelectedItems.Item(0).SubItems.Item(3).Text
                lblC1.Text = ListView1.SelectedItems.Item(0).SubItems.Item(4).Text
                lblC2.Text = ListView1.SelectedItems.Item(0).SubItems.Item(5).Text
                lblYIE.Text = ListView1.SelectedItems.Item(0).SubItems.Item(6).Text

                puntimassa = True
            Case TabFINESTRE.Name
                PanelBottom.Visible = False
            Case TabPONTI.Name
                PanelBottom.Visible = False
            Case TabPRECALCOLATE.Name
                PanelBottom.Visible = False
            Case TabCOMBUSTIBILI.Name
                PanelBottom.Visible = False
            Case TabMATERIALI.Name
                PanelBottom.Visible = False
            Case TabADDUTTANZE.Name
                PanelBottom.Visible = False
        End Select

        ' The mass, C1, C2 and YIE rows are visible only when an opaque-type tab filled them.
        lblTit_S.Visible = puntimassa
        lblUM_S.Visible = puntimassa
        lblS.Visible = puntimassa

        lblTit_C1.Visible = puntimassa
        lblUM_C1.Visible = puntimassa
        lblC1.Visible = puntimassa

        lblTit_C2.Visible = puntimassa
        lblUM_C2.Visible = puntimassa
        lblC2.Visible = puntimassa

        lblTit_YIE.Visible = puntimassa
        lblUM_YIE.Visible = puntimassa
        lblYIE.Visible = puntimassa


        ' Label1 is cleared before the Tag is read, so if that read fails under Resume Next, no
        ' description from the previous selection stays on screen.
        Label1.Text = ""
        Label1.Text = ListView1.SelectedItems.Item(0).SubItems.Item(1).Tag
        If Label1.Visible = False Then Label1.Visible = True 'alla prima descrizione che trova appare

    End Sub

#End Region

End Class
