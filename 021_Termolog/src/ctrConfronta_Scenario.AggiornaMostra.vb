' Keeps a user control that edits one renovation scenario in step with the scenario's data. Mostra
' copies the scenario's fields into the text boxes, check boxes and combo, and rebuilds the list
' of interventions. It then reloads the comparison control and ends with Aggiorna and
' MostraSelezione. Aggiorna rebuilds the btnNuovo drop-down from the REN type chosen in the combo.
' CaricaSostituzioniNelMenu fills btnAggiungiDa with matching scenarios of the building and of
' each unit, and clicks on those entries append interventions to the current scenario and redraw
' it through Mostra. Every method runs under On Error Resume Next, so a failing statement is
' skipped and the next one still runs.
Partial Public Class ctrConfronta_Scenario
    Inherits System.Windows.Forms.UserControl

#Region "Events"
    ''' <summary>
    ''' Same signature as System.EventHandler: a sender plus plain EventArgs.
    ''' </summary>
    Public Delegate Sub FinitoAnnullaEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub FinitoOKEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

#Region "Controls"
#End Region

#Region "Property"

#End Region

#Region "Funzioni Private"
    ''' <summary>
    ''' Rebuilds the btnNuovo drop-down for the REN type read from the combo. Every item is first
    ''' disabled, and then only the items of the selected type are re-enabled. For a value that no
    ''' Case matches, the drop-down stays empty, all items stay disabled and ShowDropDownArrow keeps
    ''' its previous setting.
    ''' </summary>
    Private Sub Aggiorna()
        On Error Resume Next
        ' TipoREN is assigned before New_LOAD, so the reload runs with the type currently in the
        ' combo rather than the one stored in Scenario.
        CtrConfrontaIntervento1.TipoREN = getCombo()
        CtrConfrontaIntervento1.New_LOAD(Archivi.ClGlobal.edificio, pGUID_UI_o_EDIFICIO_o_EI, Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp, False, False, False, Scenario.GUID)

        SostituzioneDiStrutturaToolStripMenuItem.Enabled = False
        SostituzioneDiFinestraToolStripMenuItem.Enabled = False
        PellicoleSolariToolStripMenuItem.Enabled = False
        SchermatureMobiliToolStripMenuItem.Enabled = False
        ChiusureOscurantiToolStripMenuItem.Enabled = False
        SostituzioneDiGeneratoreCToolStripMenuItem.Enabled = False
        SostituzioneDiGeneratoreHToolStripMenuItem.Enabled = False
        RegolatoreDiZonaToolStripMenuItem.Enabled = False
        SostituzionePompeCircolazioneCToolStripMenuItem.Enabled = False
        SostituzionePompeCircolazioneHToolStripMenuItem.Enabled = False
        SostituzioneUTACToolStripMenuItem.Enabled = False
        SostituzioneUTAHToolStripMenuItem.Enabled = False
        ContabilizzazioneToolStripMenuItem.Enabled = False
        SostituzionePompeCircolazioneHToolStripMenuItem.Enabled = False
        PannelloSolareToolStripMenuItem.Enabled = False
        InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Enabled = False
        SerraSolareToolStripMenuItem.Enabled = False
        RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Enabled = False
        BACSToolStripMenuItem.Enabled = False
        ProfiloDusoOrarioToolStripMenuItem.Enabled = False
        ColonninaDiRicaricaToolStripMenuItem.Enabled = False


        ' Clearing drops the items added on the previous call, so repeated calls re-add the same
        ' item objects instead of piling up entries.
        btnNuovo.DropDownItems.Clear()

        Select Case getCombo()
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN1
                ' REN1 shows no drop-down arrow and leaves the list empty; only the structure
                ' replacement item ends up enabled.
                btnNuovo.ShowDropDownArrow = False
                SostituzioneDiStrutturaToolStripMenuItem.Enabled = True
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
                btnNuovo.DropDownItems.Add(SostituzioneDiFinestraToolStripMenuItem)
                btnNuovo.DropDownItems.Add(PellicoleSolariToolStripMenuItem)
                btnNuovo.DropDownItems.Add(SchermatureMobiliToolStripMenuItem)
                btnNuovo.DropDownItems.Add(ChiusureOscurantiToolStripMenuItem)
                SostituzioneDiFinestraToolStripMenuItem.Enabled = True
                PellicoleSolariToolStripMenuItem.Enabled = True
                SchermatureMobiliToolStripMenuItem.Enabled = True
                ChiusureOscurantiToolStripMenuItem.Enabled = True
                btnNuovo.ShowDropDownArrow = True
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN3
                btnNuovo.DropDownItems.Add(SostituzioneDiGeneratoreHToolStripMenuItem)
                btnNuovo.DropDownItems.Add(RegolatoreDiZonaToolStripMenuItem)
                btnNuovo.DropDownItems.Add(SostituzionePompeCircolazioneHToolStripMenuItem)
                btnNuovo.DropDownItems.Add(SostituzioneUTAHToolStripMenuItem)
                btnNuovo.DropDownItems.Add(ContabilizzazioneToolStripMenuItem)

                SostituzioneDiGeneratoreHToolStripMenuItem.Enabled = True
                RegolatoreDiZonaToolStripMenuItem.Enabled = True
                SostituzionePompeCircolazioneHToolStripMenuItem.Enabled = True
                SostituzioneUTAHToolStripMenuItem.Enabled = True
                ContabilizzazioneToolStripMenuItem.Enabled = True
                btnNuovo.ShowDropDownArrow = True
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN4
                btnNuovo.DropDownItems.Add(SostituzioneDiGeneratoreCToolStripMenuItem)
                btnNuovo.DropDownItems.Add(SostituzionePompeCircolazioneCToolStripMenuItem)
                btnNuovo.DropDownItems.Add(SostituzioneUTACToolStripMenuItem)
                SostituzioneDiGeneratoreCToolStripMenuItem.Enabled = True
                SostituzionePompeCircolazioneCToolStripMenuItem.Enabled = True
                SostituzioneUTACToolStripMenuItem.Enabled = True
                btnNuovo.ShowDropDownArrow = True
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN5
                btnNuovo.DropDownItems.Add(InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem)
                btnNuovo.DropDownItems.Add(RelampingDelSistemaDiIlluminazioneToolStripMenuItem)
                btnNuovo.DropDownItems.Add(BACSToolStripMenuItem)
                btnNuovo.DropDownItems.Add(ColonninaDiRicaricaToolStripMenuItem)
                InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Enabled = True
                RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Enabled = True
                BACSToolStripMenuItem.Enabled = True
                ColonninaDiRicaricaToolStripMenuItem.Enabled = True

                btnNuovo.ShowDropDownArrow = True
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN6
                ' REN6 behaves like REN1: no arrow, an empty drop-down, and only the solar panel
                ' item enabled.
                btnNuovo.ShowDropDownArrow = False
                PannelloSolareToolStripMenuItem.Enabled = True
            ' The dynamic type offers a single entry, the hourly usage profile.
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.DINAMICO
                btnNuovo.DropDownItems.Add(ProfiloDusoOrarioToolStripMenuItem)
                ProfiloDusoOrarioToolStripMenuItem.Enabled = True
                btnNuovo.ShowDropDownArrow = True

        End Select


    End Sub
    ''' <summary>
    ''' Rebuilds btnAggiungiDa as a fixed header, then a group of building-level scenarios, then one
    ''' group per unit. The header is a bold label naming the current intervention type, followed by
    ''' a separator. The building group carries the prefix "Intero edificio", and each unit group is
    ''' prefixed with the unit's Nome.
    ''' </summary>
    Private Sub CaricaSostituzioniNelMenu()
        On Error Resume Next
        btnAggiungiDa.DropDownItems.Clear()
        Dim Lab As New ToolStripLabel
        ' The label ends with the enum name of the edited scenario's TipoDiIntervento, because
        ' only scenarios of that type are listed below it.
        Lab.Text = My.Resources.Elenco_degli_scenari_per_il_ti & Scenario.TipoDiIntervento.ToString
        Lab.Font = New Drawing.Font("Tahoma", 8, FontStyle.Bold)
        btnAggiungiDa.DropDownItems.Add(Lab)
        btnAggiungiDa.DropDownItems.Add(New ToolStripSeparator)
        btnAggiungiDa.DropDownItems(btnAggiungiDa.DropDownItems.Count - 1).Name = "AA"

        ' Each Scenari collection is built from an owner GUID and the temp folder and filled by
        ' Carica(True). The building's collection comes first; the same variable is then reused
        ' for each unit.
        Dim Scenari1 As New Archivi.Certificazione.Scenari(Archivi.ClGlobal.edificio.GUID, Archivi.ClGlobal.folderTemp)
        Scenari1.Carica(True)

        CaricaSostituzioniNelMenu_SingoloScenario(Scenari1, "Intero edificio")

        ' Units are visited by index from 0 to Count - 1. With no units the loop body never runs,
        ' and only building-level scenarios appear.
        For n As Integer = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
            Scenari1 = New Archivi.Certificazione.Scenari(Archivi.ClGlobal.edificio.UnitàImmobiliari(n).GUID, Archivi.ClGlobal.folderTemp)
            Scenari1.Carica(True)
            CaricaSostituzioniNelMenu_SingoloScenario(Scenari1, Archivi.ClGlobal.edificio.UnitàImmobiliari(n).Nome)
        Next

        ' The label and the separator always make two entries, so the button is enabled only when
        ' at least one scenario was added. For example, a single matching scenario gives Count =
        ' 3, which enables it.
        btnAggiungiDa.Enabled = btnAggiungiDa.DropDownItems.Count > 2
    End Sub
    ''' <summary>
    ''' Adds one submenu per scenario in GliScenari, skipping the edited scenario and any scenario
    ''' of a different intervention type. The first sub-entry copies all of that scenario's
    ''' interventions, and each following sub-entry copies a single intervention. An empty Prefisso
    ''' leaves just the scenario's description as the text.
    ''' </summary>
    Private Sub CaricaSostituzioniNelMenu_SingoloScenario(GliScenari As Archivi.Certificazione.Scenari, Prefisso As String)

        On Error Resume Next
        For Each sc As Archivi.Certificazione.Scenario In GliScenari
            ' Matching by GUID keeps the edited scenario out of the list, so it is never offered
            ' as a source for itself.
            If sc.GUID = Scenario.GUID Then Continue For
            If sc.TipoDiIntervento <> Scenario.TipoDiIntervento Then Continue For
            Dim OmniMenu As New ToolStripMenuItem

            If Prefisso <> "" Then
                OmniMenu.Text = Prefisso & " - " & sc.Descrizione
            Else
                OmniMenu.Text = sc.Descrizione
            End If

            ' The parent entry carries the scenario in Tag but gets no Click handler; only its
            ' sub-entries act on a click.
            OmniMenu.Tag = sc

            Dim SottoOmniMenu As New ToolStripMenuItem
            SottoOmniMenu.Text = My.Resources.Tutti_gli_interventi_dello_sce
            SottoOmniMenu.Image = Archivi.My.Resources.Resources.generica_TV
            SottoOmniMenu.Tag = sc
            OmniMenu.DropDownItems.Add(SottoOmniMenu)
            ' CopiaScenario later recovers the scenario from this entry's Tag, so Tag and handler
            ' must stay paired.
            AddHandler SottoOmniMenu.Click, AddressOf CopiaScenario


            'LOOP INTEVENTI
            For Each sost As Archivi.Certificazione.Sostituzione In sc.Sostituzioni
                SottoOmniMenu = New ToolStripMenuItem
                SottoOmniMenu.Text = sost.TestoSostituzione
                SottoOmniMenu.Image = Archivi.My.Resources.Resources.generica_TV
                SottoOmniMenu.Tag = sost
                OmniMenu.DropDownItems.Add(SottoOmniMenu)
                ' Each per-intervention entry carries its Sostituzione in Tag for CopiaIntervento
                ' to read back.
                AddHandler SottoOmniMenu.Click, AddressOf CopiaIntervento
            Next

            btnAggiungiDa.DropDownItems.Add(OmniMenu)


        Next

    End Sub
    ''' <summary>
    ''' Appends the Sostituzione held in the clicked entry's Tag to the edited scenario, then
    ''' redraws the control. If sender is not a ToolStripMenuItem or the Tag has another type, the
    ''' failing assignment is skipped, sc stays Nothing, and nothing is added.
    ''' </summary>
    Private Sub CopiaIntervento(sender As Object, e As EventArgs)
        On Error Resume Next

        Dim sc As Archivi.Certificazione.Sostituzione = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, Archivi.Certificazione.Sostituzione)

        If sc IsNot Nothing Then
            Scenario.Sostituzioni.Add(sc)
            Mostra()
            ' This must follow Mostra, because Mostra ends by setting pModificato to False; in the
            ' reverse order the change would not be flagged.
            pModificato = True
        End If

    End Sub

    ''' <summary>
    ''' Handler for the "all interventions" entry; its Tag holds a whole Scenario rather than a
    ''' single Sostituzione.
    ''' </summary>
    Private Sub CopiaScenario(sender As Object, e As EventArgs)
        On Error Resume Next

        Dim sc As Archivi.Certificazione.Scenario = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, Archivi.Certificazione.Scenario)

        If sc IsNot Nothing Then

            ' Every intervention of the scenario taken from the menu Tag is appended to the
            ' edited scenario, which keeps its own GUID and data.
            For Each sost As Archivi.Certificazione.Sostituzione In sc.Sostituzioni
                Scenario.Sostituzioni.Add(sost)
            Next

            Mostra()
            ' Set after Mostra for the same reason as in CopiaIntervento: Mostra clears the flag.
            pModificato = True

        End If


    End Sub

    ''' <summary>
    ''' With an empty list, panel 2 is collapsed and ctrSelezione is shown in place of the list and
    ''' its toolbar; with one or more items the visibility is reversed. Mostra calls this last,
    ''' after the list has been rebuilt, so the count it reads is current.
    ''' </summary>
    Private Sub MostraSelezione()
        On Error Resume Next
        SplitContainerMain.Panel2Collapsed = (ListView1.Items.Count = 0)

        If ListView1.Items.Count = 0 Then
            ctrSelezione.Visible = True
            ListView1.Visible = False
            ToolStrip1.Visible = False
        Else
            ctrSelezione.Visible = False
            ListView1.Visible = True
            ToolStrip1.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Redraws the whole control from Scenario. The order is fields, combo, the rebuilt
    ''' intervention list, column widths, the combo again with the cmbREN marker, the comparison
    ''' control, and then Aggiorna and MostraSelezione. It ends by clearing pEsci and pModificato.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next
        chkRistrImportante90.Checked = Scenario.RistrutturazioneImportante90


        txtNome.Text = Scenario.Descrizione

        ' An empty description shows a default text derived from the intervention type. Only the
        ' text box gets it here; Scenario.Descrizione is not changed.
        If Scenario.Descrizione = "" Then
            txtNome.Text = Scenari.Get_DescrizioneDefault_REN_Legge90(Scenario.TipoDiIntervento)
        End If

        txtDescrizioneSostituzione.Text = Scenario.Note
        ' The notes box is made visible when Diagnosi is True. Nothing here hides it when Diagnosi
        ' is False.
        If Diagnosi Then
            txtDescrizioneSostituzione.Visible = True
        End If
        chkScenarioScelto192_IncludiAPE90.Checked = Scenario.ScenarioScelto192_IncludiAPE90

        setCombo((Scenario.TipoDiIntervento))


        ' BeginUpdate and EndUpdate bracket the rebuild, so the list is not redrawn once per added
        ' item.
        ListView1.BeginUpdate()
        ListView1.Groups.Clear()
        ListView1.Items.Clear()

        For n As Integer = 0 To Scenario.Sostituzioni.Count - 1
            Dim Rs As Archivi.Certificazione.Sostituzione = Scenario.Sostituzioni(n)
            Dim LVi As New ListViewItem(Rs.TestoSostituzione)
            ' Each intervention type is given a group key and an icon index. A type that is not
            ' listed gets neither and keeps the item's default ImageIndex.
            Select Case Rs.Tipo
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA : LVi.Group = ListView1.Groups("I") : LVi.ImageIndex = 0
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE : LVi.Group = ListView1.Groups("S") : LVi.ImageIndex = 1
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE : LVi.Group = ListView1.Groups("R") : LVi.ImageIndex = 2
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI : LVi.Group = ListView1.Groups("E") : LVi.ImageIndex = 6
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO : LVi.Group = ListView1.Groups("P") : LVi.ImageIndex = 3
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA : LVi.Group = ListView1.Groups("V") : LVi.ImageIndex = 5
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING : LVi.Group = ListView1.Groups("L") : LVi.ImageIndex = 7
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING : LVi.Group = ListView1.Groups("D") : LVi.ImageIndex = 13
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE : LVi.Group = ListView1.Groups("C") : LVi.ImageIndex = 11
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE : LVi.Group = ListView1.Groups("PS") : LVi.ImageIndex = 10
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE : LVi.Group = ListView1.Groups("SM") : LVi.ImageIndex = 9
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE : LVi.Group = ListView1.Groups("CO") : LVi.ImageIndex = 16
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE : LVi.Group = ListView1.Groups("SC") : LVi.ImageIndex = 8
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA : LVi.Group = ListView1.Groups("U") : LVi.ImageIndex = 12
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS : LVi.Group = ListView1.Groups("B") : LVi.ImageIndex = 14
                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA : LVi.Group = ListView1.Groups("F") : LVi.ImageIndex = 15
            End Select

            ' The state image mirrors the main icon, so both show the same picture.
            LVi.StateImageIndex = LVi.ImageIndex

            LVi.ToolTipText = Rs.TestoSostituzione
            ' The second column shows the unit cost with two decimals in the current culture. For
            ' example, 1234.5 shows as "€ 1.234,50" under an Italian culture.
            LVi.SubItems.Add("€ " & Rs.CostoIntervento.CostoUnitario.ToString("N2"))

            ListView1.Items.Add(LVi)
            ' Tag stores the item's position n in Scenario.Sostituzioni. It stays valid only until
            ' that list changes and Mostra rebuilds the view.
            LVi.Tag = n

            Rs = Nothing
        Next

        ' Column widths are fixed before EndUpdate, so the list repaints once with its final
        ' layout.
        SistemaLColonne()

        ListView1.EndUpdate()


        ' cmbREN.Tag holds "A" only during this second setCombo call and is reset to empty right
        ' after. Anything triggered by setCombo can therefore tell this call apart from the one
        ' made earlier in Mostra.
        cmbREN.Tag = "A"

        setCombo(Scenario.TipoDiIntervento)

        cmbREN.Tag = ""

        ' The comparison control is loaded for this scenario's GUID and the current building, unit
        ' or EI GUID. Aggiorna reloads it again once TipoREN has been taken from the combo.
        CtrConfrontaIntervento1.New_LOAD(Archivi.ClGlobal.edificio,
                                              pGUID_UI_o_EDIFICIO_o_EI,
                                          Archivi.ClGlobal.prog,
                                          Archivi.ClGlobal.folderTemp,
                                          False, False, False,
                                         Scenario.GUID)
        CtrConfrontaIntervento1.Diagnosi = pDiagnosi
        ' Details are available only when at least one intervention is listed.
        btnDetails.Enabled = ListView1.Items.Count > 0

        Aggiorna()

        MostraSelezione()

        ' Resetting the flags last means the control counts as unmodified after every Mostra.
        ' Callers that change data set pModificato themselves after calling Mostra.
        pEsci = False
        pModificato = False
    End Sub

    ''' <summary>
    ''' Returns False when a structure replacement with IdDopo = 0 clashes with another such entry
    ''' in the same category. The categories are 1 for windows, 2 for opaque elements (wall, roof,
    ''' floor, ceiling, door, roller box), 3 for structures toward the ground and 4 for thermal
    ''' bridges. For example, a new wall (2) against an existing roof (2) gives False and "una
    ''' copertura [...]", while a window (1) against a wall (2) is no clash. Any other kind of
    ''' intervention returns True at once.
    ''' </summary>
    Private Function ControllaDuplicazioni(nuovaSost As Archivi.Certificazione.Sostituzione, nNUOVA As Integer, ByRef stringaMSG As String) As Boolean
        On Error Resume Next
        ControllaDuplicazioni = True
        Dim codNuovo As Integer
        Dim codVecchio As Integer


        If nuovaSost.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA And nuovaSost.IdDopo = 0 Then
            Select Case nuovaSost.TipoStruttura
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                    codNuovo = 1
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                    codNuovo = 2
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                    codNuovo = 3
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                    codNuovo = 4
            End Select


            ' The entry at index nNUOVA is skipped so the new intervention, if it already sits in
            ' the list, is not compared with itself.
            For n As Integer = 0 To Scenario.Sostituzioni.Count - 1
                Dim Rs As Archivi.Certificazione.Sostituzione = Scenario.Sostituzioni(n)
                If n <> nNUOVA Then
                    If Rs.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA And Rs.IdDopo = 0 Then
                        Select Case Rs.TipoStruttura
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                codVecchio = 1
                                ' stringaMSG is overwritten for every structure examined, so even
                                ' when the result is True it may still hold the text of the last
                                ' one.
                                stringaMSG = "un elemento trasparente [" & Rs.DescPrima & "]."
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                                codVecchio = 2
                                stringaMSG = "una parete [" & Rs.DescPrima & "]."
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                                codVecchio = 2
                                stringaMSG = "una copertura [" & Rs.DescPrima & "]."
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                                codVecchio = 2
                                stringaMSG = "un pavimento [" & Rs.DescPrima & "]."
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                                codVecchio = 2
                                stringaMSG = "un soffitto [" & Rs.DescPrima & "]."
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                                codVecchio = 2
                                stringaMSG = "una porta [" & Rs.DescPrima & "]."
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                                codVecchio = 2
                                stringaMSG = "un cassonetto [" & Rs.DescPrima & "]."
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                                codVecchio = 3
                                stringaMSG = "una struttura verso il terreno [" & Rs.DescPrima & "]."
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                                codVecchio = 4
                                stringaMSG = "un ponte termico [" & Rs.DescPrima & "]."
                        End Select

                        If codNuovo = codVecchio Then
                            ControllaDuplicazioni = False
                            Exit For
                        End If

                    End If
                End If
            Next
        End If

    End Function

    ''' <summary>
    ''' Stretches the first column to fill the width left after the second column, the vertical
    ''' scrollbar and a 10 px margin. For example, a 600 px list with a 100 px second column and a
    ''' 17 px scrollbar gives 473 px. With fewer than two columns it does nothing.
    ''' </summary>
    Private Sub SistemaLColonne()
        On Error Resume Next


        If ListView1.Columns.Count < 2 Then Exit Sub

        ListView1.Columns(0).Width = ListView1.Width - ListView1.Columns(1).Width - SystemInformation.VerticalScrollBarWidth - 10

    End Sub

#End Region

End Class
