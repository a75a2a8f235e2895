' Handles the shading and geometry side of the structure-entry form. It loads the overhang and
' obstruction archive from the current relation database into a tree with four fixed groups, and
' lets the user add, edit or delete archive entries through frm_Aggetto. It also copies a chosen
' entry into GridApporti as one of the structure's solar-contribution rows. Tree nodes keep the
' archive Id in Name, and grid columns hold the type, three dimensions and display text that
' FromRigaToApporto reads back for the preview control. The constructor must store project,
' structure, zone, room and folder before it runs the setup routines.
Imports System.Data.SqlServerCe
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Solare
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports RensaTra.HelperUserControl
Imports RensaTra.Controlli

Partial Public Class frmInserisciStruttura
    Inherits LogicalForm


    ''' <summary>
    ''' Folder passed to Programma.Nome_dbRelazioneCorrente each time the archive is read, written
    ''' or deleted, so every archive operation targets the same relation database.
    ''' </summary>
    Private folderTemp As String = ""
    Private VERSO As String = ""


    Private DetraggoDa_Nome As String = ""

    ''' <summary>
    ''' Stays True while the constructor's setup routines run and is cleared only after
    ''' InizializzaGrigliaApporti, so handlers fired by that setup can tell it apart from user
    ''' edits.
    ''' </summary>
    Private settaggioIniziale As Boolean = True
    Private orientamentoBloccato As Boolean = False
    Private bloccaOrientamento_Gamma_Automatico As Boolean = False

    Friend ListaStrutAssociate As New List(Of clElementoComboOpaca)

    Private pGUIDBF As String = ""

    Public Sub New(ByVal _progettocorrente As clProgetto, ByVal _StrutturaAttuale As clProprietaProgetto.STRUTTURA_STRUTTURE, ByVal _DetraggoDa_Nome As String, ByVal _DetraggoDa_Area As Double, ByVal _IDZona As Integer, ByVal _IDLocale As Integer, ByVal folder As String, ByVal _VERSO As String)

        InitializeComponent()

        ' With Resume Next, a failing setup step is skipped and the following steps still run, so
        ' the form can open partly initialised.
        On Error Resume Next

        dataListener = New DataChangeListener()

        ToolStrip1.Renderer = New MyRendererToolbarPiatta()
        ToolStrip2.Renderer = New MyRendererToolbarPiatta()

        ' The dimension boxes share the 100000 argument and Formattazione.DecimaliL, while the
        ' area boxes use Formattazione.DecimaliArea; the two totals get 1000000 and 2 instead.
        HelperTextBox.InitNumericTextbox(txtAltezza1.TextBox, 100000, Formattazione.DecimaliL, 0)
        HelperTextBox.InitNumericTextbox(txtAltezza2.TextBox, 100000, Formattazione.DecimaliL, 0)
        HelperTextBox.InitNumericTextbox(txtBase.TextBox, 100000, Formattazione.DecimaliL, 0)
        HelperTextBox.InitNumericTextbox(txtAreaSingola.TextBox, 100000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtAltezza1Netta.TextBox, 100000, Formattazione.DecimaliL, 0)
        HelperTextBox.InitNumericTextbox(txtAltezza2Netta.TextBox, 100000, Formattazione.DecimaliL, 0)
        HelperTextBox.InitNumericTextbox(txtBaseNetta.TextBox, 100000, Formattazione.DecimaliL, 0)
        HelperTextBox.InitNumericTextbox(txtAreaNetta.TextBox, 100000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtAreaTotale, 1000000, 2, 0)
        HelperTextBox.InitNumericTextbox(txtAreaTotaleNetta, 1000000, 2, 0)

        cmbDir.ComboBox.DropDownWidth = cmbDir.Width

        ' These fields must be set before CaricaCombo and the other setup calls below, which read
        ' the project, structure and folder.
        folderTemp = folder
        VERSO = _VERSO
        progettoCorrente = _progettocorrente
        strutturaAttuale = _StrutturaAttuale
        DetraggoDa_Nome = _DetraggoDa_Nome
        DetraggoDa_Area = _DetraggoDa_Area

        ' The detraction checkbox is usable only when a structure name to subtract from was
        ' passed. Example: name "Wall" with area 12.5 shows as "Wall [12.50 m²]", with separators
        ' following the current culture.
        chkDetrazione.Enabled = (DetraggoDa_Nome <> "")
        If Not chkDetrazione.Enabled Then
            chkDetrazione.Checked = False
        Else
            chkDetrazione.Text = DetraggoDa_Nome & " [" & Format(DetraggoDa_Area, "#,##0.00") & " m²]"
            ' When detraction is available, only a Finestra structure starts with it checked;
            ' every other type starts unchecked.
            If DetraggoDa_Nome <> "" And strutturaAttuale.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.Finestra Then
                chkDetrazione.Checked = True
            Else
                chkDetrazione.Checked = False
            End If
        End If

        idZona = _IDZona
        idLocale = _IDLocale

        PanelLocali.Visible = True
        ' The losses panel appears only for projects that are not certification-only and that
        ' include the winter calculation.
        Panele.Visible = Not progettoCorrente.SoloCERTIFICAZIONE And progettoCorrente.HO_CalcoloProgetto_Invernale

        ' The order matters: the combos and zones are filled before the zone/room lock and the
        ' bridge association, and the aggetti archive is loaded before the contributions grid is
        ' initialised.
        CaricaCombo()
        MostraZone()
        Abilita_Disabilita_cmbZonaLocale()
        AggiornaForm_PonteAssociato_oppure_MaggPonteTermico_oppure_Btrx()
        AggiornaForm_Tetto_per_CarichiEstivi()
        CaricaDefaultBeta_RispettoStruttura()
        SistemaDesignerGeometria_RispettoStruttura()
        ApportiSolari_PreparaSchermo()
        preparaForm_RispettoStruttura()
        MostraArchivioAggetti()
        InizializzaGrigliaApporti()

        settaggioIniziale = False

        chkSpecificaGamma.Visible = True
        lblGammaPre.Visible = True
        txtgamma.Visible = True
        lblGammaPost.Visible = True
        PictureBoxGamma.Visible = True
        PanelBeta.Visible = True

        PictureBoxGamma.SetMsgTip(Programma.File_Tooltip(), "000047_Involucro_Gamma", Programma.Folder_ImmaginiHelp())
        PictureBoxBeta.SetMsgTip(Programma.File_Tooltip(), "000046_Involucro_Beta", Programma.Folder_ImmaginiHelp())

        ' The preview pane stays collapsed until a grid row with a non-default angle is clicked.
        SplitContainer2.Panel2Collapsed = True

        ' The net-dimension fields and their panel appear only for Lombardia projects with
        ' FiloFisso equal to 2; otherwise only the gross fields are shown.
        Panel5.Visible = progettoCorrente.IsLombardia And progettoCorrente.FiloFisso = 2
        txtAreaNetta.Visible = progettoCorrente.IsLombardia And progettoCorrente.FiloFisso = 2
        txtBaseNetta.Visible = progettoCorrente.IsLombardia And progettoCorrente.FiloFisso = 2
        txtAltezza1Netta.Visible = progettoCorrente.IsLombardia And progettoCorrente.FiloFisso = 2
        txtAltezza2Netta.Visible = progettoCorrente.IsLombardia And progettoCorrente.FiloFisso = 2
        txtAreaTotaleNetta.Visible = progettoCorrente.IsLombardia And progettoCorrente.FiloFisso = 2

        chkSonda.Visible = False

        ' The intervention tab is kept only when the program runs in SoloBonusFiscali mode.
        If Not ClGlobal.prog.SoloBonusFiscali Then
            TabControl1.TabPages.Remove(TabPageIntervento)
        End If

    End Sub


#Region "Combo"
    ''' <summary>
    ''' The opaque-structure combo can be used only while the bridge association is ticked.
    ''' </summary>
    Private Sub chkAssociaPonte_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAssociaPonte.CheckedChanged

        On Error Resume Next

        cmbStrutturaOpaca.Enabled = chkAssociaPonte.Checked

    End Sub

    ''' <summary>
    ''' Questa funzione dovrà abilitare-disabilitare cmbZona/cmbLocale in base al flag Detrazione
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Abilita_Disabilita_cmbZonaLocale()
        ' Nothing changes when detraction is disabled, so the combos keep their current state. For
        ' a generic ZNR dispersion the room combo stays disabled even with detraction off.
        On Error Resume Next

        If chkDetrazione.Enabled Then

            cmbZona.Enabled = Not (chkDetrazione.Checked)
            If Not p_disp_di_ZNR_generica Then
                cmbLocale.Enabled = Not (chkDetrazione.Checked)
            Else
                cmbLocale.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Questa funzione va chiamata per ogni cambio di zona e locale per scendere nei locali non fa nulla
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AggiornaComboAssociazioniPerPT_ConZonaLocale()

        'Se sono in inserimento per un pavimento terreno associo il ponte termico al combo dell'associazione-> le associazioni devono avvenire a coppie
        On Error Resume Next
        ' The list is rebuilt only for structures toward the ground; for other types the combo and
        ' group box are left untouched.
        If strutturaAttuale.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
            'In ogni caso pulisco l'elenco
            cmbStrutturaOpaca.Items.Clear()
            ' With an empty source list the combo stays cleared, so the group box below becomes
            ' disabled.
            If ListStruttureOpache.Count > 0 Then
                Dim Max As Integer = ListStruttureOpache.Count - 1

                For i = 0 To Max
                    'La struttura associata deve condividere la zona e il locale
                    If ListStruttureOpache(i).idZona = pIdZona And ListStruttureOpache(i).idLocale = pIdLocale Then
                        cmbStrutturaOpaca.Items.Add(ListStruttureOpache(i))
                    End If
                Next
                cmbStrutturaOpaca.DisplayMember = "Text"

                ' The first candidate is preselected so the association always has a target when
                ' any candidate exists.
                If cmbStrutturaOpaca.Items.Count > 0 Then
                    cmbStrutturaOpaca.SelectedIndex = 0
                End If

            End If

            ' The association group is enabled only when at least one candidate exists and the
            ' dispersion is not a generic ZNR.
            GroupBoxPonte.Enabled = (cmbStrutturaOpaca.Items.Count > 0) And (Not p_disp_di_ZNR_generica)

        End If
    End Sub

