' Loads and refreshes the scenario-comparison tab for one building unit or for the whole building.
' Both New_Load overloads end in New_Load2, which sets which tabs are visible, rebuilds pScenari
' from the temp folder, fills the error list and has each result child control rebuild its HTML.
' The parameterless New_Load reuses the pEdificio and pProgettoCorrente fields set by the other
' overload and keeps the current combo choice. cmbUI holds one entry per unit in building order,
' sometimes followed by a whole-building entry, so a combo index maps straight to a unit index.
' Chiudi saves the scenarios and then deletes this view's temporary bitmaps from the system temp
' folder.
Imports DevComponents.DotNetBar
Imports System.IO

Imports Termolog.Strumenti
Imports Termolog.Archivi.ClGlobal
Partial Public Class ctrTabConfronta
    Inherits UserControl

    ''' <summary>
    ''' Reloads with the stored building and project, keeping the unit chosen in cmbUI by matching
    ''' its text after the combo is refilled.
    ''' </summary>
    Public Sub New_Load()
        'On Error Resume Next
        Dim Gui_save As String = String.Empty
        ' RiempiComboUI clears the items and so loses the selection, so the chosen entry's name is
        ' kept here and restored by text further down.
        If cmbUI.SelectedIndex <> -1 Then
            Gui_save = NomeUI
        End If

        ' In Diagnosi mode these toolbar items and the label are hidden. They are shown again when
        ' the mode is off.
        ButtonItem4.Visible = Not Diagnosi
        ButtonItem5.Visible = Not Diagnosi
        ButtonItem6.Visible = Not Diagnosi
        ButtonItem7.Visible = Not Diagnosi
        ButtonItem8.Visible = Not Diagnosi
        ButtonItem9.Visible = Not Diagnosi
        ButtonItem10.Visible = Not Diagnosi
        ButtonItem11.Visible = Not Diagnosi
        ButtonItem13.Visible = Not Diagnosi
        ButtonItem14.Visible = Not Diagnosi
        ButtonItem15.Visible = Not Diagnosi
        ButtonItem16.Visible = Not Diagnosi
        LabelItem1.Visible = Not Diagnosi

        RiempiComboUI()

        ' Tag is "A" while code sets the selection, and is reset to empty once pGUID has been set.
        cmbUI.Tag = "A"

        If Gui_save = "" Then
            ' With no earlier selection, SuperBonus picks the last item and the building GUID,
            ' otherwise the first unit. For example, 3 units plus the whole-building entry give 4
            ' items, so SuperBonus selects index 3. IIf evaluates both branches, so unit 0 is read
            ' even under SuperBonus.
            cmbUI.SelectedIndex = IIf(Archivi.ClGlobal.prog.SuperBonus, cmbUI.Items.Count - 1, 0)
            pGUID = IIf(Archivi.ClGlobal.prog.SuperBonus, pEdificio.GUID, pEdificio.UnitàImmobiliari(0).GUID)
        Else
            cmbUI.Text = Gui_save
            ' An index past the last unit can only be the appended whole-building entry. With 2
            ' units, index 2 maps to pEdificio.GUID.
            If cmbUI.SelectedIndex >= pEdificio.UnitàImmobiliari.Count Then
                pGUID = pEdificio.GUID
            Else
                pGUID = pEdificio.UnitàImmobiliari(cmbUI.SelectedIndex).GUID
            End If
        End If

        cmbUI.Tag = ""
        PanelGUID_UI_EI.Visible = True

        ' A SuperBonus certifier can never change the unit. Otherwise the combo is enabled for
        ' certification-only projects or when heating is not centralized.
        If pProgettoCorrente.SuperBonusCertificatore Then
            cmbUI.Enabled = False
        Else
            cmbUI.Enabled = pProgettoCorrente.SoloCERTIFICAZIONE OrElse Not pEdificio.CENTRALIZZATO_Riscaldamento
        End If

        If Not cmbUI.Enabled Then
            Dim myToolTip As New SuperTooltip
            Tooltip_CreaSuper(myToolTip, cmbUI, "INTERO EDIFICIO", "In SuperBonus gli interventi sono applicati a tutto l'edificio", Nothing, "", Nothing)
        End If

        ' This runs after the tooltip check, so a combo disabled only because of Diagnosi gets no
        ' tooltip.
        If Diagnosi Then
            PanelSceltaScenario.Visible = False
            cmbUI.Enabled = False
        End If

        ' The dashboard code in New_Load2 hides AdvTree1, and this line shows it again.
        New_Load2()

        AdvTree1.Visible = True
        RicalcolaSDF = True
    End Sub

    ''' <summary>
    ''' Stores the context and, when caricaCombo is set, refills cmbUI. It then selects the unit
    ''' whose GUID matches _GUID, or the last item if none matches. Clearing the items leaves no
    ''' selection, so the search normally runs.
    ''' </summary>
    Public Sub New_Load(_GUID As String, _Edificio As Archivi.Edificio.Edificio, _progettoCorrente As Archivi.clProgetto, folder As String, Optional caricaCombo As Boolean = False)
        'On Error Resume Next
        pGUID = _GUID
        pEdificio = _Edificio
        pProgettoCorrente = _progettoCorrente

        pFoldertemp = folder
        If caricaCombo Then
            RiempiComboUI()
            If cmbUI.SelectedIndex = -1 Then
                cmbUI.Tag = "A"
                For n1 As Integer = 0 To pEdificio.UnitàImmobiliari.Count - 1
                    If pEdificio.UnitàImmobiliari(n1).GUID = _GUID Then
                        cmbUI.SelectedIndex = n1
                        Exit For
                    End If
                Next
                If cmbUI.SelectedIndex = -1 Then
                    cmbUI.SelectedIndex = cmbUI.Items.Count - 1
                End If
                cmbUI.Tag = ""
            End If
        End If

        ' Each child control gets its context here, before New_Load2 asks it to build its HTML
        ' from the new scenarios.
        CtrRisultatiConfronta1.NewLoad(GUID_Selezionata, pEdificio, pProgettoCorrente, pFoldertemp, Diagnosi)
        CtrRisultati15459.NewLoad(pFoldertemp, False)

        ' Diagnosi is set before NewLoad so the child loads in the matching mode.
        CtrConfrontaConfronta1.Diagnosi = Diagnosi
        CtrConfrontaConfronta1.NewLoad(pFoldertemp, False)

        ctrVAN.New_Load()
        CtrRisultatiEcoBonus.NewLoad(GUID_Selezionata, pEdificio, pProgettoCorrente, pFoldertemp)

        New_Load2()
        RicalcolaSDF = True
    End Sub

    ''' <summary>
    ''' Builds the shared state that every load and Ricarica depend on, then refreshes the child
    ''' views from it.
    ''' </summary>
    Private Sub New_Load2()
        'On Error Resume Next

        Mostra_15459 = AbilitazioneCache.Cache.AbilitatoDiagnosi(True) AndAlso
                        Not prog.SuperBonusCertificatore AndAlso
                        (Diagnosi OrElse pProgettoCorrente.isDinamico)

        ' The 15459 view needs the diagnosis licence, no SuperBonus certifier, and either Diagnosi
        ' or a dynamic project.
        Tab15459.TabVisible = Mostra_15459
        Panel15459.Visible = Mostra_15459 AndAlso (Not Diagnosi AndAlso Not pProgettoCorrente.isDinamico)

        ' The comparison tab is only for non-dynamic projects. The VAN tab also needs a scenario
        ' chosen by the user.
        TabConfrontaConfronta.TabVisible = Mostra_15459 AndAlso Not pProgettoCorrente.isDinamico
        TabVAN.TabVisible = Mostra_15459 AndAlso pScenarioSelezionatoDallUtente IsNot Nothing

        TabEcoBonus.TabVisible = False
        TabAPEconvenevlarix.TabVisible = pProgettoCorrente.SuperBonus
        TabRisparmioEP.TabVisible = pProgettoCorrente.SuperBonusCertificatore

        LinkLabel3.Visible = pProgettoCorrente.SuperBonusCertificatore
        NuovoScenarioDiInsiemeToolStripMenuItem.Visible = Not pProgettoCorrente.SoloCERTIFICAZIONE

        ' A new collection is built from the temp folder on every call. It replaces the one in
        ' memory, so the views below read freshly loaded scenarios.
        pScenari = New Archivi.Certificazione.Scenari(GUID_Selezionata, pFoldertemp)

        ' Problems are loaded from XML for the selected GUID. The errors tab appears only when the
        ' loaded set reports errors.
        Dim gestioneProblematiche As New clGestioneProblematicheCalcolo
        gestioneProblematiche.CaricaDaXML(pFoldertemp, GUID_Selezionata, True)

        If Not IsNothing(gestioneProblematiche) AndAlso gestioneProblematiche.HaErrori Then
            MostraNascondiERRORI(True)
            Calcolo_CaricaProblematicheCalcolo_in_ListView(gestioneProblematiche, GUID_Selezionata)
        Else
            MostraNascondiERRORI(False)
        End If

        ' Scenarios are loaded before the titles and HTML below, which read pScenari and the
        ' selected scenario.
        Scenari_Carica(True)
        Scenari_Mostra(False)

        SetTitoliTab()

        CtrRisultatiConfronta1.HTML_CreaPrincipale(pScenari)
        CtrRisultati15459.HTML_CreaPrincipale(pScenari)
        CtrConfrontaConfronta1.Diagnosi = Diagnosi
        CtrConfrontaConfronta1.HTML_CreaPrincipale()
        CtrRisultatiEcoBonus.HTML_CreaPrincipale(pScenari)

        ' The dashboard is created only once, on the first Diagnosi load. It is docked over the
        ' scenarios tab in place of AdvTree1, and later calls only refresh it through MostraDash.
        If Diagnosi Then
            If ctrDashBoard1 Is Nothing Then
                AdvTree1.Visible = False
                ctrDashBoard1 = New ctrConfronta_DashBoard
                ctrDashBoard1.Dock = DockStyle.Fill
                TabScenari.Controls.Add(ctrDashBoard1)
                ctrDashBoard1.BringToFront()
            End If
            MostraDash()
        End If
        ToolStrip1.Visible = Diagnosi

        ' Menu and tooltip texts speak of scenarios for a SuperBonus certifier and of
        ' recommendations otherwise.
        If pProgettoCorrente.SuperBonusCertificatore Then
            CalcolaLoScenarioSelezionatoToolStripMenuItem.Text = "Calcola lo scenario selezionato"
            ToolTip1.SetToolTip(SymbolBox3, "Imposta lo scenario selezionato come scenario di SuperBonus")
            ToolTip1.SetToolTip(SymbolBox4, "Mostra il primo scenario in elenco")
            ToolTip1.SetToolTip(SymbolBox5, "Stampa lo scenario selezionato")
            ToolTip1.SetToolTip(SymbolBox1, "Visualizza il prossimo scenario")
            ToolTip1.SetToolTip(SymbolBox2, "Visualizza lo scenario precedente")
        Else
            CalcolaLoScenarioSelezionatoToolStripMenuItem.Text = "Calcola la raccomandazione selezionata"
            ToolTip1.SetToolTip(SymbolBox3, "Aggiungi/rimuovi la raccomandazione selezionata all'APE")
            ToolTip1.SetToolTip(SymbolBox4, "Mostra la prima raccomandazione in elenco")
            ToolTip1.SetToolTip(SymbolBox5, "Stampa raccomandazione selezionata")
            ToolTip1.SetToolTip(SymbolBox1, "Visualizza la prossima raccomandazione")
            ToolTip1.SetToolTip(SymbolBox2, "Visualizza la raccomandazione precedente")
        End If

        aggiornacomboscenari()
    End Sub

    ''' <summary>
    ''' Copies the current scenarios, bill cost and 15459 flag into the dashboard before its
    ''' New_Load. ctrDashBoard1 must already exist.
    ''' </summary>
    Private Sub MostraDash()
        'On Error Resume Next
        ctrDashBoard1.Diagnosi = Diagnosi
        ctrDashBoard1.Scenari = pScenari
        ctrDashBoard1.SpesaBollette = SpesaBollette
        ctrDashBoard1.Mostra_15459 = Mostra_15459
        ctrDashBoard1.New_Load()
    End Sub

    ''' <summary>
    ''' Lists units in building order so a combo index equals a unit index. The whole-building entry
    ''' is added last only outside Diagnosi or with centralized heating.
    ''' </summary>
    Private Sub RiempiComboUI()
        'On Error Resume Next

        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        For n1 As Integer = 0 To pEdificio.UnitàImmobiliari.Count - 1
            cmbUI.Items.Add(pEdificio.UnitàImmobiliari(n1).Nome)
        Next

        If Not Diagnosi OrElse pEdificio.CENTRALIZZATO_Riscaldamento Then
            cmbUI.Items.Add(My.Resources.Edificio_completo)
        End If
        cmbUI.EndUpdate()
    End Sub

    ''' <summary>
    ''' With no scenario, copies the main economic inputs into the secondary fields. With a
    ''' scenario, takes R, Ri, Periodo and Payback from its economic input data.
    ''' </summary>
    Private Sub SetTitoliTab(Optional scenario As Archivi.Certificazione.Scenario = Nothing)
        'On Error Resume Next
        If scenario Is Nothing Then
            txtR2.Value = txtR.Value
            txtRi2.Value = txtRi.Value
            txtPeriodo2.Value = txtPeriodo.Value
            txtPayback2.Value = txtPayback.Value
        Else
            With scenario.ValutazioneEconomica.DatiInput
                txtR2.Value = .R
                txtRi2.Value = .Ri
                txtPeriodo2.Value = .Periodo
                txtPayback2.Value = .Payback
            End With
        End If

    End Sub

    ''' <summary>
    ''' Reselects the tree node for the calculated scenario, looking only at selectable top-level
    ''' nodes. In Diagnosi it also fills column 10 of each node after the first.
    ''' </summary>
    Public Sub Aggiorna()
        'On Error Resume Next

        If pGUIDScenarioCalcolato <> "" Then
            For n1 As Integer = 0 To AlberoCorrente.Nodes.Count - 1
                If AlberoCorrente.Nodes(n1).Selectable Then
                    If AlberoCorrente.Nodes(n1).Name = pGUIDScenarioCalcolato Then
                        AlberoCorrente.SelectedNode = AlberoCorrente.Nodes(n1)
                        Exit For
                    End If
                End If
            Next
        End If

        If Diagnosi Then
            If AlberoCorrente.Nodes.Count > 1 Then
                Dim sdf As Double
                For n1 As Integer = 1 To AlberoCorrente.Nodes.Count - 1
                    With pScenari(AlberoCorrente.Nodes(n1).Tag)
                        sdf = 0
                        ' The value is CostoDif as a percentage of the bill cost. For example, 300
                        ' over 1200 shows "25.00". It stays 0 when the bill cost is zero or the
                        ' scenario is precalculated for VAN.
                        If SpesaBollette <> 0 Then
                            If Not .PrecalcolatoPerVAN Then
                                sdf = .CostoDif / SpesaBollette * 100
                            End If
                        End If
                        ' Only nodes with at least 11 cells have a column 10 to write.
                        If AlberoCorrente.Nodes(n1).Cells.Count > 10 Then
                            AlberoCorrente.Nodes(n1).Cells(10).Text = sdf.ToString("N2")
                        End If
                    End With
                Next
            End If
        End If

    End Sub


    ''' <summary>
    ''' Reruns only New_Load2, so the context and the combo selection stay as they are.
    ''' </summary>
    Public Sub Ricarica()
        New_Load2()
    End Sub


    ''' <summary>
    ''' Saves the scenarios first, then deletes the temp bitmaps. DoEvents before and after lets
    ''' pending UI messages be processed.
    ''' </summary>
    Private Sub Chiudi(Legge90 As Boolean)
        'On Error Resume Next
        Scenari_Salva(Legge90)
        System.Windows.Forms.Application.DoEvents()
        Dim Lista As New List(Of String)
        Lista.AddRange(IO.Directory.GetFiles(My.Computer.FileSystem.SpecialDirectories.Temp, "Confronta_Before*.bmp", IO.SearchOption.TopDirectoryOnly).ToList)
        Lista.AddRange(IO.Directory.GetFiles(My.Computer.FileSystem.SpecialDirectories.Temp, "Confronta_After*.bmp", IO.SearchOption.TopDirectoryOnly).ToList)
        Lista.AddRange(IO.Directory.GetFiles(My.Computer.FileSystem.SpecialDirectories.Temp, "temp_*Before.bmp", IO.SearchOption.TopDirectoryOnly).ToList)
        Lista.AddRange(IO.Directory.GetFiles(My.Computer.FileSystem.SpecialDirectories.Temp, "temp_*After.bmp", IO.SearchOption.TopDirectoryOnly).ToList)
        ' This pattern already covers the EPgl1 and EPgl2 files, so a path can be listed twice.
        ' The File.Exists check skips the second entry.
        Lista.AddRange(IO.Directory.GetFiles(My.Computer.FileSystem.SpecialDirectories.Temp, "CertificazioneLineeGuida_EPgl*.bmp", IO.SearchOption.TopDirectoryOnly).ToList)
        Lista.AddRange(IO.Directory.GetFiles(My.Computer.FileSystem.SpecialDirectories.Temp, "CertificazioneLineeGuida_EPgl1*.bmp", IO.SearchOption.TopDirectoryOnly).ToList)
        Lista.AddRange(IO.Directory.GetFiles(My.Computer.FileSystem.SpecialDirectories.Temp, "CertificazioneLineeGuida_EPgl2*.bmp", IO.SearchOption.TopDirectoryOnly).ToList)
        For Each fileName In Lista
            If File.Exists(fileName) Then
                File.Delete(fileName)
            End If
        Next
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Invalidates the cached calculation of each of these three result controls that exists, so it
    ''' is computed again.
    ''' </summary>
    Public Sub forzaRicaricamentoControlli()
        If Not IsNothing(CtrRisultati_APE_Convenevlarix1) Then CtrRisultati_APE_Convenevlarix1.invalidaCalcolo()
        If Not IsNothing(CtrRisultati_RisparmioEP1) Then CtrRisultati_RisparmioEP1.invalidaCalcolo()
        If Not IsNothing(CtrRisultati_RisparmioSemplificato1) Then CtrRisultati_RisparmioSemplificato1.invalidaCalcolo()
    End Sub

    ''' <summary>
    ''' Fixed widths for the first three columns, with the rest going to the description. For
    ''' example, a width of 800 and a 17-pixel scrollbar give 800-17-20-180-120-2 = 461.
    ''' </summary>
    Private Sub Resize_Pannello_Errori_Riscontrati()
        'On Error Resume Next

        ListViewErrori.Columns(0).Width = 20
        ListViewErrori.Columns(1).Width = 180
        ListViewErrori.Columns(2).Width = 120
        ListViewErrori.Columns(3).Width = ListViewErrori.Width - SystemInformation.VerticalScrollBarWidth - ListViewErrori.Columns(0).Width - ListViewErrori.Columns(1).Width - ListViewErrori.Columns(2).Width - 2

    End Sub

    ''' <summary>
    ''' Columns are sized only when the tab is shown.
    ''' </summary>
    Private Sub MostraNascondiERRORI(MOSTRA As Boolean)
        'On Error Resume Next
        TabErrori.TabVisible = MOSTRA
        If MOSTRA Then
            Resize_Pannello_Errori_Riscontrati()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the error list, skipping CENED warnings. Calculation errors go to group 1 and
    ''' others to group 0, and grave ones get image 0.
    ''' </summary>
    Private Sub Calcolo_CaricaProblematicheCalcolo_in_ListView(gestioneProblematiche As clGestioneProblematicheCalcolo, guid As String)
        'On Error Resume Next
        Dim lstemp As ListViewItem
        ListViewErrori.Items.Clear()
        If Not IsNothing(gestioneProblematiche) AndAlso gestioneProblematiche.HaErrori Then
            For Each errore As clErrore In gestioneProblematiche
                If errore.WarningCENED Then
                    Continue For
                End If
                If errore.ErroreDiCalcolo Then
                    lstemp = New ListViewItem(ListViewErrori.Groups(1))
                Else
                    lstemp = New ListViewItem(ListViewErrori.Groups(0))
                End If

                lstemp.ImageIndex = IIf(errore.Grave, 0, 1)

                Dim UI As String = ""
                UI = "Intero edificio"

                lstemp.SubItems.Add(UI)
                lstemp.SubItems.Add(errore.Categoria.ToString.Replace("_", " "))
                ' Cite tags are removed so the text reads plainly in the list and its tooltip.
                Dim descrizione = errore.Descrizione.Replace("<cite>", "")
                descrizione = descrizione.Replace("</cite>", "")

                lstemp.SubItems.Add(descrizione)
                lstemp.ToolTipText = descrizione
                lstemp.Tag = ""
                ' Keeps the location's fields after the first "|". For example, "A|B|C|D" gives
                ' "B|C|D" and "A|B|C" gives "B|C". Without "|", the trimmed text is used as it is.
                Dim tg As String = errore.Dove.Trim
                If errore.Dove.Trim <> "" Then
                    If InStr(tg, "|") > 0 Then    'od altro separatore
                        If Split(tg, "|").Length = 4 Then
                            lstemp.Tag = Split(tg, "|")(1) & "|" & Split(tg, "|")(2) & "|" & Split(tg, "|")(3)
                        Else
                            lstemp.Tag = Split(tg, "|")(1) & "|" & Split(tg, "|")(2)
                        End If
                    Else
                        lstemp.Tag = tg
                    End If
                End If

                ListViewErrori.Items.Add(lstemp)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Maps the chosen node to its scenario: a child node stands for its parent's scenario. The
    ''' names are read from AlberoCorrente.SelectedNode, so nodo is expected to be that node.
    ''' </summary>
    Private Sub Setta_ScenarioSelezionatoDallUtente(nodo As DevComponents.AdvTree.Node)
        'On Error Resume Next
        If nodo Is Nothing Then Exit Sub
        If nodo.Parent IsNot Nothing Then
            pGUIDScenarioCalcolato = AlberoCorrente.SelectedNode.Parent.Name
        Else
            pGUIDScenarioCalcolato = AlberoCorrente.SelectedNode.Name
        End If

        ' If no scenario has that GUID, the earlier selection and economic fields stay as they
        ' were.
        For n1 As Integer = 0 To pScenari.Count - 1
            If pScenari(n1).GUID = pGUIDScenarioCalcolato Then
                pScenarioSelezionatoDallUtente = pScenari(n1)
                SetTitoliTab(pScenarioSelezionatoDallUtente)
                Exit For
            End If
        Next
        ' The comparison tab is hidden only for a chosen scenario that is precalculated for VAN.
        TabConfronta.TabVisible = (
                                   pScenarioSelezionatoDallUtente Is Nothing OrElse
                                   Not pScenarioSelezionatoDallUtente.PrecalcolatoPerVAN)


        TabVAN.TabVisible = pScenarioSelezionatoDallUtente IsNot Nothing AndAlso
                            AbilitazioneCache.Cache.AbilitatoDiagnosi(True) AndAlso
                            Not prog.SuperBonusCertificatore AndAlso
                            (Diagnosi OrElse prog.isDinamico)
    End Sub


    ''' <summary>
    ''' Picks what to show in the cost browser from the selected scenario and substitution indexes.
    ''' If neither case applies, it collapses the panel.
    ''' </summary>
    Private Sub mostraComputo()
        Dim solo1 As Boolean = False
        Dim fileDaMostrare As String = String.Empty
        Dim S_ID As Integer = Scenario_GetID()
        Dim S_ID_sostituzione As Integer = Scenario_GetID_Sostituzione()
        If S_ID_sostituzione >= 0 And S_ID >= 0 Then
            fileDaMostrare = pScenari(S_ID).Sostituzioni(S_ID_sostituzione).GUID
        ElseIf S_ID_sostituzione = (-9999) And S_ID >= 0 Then
            If pScenari(S_ID).TipoDiIntervento = 8 OrElse
                    pScenari(S_ID).TipoDiIntervento = 7 Then
                Dim ListaGuid As New List(Of String)
                fileDaMostrare &= pScenari(S_ID).GUID
                For n3 As Integer = 0 To pScenari(S_ID).Sostituzioni.Count - 1
                    fileDaMostrare &= "|" & pScenari(S_ID).Sostituzioni(n3).GUID
                    If pScenari(S_ID).TipoDiIntervento = 7 OrElse
                            pScenari(S_ID).TipoDiIntervento = 8 Then

                        For n1 As Integer = 0 To pScenari.Count - 1
                            If pScenari(n1).GUID <> GUIDScenarioCalcolato Then
                                For n2 As Integer = 0 To pScenari(n1).Sostituzioni.Count - 1
                                    If pScenari(n1).Sostituzioni(n2).GUID = pScenari(S_ID).Sostituzioni(n3).GUID Then
                                        If Not ListaGuid.Contains(pScenari(n1).GUID) Then
                                            ListaGuid.Add(pScenari(n1).GUID)
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next
                For Each a As String In ListaGuid
                    fileDaMostrare &= "|" & a
                Next
                solo1 = True
            Else
                fileDaMostrare = AlberoCorrente.SelectedNode.Name
            End If
        Else
            SplitContainer2.Panel2Collapsed = True
            Exit Sub
        End If
        ' A single GUID is shown only if its prev_ XML file exists in the temp folder. The joined
        ' list is shown whenever it is not blank.
        If Not solo1 Then
            Dim percorso As String = System.IO.Path.Combine(pFoldertemp, "prev_" & fileDaMostrare & ".xml")

            If File.Exists(percorso) Then
                ' The panel expands only when pMostraComputo is set, but the browser is loaded
                ' either way.
                If pMostraComputo = True Then
                    SplitContainer2.Panel2Collapsed = False
                End If
                ctrBrowserComputo.New_Load(fileDaMostrare, prog.CostiMiTE AndAlso prog.SuperBonus)
            Else
                SplitContainer2.Panel2Collapsed = True
            End If
        Else
            If fileDaMostrare.Trim <> "" Then
                If pMostraComputo = True Then
                    SplitContainer2.Panel2Collapsed = False
                End If
                ctrBrowserComputo.New_Load(fileDaMostrare, prog.CostiMiTE AndAlso prog.SuperBonus)
            Else
                SplitContainer2.Panel2Collapsed = True
            End If
        End If
    End Sub



    ''' <summary>
    ''' Selects the top-level node named by the GUID. Child nodes are not searched, and nothing
    ''' changes when no node matches.
    ''' </summary>
    Private Sub Setta_ScenarioSelezionatoDallUtente(GUIDscenario As String)
        'On Error Resume Next
        For Each singolonodo As DevComponents.AdvTree.Node In AlberoCorrente.Nodes
            If singolonodo.Name = GUIDscenario Then
                AlberoCorrente.SelectedNode = singolonodo
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False outside SuperBonus. Otherwise it clears the AdvTree1 selection and selects the
    ''' node only when there is exactly one. The result is read from AlberoCorrente, not from
    ''' AdvTree1.
    ''' </summary>
    Public Function Scenari_selezionaIlPrimo() As Boolean
        'On Error Resume Next
        If Not pProgettoCorrente.SuperBonus Then Return False
        AdvTree1.SelectedNode = Nothing
        If AdvTree1.Nodes.Count = 1 Then
            AdvTree1.BeginUpdate()
            AdvTree1.SelectedNode = AdvTree1.Nodes(0)
            AdvTree1.SelectedNode.EnsureVisible()
            AdvTree1.EndUpdate()
        End If
        Return (AlberoCorrente.SelectedNode IsNot Nothing)
    End Function
End Class
