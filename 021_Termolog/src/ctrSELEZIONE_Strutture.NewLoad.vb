' Backs a user control that shows building structures in two trees, the general archive (trvStruA)
' and the project report (AdvTree1), and lets the user move them from one to the other. New_Load
' stores the owner form and the dispersion control, loads the sort order, municipality and
' scenario data, and then fills each tree only when it is empty or when the project asks for a
' refresh. Each archive node stores its type in Tag and its key in Name, and
' GetElementoSelezionato reads them back. ImportaDaArchivioGenerale rebuilds the archive tree
' around a chosen key and passes the selected node to the drag-drop handler. The folder helpers
' add one folder per dispersion direction under a category node, and MostraStrutture_Add puts each
' structure into its folder.
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.ArchiviUI

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The outputs are ByRef and are only overwritten on a match, so an unknown Tag leaves tipoStru
    ''' and tb as the caller passed them, and a non-numeric key leaves id unchanged.
    ''' </summary>
    Private Sub GetElementoSelezionato(nodo As DevComponents.AdvTree.Node, ByRef id As Integer, ByRef tipoStru As clProprietaProgetto.E_TIPO_STRUTTURA, ByRef tb As String)
        On Error Resume Next
        Dim temp As String
        ' Only the text before the first "|" counts. Mid(...,3) drops the first two characters and
        ' Substring drops the last one, so "XY42A|..." becomes "42".
        If nodo.Name.Contains("|") Then
            temp = Mid(nodo.Name.Split("|"c)(0), 3)
        Else
            temp = Mid(nodo.Name, 3)
        End If
        ' A key shorter than one character makes Substring throw. Resume Next skips that step,
        ' IsNumeric("") is then false, and id is left alone.
        temp = temp.Substring(0, temp.Length - 1)

        Select Case nodo.Tag
            Case "Struttura"
                tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                tb = tbOPACA
            Case "Finestre"
                tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                tb = tbFINESTRA
            Case "PontiTermici"
                tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                tb = tbPONTE
            Case "Pavimenti"
                tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                tb = tbSTRUVSTERRENO
            Case "Precalcolate"
                tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                tb = tbPRECALCOLATA
        End Select

        If IsNumeric(temp) Then
            id = CInt(temp)
        End If
    End Sub

    ''' <summary>
    ''' Sets every node in the subtree, including nodes whose checkbox is hidden.
    ''' </summary>
    Private Sub ArchivioGenerale_CheckNodi(nodo As Node, ByVal valore As Boolean)
        On Error Resume Next
        nodo.Checked = valore

        If nodo.Nodes.Count > 0 Then
            For i As Integer = 0 To nodo.Nodes.Count - 1
                ArchivioGenerale_CheckNodi(nodo.Nodes(i), valore)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Changes only nodes with a visible checkbox, but still walks down into the children of hidden
    ''' ones so that nested visible nodes are reached.
    ''' </summary>
    Private Sub ArchiviRelazione_CheckNodi(nodo As Node, ByVal valore As Boolean)
        On Error Resume Next
        If nodo.CheckBoxVisible Then
            nodo.Checked = valore
        End If

        If nodo.Nodes.Count > 0 Then
            For i As Integer = 0 To nodo.Nodes.Count - 1
                ArchiviRelazione_CheckNodi(nodo.Nodes(i), valore)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Counts only top-level nodes, so a tree that holds only empty folders still counts as filled.
    ''' </summary>
    Private Function isEmpty(trv As DevComponents.AdvTree.AdvTree) As Boolean
        On Error Resume Next
        Return trv.Nodes.Count = 0
    End Function

    ''' <summary>
    ''' True clears the archive tree and False clears the report tree. Both free their nodes, and
    ''' the next New_Load rebuilds them.
    ''' </summary>
    Public Sub Reset(generale As Boolean)
        On Error Resume Next
        If generale Then
            trvStruA.ClearAndDisposeAllNodes()
        Else
            AdvTree1.ClearAndDisposeAllNodes()
        End If
    End Sub

    Public Sub New_Load(_owner As Form, _oggettoDispersioni As ctrDispersioni, Cosa As frmTermolog.E_QUALE_STRUTTURA)
        On Error Resume Next
        pOwner = _owner
        pOggettoDispersioni = _oggettoDispersioni

        Carica_Ordinamento()
        CaricaCC_ComuneRelazione()
        CaricaScenario()

        ' The archive is built once. After that, only AggiornaArchivioGenerale or
        ' ImportaDaArchivioGenerale rebuild it.
        If isEmpty(trvStruA) Then
            MostraStrutture_ArchivioGenerale(trvStruA, False, True)
        End If
        ' The report tree is also rebuilt whenever the project flag AggiornaElencoStrutture is
        ' set, even if it already holds nodes.
        If isEmpty(AdvTree1) OrElse ClGlobal.prog.AggiornaElencoStrutture Then
            MostraStrutture_Relazione(AdvTree1, False)
        End If

        Label1.Text = "-"
        Label2.Text = "-"
        Label3.Text = "-"
        Label8.Text = "-"
        Label5.Text = "-"
        Label10.Text = "-"
        Label12.Text = "-"
        Label13.Text = "-"
        Label7.Text = "-"
        Label6.Text = "-"

        ' Puts the splitter 200 pixels above the bottom edge, so a height of 600 gives 400.
        ' Heights of 200 or less are skipped so the distance is never zero or negative.
        If SplitContainerARCHIVIO.Height - 200 > 0 Then SplitContainerARCHIVIO.SplitterDistance = SplitContainerARCHIVIO.Height - 200
        If SplitContainerRELAZIONE.Height - 200 > 0 Then SplitContainerRELAZIONE.SplitterDistance = SplitContainerRELAZIONE.Height - 200

        PanelStrutture.Visible = True
    End Sub

    ''' <summary>
    ''' ScenarioBonusFiscali changes only when the project is limited to tax bonuses. Otherwise it
    ''' keeps its previous value.
    ''' </summary>
    Private Sub CaricaScenario()
        On Error Resume Next
        'Carico lo scenario delle UI
        If ClGlobal.prog.SoloBonusFiscali Then
            Dim UI_GUID As String = ClGlobal.prog.UIBonusFiscali
            ' A building with exactly one unit uses that unit's GUID instead of the one stored in
            ' the project.
            If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then UI_GUID = ClGlobal.edificio.UnitàImmobiliari(0).GUID
            Dim scenario As Scenari = New Scenari(UI_GUID, ClGlobal.folderTemp)
            scenario.Carica(True, "")
            ' The scenario is loaded first, and then the collective scenario for the same GUID and
            ' temp folder is kept.
            ScenarioBonusFiscali = scenario.GetScenarioCollettivo(UI_GUID, ClGlobal.folderTemp)
        End If
    End Sub

    Public Sub AggiornaArchivioGenerale()
        MostraStrutture_ArchivioGenerale(trvStruA, True, True)
    End Sub

    ''' <summary>
    ''' The type is mapped to a table prefix again here because the key has to match the Name given
    ''' to archive nodes.
    ''' </summary>
    Public Sub ImportaDaArchivioGenerale(ByVal tipoStru As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal id As Integer)
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        Dim tb As String = String.Empty
        Select Case tipoStru
            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                tb = tbOPACA
            Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                tb = tbFINESTRA
            Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                tb = tbPONTE
            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                tb = tbSTRUVSTERRENO
            ' Shutter boxes share the opaque-structure table, so their keys use the same prefix as
            ' STRUTTURA_OPACA.
            Case clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO
                tb = tbOPACA
            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                tb = tbPRECALCOLATA
        End Select

        ' For example, id 42 gives tb & "42A". A type with no case leaves tb empty, and the key
        ' becomes just "42A".
        chiaveCreazione = tb & id.ToString & "A"
        mostraCreazione = True
        ' The search text and the favourites-only flag are cleared before the rebuild, so the tree
        ' is not narrowed by an earlier filter.
        txtCercaGenerale.Text = ""
        SoloPreferite = False
        MostraStrutture_ArchivioGenerale(trvStruA, True, False)

        ' Acts on whatever node the rebuilt tree has selected. If nothing is selected, that
        ' Nothing is passed on unchanged.
        gestiscoDragDropDaArchivioARelNew(trvStruA.SelectedNode, True)

        ' Because of Resume Next, this line is still reached after an error, so the cursor is
        ' always restored.
        Me.Cursor = Cursors.Default


    End Sub



    ''' <summary>
    ''' Each folder's Name is the parent's Name followed by a direction key. MostraStrutture_Add
    ''' later finds folders by rebuilding that exact string.
    ''' </summary>
    Private Sub MostraStrutture_CreaCartelle(nodo As Node)
        On Error Resume Next
        Dim nodostru As New Node() 'aggiunta delle cartelle esterno, terreno, ecc
        nodostru.Style = pStyleNorm
        nodostru.Text = My.Resources.Esterno
        nodostru.Name = nodo.Name & chiaveVS_ESTERNO
        nodostru.Style = pStyleNorm
        nodostru.ImageIndex = 12
        nodostru.ImageExpandedIndex = 13
        nodostru.Tooltip = My.Resources.Strutture_che_disperdono_verso
        ' Folder checkboxes follow the archive check button as it is at build time. Toggling the
        ' button later does not change existing folders.
        nodostru.CheckBoxVisible = btnCheck_Archivio.Checked
        nodostru.DragDropEnabled = True
        nodo.Nodes.Add(nodostru)

        ' Roof, glass, door and shutter-box categories get no Terreno folder. The other categories
        ' get six folders, these four get five.
        If nodo.Name <> chiaveCOPERTURA And nodo.Name <> chiaveVETRO And nodo.Name <> chiavePORTA And nodo.Name <> chiaveCASSONETTO Then
            nodostru = New Node()
            nodostru.Style = pStyleNorm
            nodostru.Name = nodo.Name & chiaveVS_TERRENO
            nodostru.Text = My.Resources.Terreno
            nodostru.Style = pStyleNorm
            nodostru.ImageIndex = 12
            nodostru.ImageExpandedIndex = 13
            nodostru.CheckBoxVisible = btnCheck_Archivio.Checked
            nodostru.Tooltip = My.Resources.Strutture_che_disperdono_verso0
            nodostru.DragDropEnabled = True
            nodo.Nodes.Add(nodostru)
        End If

        nodostru = New Node()
        nodostru.Style = pStyleNorm
        nodostru.Name = nodo.Name & chiaveVS_ZNR
        nodostru.Text = My.Resources.Zona_non_riscaldata0
        nodostru.ImageIndex = 12
        nodostru.ImageExpandedIndex = 13
        nodostru.CheckBoxVisible = btnCheck_Archivio.Checked
        nodostru.Tooltip = My.Resources.Strutture_che_disperdono_verso1
        nodostru.DragDropEnabled = True
        nodo.Nodes.Add(nodostru)

        nodostru = New Node()
        nodostru.Style = pStyleNorm
        nodostru.Name = nodo.Name & chiaveVS_EDCONFRISC
        nodostru.Text = My.Resources.Edificio_confinante_riscaldato
        nodostru.ImageIndex = 12
        nodostru.ImageExpandedIndex = 13
        nodostru.CheckBoxVisible = btnCheck_Archivio.Checked
        nodostru.Tooltip = My.Resources.Strutture_che_disperdono_verso2
        nodostru.DragDropEnabled = True
        nodo.Nodes.Add(nodostru)

        nodostru = New Node()
        nodostru.Style = pStyleNorm
        nodostru.Name = nodo.Name & chiaveVS_DAZNRVERSOESTERNO
        nodostru.Text = My.Resources.Da_ZNR_verso_esterno
        nodostru.ImageIndex = 12
        nodostru.ImageExpandedIndex = 13
        nodostru.CheckBoxVisible = btnCheck_Archivio.Checked
        nodostru.Tooltip = My.Resources.Strutture_di_una_zona_non_risc
        nodostru.DragDropEnabled = True
        nodo.Nodes.Add(nodostru)

        nodostru = New Node()
        nodostru.Style = pStyleNorm
        nodostru.Name = nodo.Name & chiaveVS_LOCALEINTERNOALLAZONA
        nodostru.Text = My.Resources.Locale_interno_alla_zona
        nodostru.ImageIndex = 12
        nodostru.ImageExpandedIndex = 13
        nodostru.CheckBoxVisible = btnCheck_Archivio.Checked
        nodostru.Tooltip = My.Resources.Strutture_interne_ad_una_zona_
        nodostru.DragDropEnabled = True
        nodo.Nodes.Add(nodostru)

    End Sub

    ''' <summary>
    ''' The direction string is first turned into the enum. Find then searches recursively for the
    ''' matching folder, and Percorso is called with that folder and _path before the node is added.
    ''' </summary>
    Private Sub MostraStrutture_Add(DoveDisperdo As String, nodo As Node, nodostru As Node, _path As String)
        On Error Resume Next
        Select Case ClGlobal.VERSO_DaStringaAEnum(DoveDisperdo)
            Case ClGlobal.E_VERSO.ESTERNO
                ' If no folder matches, for example a Terreno structure under a roof category,
                ' Find returns an empty array and indexing it throws. Resume Next then moves on,
                ' and the structure is not added.
                Percorso(nodo.Nodes.Find(nodo.Name & chiaveVS_ESTERNO, True)(0), _path).Nodes.Add(nodostru)
            Case ClGlobal.E_VERSO.TERRENO
                Percorso(nodo.Nodes.Find(nodo.Name & chiaveVS_TERRENO, True)(0), _path).Nodes.Add(nodostru)
            Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                Percorso(nodo.Nodes.Find(nodo.Name & chiaveVS_ZNR, True)(0), _path).Nodes.Add(nodostru)
            Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                Percorso(nodo.Nodes.Find(nodo.Name & chiaveVS_EDCONFRISC, True)(0), _path).Nodes.Add(nodostru)
            Case ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
                Percorso(nodo.Nodes.Find(nodo.Name & chiaveVS_DAZNRVERSOESTERNO, True)(0), _path).Nodes.Add(nodostru)
            ' A direction with no case falls through the Select, and nodostru is not placed
            ' anywhere.
            Case ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                Percorso(nodo.Nodes.Find(nodo.Name & chiaveVS_LOCALEINTERNOALLAZONA, True)(0), _path).Nodes.Add(nodostru)
        End Select
    End Sub

End Class