#End Region

#Region "Controlli livello 1"

    ''' <summary>
    ''' Only this handler refreshes the total area after the swap; optArea_CheckedChanged just swaps
    ''' the panels.
    ''' </summary>
    Private Sub optDimensioni_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDimensioni.CheckedChanged

        AbilitaDimensioni()
        Aggiorna_AreaTotale()

    End Sub

    Private Sub optArea_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optArea.CheckedChanged
        AbilitaDimensioni()
    End Sub

    Private Sub AbilitaDimensioni()

        On Error Resume Next

        ' Highlighting marks the active input mode. Base and heights are highlighted in dimension
        ' mode, the single area in area mode, and the net fields follow the same rule.
        txtAltezza1.Highlighted = optDimensioni.Checked
        txtAltezza2.Highlighted = optDimensioni.Checked
        txtBase.Highlighted = optDimensioni.Checked
        txtAreaSingola.Highlighted = Not optDimensioni.Checked

        txtAltezza1Netta.Highlighted = optDimensioni.Checked
        txtAltezza2Netta.Highlighted = optDimensioni.Checked
        txtBaseNetta.Highlighted = optDimensioni.Checked
        txtAreaNetta.Highlighted = Not optDimensioni.Checked

        ' Focus moves to the first field of the panel that becomes visible, so typing continues in
        ' the active mode.
        If optDimensioni.Checked Then
            PanelDimensioni.Visible = True
            PanelArea.Visible = False
            txtAltezza1.Focus()
        Else
            PanelArea.Visible = True
            PanelDimensioni.Visible = False
            txtAreaSingola.Focus()
        End If

    End Sub

#End Region

#Region "CTRL. Locale / Zona"

    Private Sub SettoZonaeLocale_inizialmente()

        'Assegnare in automatico la zona e il locale e disabilitare il combobox dalla chiamata della finestra 
        'dalla griglia locali

        On Error Resume Next

        ' p_idZone is parallel to cmbZona's items, so the matching position is also the combo
        ' index. If the id is not found the selection is left unchanged; with no zone id the first
        ' zone is chosen.
        If idZona <> 0 Then
            Dim Max As Integer = p_idZone.Count - 1
            For i As Integer = 0 To Max
                If p_idZone(i) = idZona Then
                    cmbZona.SelectedIndex = i
                    Exit For
                End If
            Next
        Else
            If cmbZona.Items.Count > 0 Then
                cmbZona.SelectedIndex = 0
            End If
        End If

        ' A generic ZNR dispersion has no room, so the room combo is cleared rather than matched.
        If p_disp_di_ZNR_generica Then
            cmbLocale.SelectedIndex = -1

        Else
            ' A room id of 0 leaves the room combo as it is. Otherwise p_idLocali is searched in
            ' parallel with cmbLocale's items, as for zones.
            If idLocale <> 0 Then


                If cmbLocale.Items.Count > 0 Then
                    Dim max As Integer = p_idLocali.Count - 1
                    For i As Integer = 0 To max
                        If p_idLocali(i) = idLocale Then
                            cmbLocale.SelectedIndex = i
                            Exit For
                        End If
                    Next


                End If
            End If

        End If

    End Sub
#End Region

    Private Sub cmbMaggPonteTermico_11300_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMaggPonteTermico_11300.SelectedIndexChanged

        On Error Resume Next

        ' Each combo index writes a fixed percentage into the text box; for example index 2 gives
        ' "15". Indexes outside 0–7, including -1 for no selection, leave the text unchanged.
        Select Case cmbMaggPonteTermico_11300.SelectedIndex
            Case 0
                txtMaggPonteTermico_11300.Text = "0"
            Case 1
                txtMaggPonteTermico_11300.Text = "5"
            Case 2
                txtMaggPonteTermico_11300.Text = "15"
            Case 3
                txtMaggPonteTermico_11300.Text = "5"
            Case 4
                txtMaggPonteTermico_11300.Text = "10"
            Case 5
                txtMaggPonteTermico_11300.Text = "10"
            Case 6
                txtMaggPonteTermico_11300.Text = "20"
            Case 7
                txtMaggPonteTermico_11300.Text = "30"
        End Select

    End Sub

    Private Sub cmbAmbienteConfinante_11300_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAmbienteConfinante_11300.SelectedIndexChanged

        On Error Resume Next

        ' Indexes 0 and 1 give 0.45 and index 2 gives 0.80, formatted with two decimals; any other
        ' index leaves the text box unchanged.
        Select Case cmbAmbienteConfinante_11300.SelectedIndex
            Case 0
                txtBtrg_11300.Text = Format(0.45, "#,##0.00")
            Case 1
                txtBtrg_11300.Text = Format(0.45, "#,##0.00")
            Case 2
                txtBtrg_11300.Text = Format(0.8, "#,##0.00")
        End Select

    End Sub

    'gestione aggetti e ostruzioni

    Private Sub MostraArchivioAggetti(Optional ByVal Nome As String = "", Optional ByVal Tipo As Short = 0)

        '********************************************************************************
        'Descrizione:
        'Questa subroutine serve per aggiornare la treeview relativa all'archivio aggetti

        Dim Aggetti As clCollezioneAggetti_11300

        On Error Resume Next

        ' The tree is rebuilt from the database on every call, so it always shows the archive as
        ' currently stored, not as previously displayed.
        Aggetti = clCollezioneAggetti_11300.RetrieveFromDB(Programma.Nome_dbRelazioneCorrente(folderTemp))

        Dim ft As New Font("Tahoma", 8, System.Drawing.FontStyle.Regular)


        With trvAlbero

            Dim NodoPadre, NodoDaAggiungere As System.Windows.Forms.TreeNode
            Dim i, MaxAgg As Integer
            Dim tipoAggetto_iesimo As Integer


            ' BeginUpdate and EndUpdate bracket the rebuild so the tree is not redrawn for each
            ' node added.
            .BeginUpdate()
            .Nodes.Clear()


            ' The four group nodes are added in a fixed order, and the code below relies on it: 0
            ' obstructions, 1 horizontal, 2 left vertical, 3 right vertical.
            NodoPadre = New System.Windows.Forms.TreeNode()

            NodoPadre.Name = "&P1"
            NodoPadre.Text = "Ostruzioni esterne"
            NodoPadre.NodeFont = ft
            NodoPadre.Expand()
            .Nodes.Add(NodoPadre)

            NodoPadre = New System.Windows.Forms.TreeNode()
            NodoPadre.Name = "&P2"
            NodoPadre.Text = "Aggetti orizzontali"
            NodoPadre.NodeFont = ft
            NodoPadre.Expand()
            .Nodes.Add(NodoPadre)

            NodoPadre = New System.Windows.Forms.TreeNode()
            NodoPadre.Name = "&P3"
            NodoPadre.Text = "Aggetti verticali sinistri"
            NodoPadre.NodeFont = ft
            NodoPadre.Expand()
            .Nodes.Add(NodoPadre)


            NodoPadre = New System.Windows.Forms.TreeNode()
            NodoPadre.Name = "&P4"
            NodoPadre.Text = "Aggetti verticali destri"
            NodoPadre.NodeFont = ft
            NodoPadre.Expand()
            .Nodes.Add(NodoPadre)


            MaxAgg = Aggetti.Count - 1
            For i = 0 To MaxAgg

                NodoDaAggiungere = New System.Windows.Forms.TreeNode(Aggetti(i).descrizione)

                ' The archive Id is stored as the node Name; ModificaAggetto and Aggetto_Elimina
                ' convert it back to an integer.
                NodoDaAggiungere.Name = Aggetti(i).Id.ToString

                Select Case Aggetti(i).tipoAggetto

                    Case clAggetto.e_TIPOAGGETTO.Aggetto_orizzontale

                        .Nodes.Item(1).Nodes.Add(NodoDaAggiungere)
                        ' tipoAggetto_iesimo gives the group code compared with Tipo: 1
                        ' obstruction, 2 horizontal, 3 either vertical. Left and right verticals
                        ' share 3, so a matching name in either vertical group can be selected.
                        tipoAggetto_iesimo = 2

                    Case clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO

                        .Nodes.Item(3).Nodes.Add(NodoDaAggiungere)

                        tipoAggetto_iesimo = 3
                    Case clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
                        .Nodes.Item(2).Nodes.Add(NodoDaAggiungere)

                        tipoAggetto_iesimo = 3
                    Case clAggetto.e_TIPOAGGETTO.Ostruzione_esterna
                        .Nodes.Item(0).Nodes.Add(NodoDaAggiungere)
                        tipoAggetto_iesimo = 1

                End Select


                ' A node is selected only when a name was requested, its group code equals Tipo
                ' and its text matches exactly. An empty Nome selects nothing.
                If Nome <> "" Then
                    If Tipo = tipoAggetto_iesimo Then
                        ' Seleziono il nodo

                        If NodoDaAggiungere.Text = Nome Then
                            trvAlbero.SelectedNode = NodoDaAggiungere
                        End If
                    End If
                End If

                NodoDaAggiungere = Nothing
            Next

            .Indent = 16

            .ExpandAll()


            .EndUpdate()
            .Refresh()
        End With

    End Sub

    Private Sub Aggetto_Modifica()

        On Error Resume Next

        ' The demo version shows its message and never opens the editor.
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        Call ModificaAggetto()

    End Sub

    ''' <summary>
    ''' A new overhang of the kind of the branch selected in the tree (0 obstructions, 1 horizontal, 2 left
    ''' vertical, 3 right vertical; an obstruction when nothing is selected), edited in frm_Aggetto and
    ''' written to the relation database on OK, as the main window's Aggetto_Nuovo does. The tree is then
    ''' reloaded with the new overhang selected.
    ''' </summary>
    Private Sub Aggetto_Nuovo()
        On Error Resume Next
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If
        Dim ramo As Integer = 0
        If trvAlbero.SelectedNode IsNot Nothing Then
            ' A root node gives its own index, while an overhang node gives its parent group's
            ' index, so both select the same kind.
            ramo = If(trvAlbero.SelectedNode.Parent Is Nothing, trvAlbero.SelectedNode, trvAlbero.SelectedNode.Parent).Index
        End If
        Dim nuovo As New clAggetto
        Select Case ramo
            Case 1 : nuovo.tipoAggetto = clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
            Case 2 : nuovo.tipoAggetto = clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
            Case 3 : nuovo.tipoAggetto = clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
            Case Else : nuovo.tipoAggetto = clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
        End Select
        Using frmX As New frm_Aggetto(progettoCorrente, Programma.Nome_dbRelazioneCorrente(folderTemp), nuovo)
            If frmX.ShowDialog = Windows.Forms.DialogResult.OK Then
                frmX.Aggetto.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(folderTemp))
                ' MostraArchivioAggetti groups the kinds as 1 obstruction, 2 horizontal, 3 vertical.
                MostraArchivioAggetti(frmX.Aggetto.descrizione, CShort(Math.Min(ramo + 1, 3)))
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Edits the overhang selected in the tree (its node Name holds the archive Id) in frm_Aggetto and
    ''' writes it back on OK, as the main window's Aggetto_Modifica does; the tree is then reloaded.
    ''' </summary>
    Private Sub ModificaAggetto()
        On Error Resume Next
        ' Root category nodes have no parent: only a single overhang can be edited.
        If trvAlbero.SelectedNode Is Nothing OrElse trvAlbero.SelectedNode.Parent Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_aggetto_prima_di_, MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The parent's index identifies the group, used below to reselect the edited entry after
        ' the reload.
        Dim ramo As Integer = trvAlbero.SelectedNode.Parent.Index
        Dim esistente As New clAggetto
        ' The node Name holds the Id written by MostraArchivioAggetti, so CInt turns it back into
        ' the archive key.
        esistente.readFromDB(Nothing, Programma.Nome_dbRelazioneCorrente(folderTemp), CInt(trvAlbero.SelectedNode.Name))
        Using frmX As New frm_Aggetto(progettoCorrente, Programma.Nome_dbRelazioneCorrente(folderTemp), esistente)
            If frmX.ShowDialog = Windows.Forms.DialogResult.OK Then
                frmX.Aggetto.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(folderTemp))
                MostraArchivioAggetti(frmX.Aggetto.descrizione, CShort(Math.Min(ramo + 1, 3)))
            End If
        End Using
    End Sub

    Private Sub Aggetto_Elimina()

        On Error Resume Next

        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        ' A missing selection and a group node get the same message; only an overhang node can be
        ' deleted.
        If trvAlbero.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_aggetto_prima_di_0, MsgBoxStyle.Information)
            Exit Sub

        End If

        If trvAlbero.SelectedNode.Parent Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_aggetto_prima_di_0, MsgBoxStyle.Information)
            Exit Sub

        End If

        ' Answering No stops here, before anything is deleted.
        If MsgBox(My.Resources.Elimino_l_aggetto & trvAlbero.SelectedNode.Text & "] ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        Dim Id As Integer

        ' The node Name holds the archive Id as text, converted here to an integer by assignment.
        Id = trvAlbero.SelectedNode.Name

        ' When Elimina reports failure, the error description is shown and the tree node is kept.
        If Not clCollezioneAggetti_11300.Elimina(Programma.Nome_dbRelazioneCorrente(folderTemp), Id) Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Only the selected node is removed from the tree, with no reload from the database, so
        ' the rest of the tree and its expansion state stay as they are.
        trvAlbero.Nodes.Remove(trvAlbero.SelectedNode)
    End Sub

    ''' <summary>
    ''' Rebuilds a clApportoSolare from one grid row. Column 4 holds the type and, for obstructions,
    ''' the indexConsideraOstacolo tag; columns 5–7 hold the three dimensions of that type; column
    ''' 14 carries the consideraOstacolo tag; column 1 holds the description.
    ''' </summary>
    Private Function FromRigaToApporto(ByVal rigaApporti As Integer) As clApportoSolare

        On Error Resume Next

        Dim df As New clApportoSolare

        df.tipoApporto = CType(GridApporti(rigaApporti, 4).CellValue, clApportoSolare.e_TIPOAPPORTO)

        ' Only the three fields of the row's own type are read back. The formatted copies in
        ' columns 8–13 are display-only and are ignored here.
        Select Case GridApporti(rigaApporti, 4).CellValue

            Case clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, clApportoSolare.e_TIPOAPPORTO.OstruzioneEsternaPV
                df.OstruzioneEsterna_Angolo = GridApporti(rigaApporti, 5).CellValue
                df.OstruzioneEsterna_d = GridApporti(rigaApporti, 6).CellValue
                df.OstruzioneEsterna_h = GridApporti(rigaApporti, 7).CellValue
                df.indexConsideraOstacolo = GridApporti(rigaApporti, 4).Tag
                df.consideraOstacolo = GridApporti(rigaApporti, 14).Tag

            Case clApportoSolare.e_TIPOAPPORTO.Aggetto_orizzontale
                df.AggettoOrizzontale_a = GridApporti(rigaApporti, 5).CellValue
                df.AggettoOrizzontale_b = GridApporti(rigaApporti, 6).CellValue
                df.AggettoOrizzontale_H = GridApporti(rigaApporti, 7).CellValue

            Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                df.AggettoVerticale_B = GridApporti(rigaApporti, 5).CellValue
                df.AggettoVerticale_c = GridApporti(rigaApporti, 6).CellValue
                df.AggettoVerticale_d = GridApporti(rigaApporti, 7).CellValue


        End Select
        df.descrizione = GridApporti(rigaApporti, 1).Text

        Return df

    End Function



    Private Sub trvAlbero_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trvAlbero.DoubleClick
        On Error Resume Next
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        Call ModificaAggetto()

    End Sub

    Private Sub GridApporti_CellClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridApporti.CellClick

        On Error Resume Next
        Dim i As Integer = GridApporti.CurrentCell.RowIndex

        ' The delete button is enabled only when the current row has a description, so clicking an
        ' empty row disables it.
        btnEliminaAggettoSuStruttura.Enabled = Not (GridApporti(i, 1).Text = "")

        Dim Apporto As clApportoSolare = FromRigaToApporto(e.RowIndex)

        ' The preview pane opens only when the rebuilt contribution has an angle other than its
        ' default value; otherwise the preview control is hidden and the pane keeps its current
        ' state.
        If Apporto.Angolo <> Nothing Then

            SplitContainer2.Panel2Collapsed = False

            CtrOstruzioneAggetto1.Apporto = Apporto
            lblNomeAggetto.Text = Apporto.descrizione

            CtrOstruzioneAggetto1.Visible = True
            ' The contribution is assigned before New_Load, so the control loads the clicked row's
            ' data.
            CtrOstruzioneAggetto1.New_Load()
        Else
            CtrOstruzioneAggetto1.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Returns the row just before the first empty description, starting at row 1. Example: rows
    ''' 1–3 filled and row 4 empty returns 3; an empty row 1 returns 0; no empty row returns
    ''' RowCount.
    ''' </summary>
    Public Function ApportiSolari_LastRow() As Integer
        Dim m As Integer = GridApporti.RowCount

        For i As Integer = 1 To m
            If GridApporti(i, 1).Text = "" Then
                Return i - 1
            End If
        Next
        Return m
    End Function
    Private Sub ApportiSolari_EliminaAggettoDaGriglia()
        On Error Resume Next
        Dim rowadd As Integer = GridApporti.CurrentCell.RowIndex

        If MsgBox(My.Resources.Elimino_l_aggetto + Trim(GridApporti(rowadd, 1).Text) + "] ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        ' The current row is removed, and the rest of this routine works on what then lies at the
        ' same index.
        GridApporti.Rows.RemoveRange(rowadd, rowadd)


        ' If the row now at this index is empty, the last filled row was deleted, so the cursor
        ' steps back one row but never below 1. Example: with rows 1–3 filled, deleting row 3
        ' moves the cursor to row 2; deleting the only row keeps it on row 1.
        If GridApporti(rowadd, 1).Text = "" Then
            If (rowadd - 1) > 0 Then
                rowadd = (rowadd - 1)
            Else
                rowadd = 1
            End If
        End If

        GridApporti.CurrentCell.Activate(rowadd, 1)


        ' ApportiSolari is called on the grid after the removal.
        Call ApportiSolari()
    End Sub
    Private Sub ApportiSolari_AggiungiAggettoAStruttura()
        On Error Resume Next

        ' Group nodes and an empty selection are ignored silently, with no message.
        If trvAlbero.SelectedNode Is Nothing Then
            Exit Sub
        End If

        If trvAlbero.SelectedNode.Parent Is Nothing Then
            Exit Sub
        End If

        Dim rowadd As Integer

        ' The new entry goes just after the last filled row. Example: with RowCount 3 and all rows
        ' filled, LastRow gives 3, rowadd becomes 4 and the grid grows to 4 rows.
        rowadd = ApportiSolari_LastRow()

        If rowadd = 0 Then
            rowadd = 1
        Else
            rowadd = rowadd + 1
        End If
        If rowadd > GridApporti.RowCount Then GridApporti.RowCount = rowadd

        Dim aggetto As New clAggetto
        ' The archive entry is looked up by the node text, which is its description, not by the Id
        ' kept in the node Name. If the read fails, nothing is written to the row.
        If aggetto.readFromDB(Nothing, Programma.Nome_dbRelazioneCorrente(folderTemp), trvAlbero.SelectedNode.Text) Then

            Dim apertura As String = ""

            GridApporti.Item(rowadd, 1).CellValue = aggetto.descrizione
            GridApporti.Item(rowadd, 3).CellValue = aggetto.Id
            ' Each archive kind maps to the contribution kind stored in column 4, which
            ' FromRigaToApporto later casts back to e_TIPOAPPORTO.
            Select Case aggetto.tipoAggetto
                Case (clAggetto.e_TIPOAGGETTO.Ostruzione_esterna)
                    GridApporti.Item(rowadd, 4).CellValue = clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                Case (clAggetto.e_TIPOAGGETTO.Aggetto_orizzontale)
                    GridApporti.Item(rowadd, 4).CellValue = clApportoSolare.e_TIPOAPPORTO.Aggetto_orizzontale
                Case (clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO)
                    GridApporti.Item(rowadd, 4).CellValue = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                Case (clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO)
                    GridApporti.Item(rowadd, 4).CellValue = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
            End Select

            Select Case aggetto.tipoAggetto

                Case clAggetto.e_TIPOAGGETTO.Ostruzione_esterna, clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                    ' Columns 5–7 hold the raw dimensions read back by FromRigaToApporto; the "N2"
                    ' strings in columns 8–13 only feed the grid display.
                    GridApporti.Item(rowadd, 5).CellValue = aggetto.OstruzioneEsterna_Angolo
                    GridApporti.Item(rowadd, 6).CellValue = aggetto.OstruzioneEsterna_d
                    GridApporti.Item(rowadd, 7).CellValue = aggetto.OstruzioneEsterna_h
                    GridApporti.Item(rowadd, 11).CellValue = aggetto.OstruzioneEsterna_d.ToString("N2")
                    GridApporti.Item(rowadd, 12).CellValue = aggetto.OstruzioneEsterna_h.ToString("N2")
                    GridApporti.Item(rowadd, 14).CellValue = aggetto.Prefisso & "=" & aggetto.OstruzioneEsterna_Angolo.ToString("N0") & "°"
                    ' The obstruction flags are kept as cell tags, not values, and
                    ' FromRigaToApporto reads them back from the same cells.
                    GridApporti.Item(rowadd, 4).Tag = aggetto.indexConsideraOstacolo
                    GridApporti.Item(rowadd, 14).Tag = aggetto.consideraOstacolo


                Case (clAggetto.e_TIPOAGGETTO.Aggetto_orizzontale)

                    GridApporti.Item(rowadd, 5).CellValue = aggetto.AggettoOrizzontale_a
                    GridApporti.Item(rowadd, 6).CellValue = aggetto.AggettoOrizzontale_b
                    GridApporti.Item(rowadd, 7).CellValue = aggetto.AggettoOrizzontale_H
                    GridApporti.Item(rowadd, 8).CellValue = aggetto.AggettoOrizzontale_a.ToString("N2")
                    GridApporti.Item(rowadd, 9).CellValue = aggetto.AggettoOrizzontale_b.ToString("N2")
                    GridApporti.Item(rowadd, 12).CellValue = aggetto.AggettoOrizzontale_H.ToString("N2")
                    ' The label in column 14 joins Prefisso, "=" and the angle with no decimals
                    ' followed by "°"; for obstructions the stored OstruzioneEsterna_Angolo is
                    ' used instead of Angolo.
                    GridApporti.Item(rowadd, 14).CellValue = aggetto.Prefisso & "=" & aggetto.Angolo.ToString("N0") & "°"


                Case clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO, clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO

                    GridApporti.Item(rowadd, 5).CellValue = aggetto.AggettoVerticale_B
                    GridApporti.Item(rowadd, 6).CellValue = aggetto.AggettoVerticale_c
                    GridApporti.Item(rowadd, 7).CellValue = aggetto.AggettoVerticale_d
                    GridApporti.Item(rowadd, 10).CellValue = aggetto.AggettoVerticale_c.ToString("N2")
                    GridApporti.Item(rowadd, 11).CellValue = aggetto.AggettoVerticale_d.ToString("N2")
                    GridApporti.Item(rowadd, 13).CellValue = aggetto.AggettoVerticale_B.ToString("N2")
                    GridApporti.Item(rowadd, 14).CellValue = aggetto.Prefisso & "=" & aggetto.Angolo.ToString("N0") & "°"

            End Select

            GridApporti.Item(rowadd, 2).Text = aggetto.Testo_Griglia()

        End If
        aggetto = Nothing

        ' The row is finished by Apporti_SistemaRiga and then ApportiSolari is called; both run
        ' even when the read failed and the row was left unfilled.
        Apporti_SistemaRiga(rowadd)
        Call ApportiSolari()
    End Sub

End Class
