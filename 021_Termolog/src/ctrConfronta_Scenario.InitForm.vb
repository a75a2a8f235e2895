' Sets up and drives a control for building and comparing improvement scenarios. initForm must run
' first: it creates the hidden ctrSelezione panel, starts a new Scenario at REN1, and fills the
' replacement submenus from the building's existing-state plants, hydronic systems, air handling
' units and zones. Each menu entry is mirrored into ctrSelezione with the same text and Tag, so
' both lists offer the same choices. ctrSelezione_SottoScenarioSelezionato routes a choice from
' that panel to a Selezionato_* method according to REN type and replacement type. getCombo and
' setCombo convert between cmbREN positions and REN codes, and depend on the item order initForm
' creates.
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.ArchiviUI

Partial Public Class ctrConfronta_Scenario
    Inherits System.Windows.Forms.UserControl



#Region "Eventi"

    ''' <summary>
    ''' Receives the choice made in ctrSelezione. The dato value is the Tag that initForm attached
    ''' for that entry: a GUID string for generators, air handling units and zones, and a Tuple for
    ''' pumps. Replacement types not listed under REN3 or REN4 are ignored.
    ''' </summary>
    Private Sub ctrSelezione_SottoScenarioSelezionato(tipoScenario As Scenario.E_TIPO_REN, tipoSostituzione As Sostituzione.E_TIPO_SOSTITUZIONES, testo As String, dato As Object) Handles ctrSelezione.SottoScenarioSelezionato
        ' When a statement raises an error, such as a CStr that cannot convert dato, execution
        ' continues with the next statement and the handler exits without any report.
        On Error Resume Next
        Select Case tipoScenario

            Case Scenario.E_TIPO_REN.REN3
                Select Case tipoSostituzione
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        Selezionato_Sostituzione_Generazione_2014(CStr(dato))
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        ' REN3 and REN4 handle generators and air handling units in the same way.
                        ' For pumps they differ only in this last flag: True here, False under
                        ' REN4.
                        Selezionato_Sostituzione_Pompe(dato, testo, True)
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        Selezionato_Sostituzione_UTA(CStr(dato), testo)
                End Select
            Case Scenario.E_TIPO_REN.REN4
                Select Case tipoSostituzione
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        Selezionato_Sostituzione_Generazione_2014(CStr(dato))
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        Selezionato_Sostituzione_Pompe(dato, testo, False)
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        Selezionato_Sostituzione_UTA(CStr(dato), testo)
                End Select

            ' The dynamic scenario ignores tipoSostituzione. Every choice under it is treated as a
            ' zone schedule whose GUIDZona string arrived as dato.
            Case Scenario.E_TIPO_REN.DINAMICO

                Selezionato_Zona_Schedule(CStr(dato))

        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Adds a charging-point replacement to the current scenario and redraws the list with Mostra.
    ''' It then selects the last row, which is taken to be the replacement just appended, and sets
    ''' AggiungiElemento.
    ''' </summary>
    Private Sub ColonninaDiRicaricaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ColonninaDiRicaricaToolStripMenuItem.Click
        Dim sost As New Sostituzione
        sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
        Me.Scenario.Sostituzioni.Add(sost)
        Me.Mostra()
        Me.ListView1.Items(Me.ListView1.Items.Count - 1).Selected = True
        Me.AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Returns the REN code for the combo position: indexes 0 to 5 give 1 to 6, and index 6 gives
    ''' 9. Any other index gives 0, including -1 when nothing is selected. For example,
    ''' SelectedIndex 6 gives 9, and that position exists only when initForm added the dynamic item.
    ''' </summary>
    Public Function getCombo() As Integer
        Select Case cmbREN.SelectedIndex
            Case 0
                Return 1
            Case 1
                Return 2
            Case 2
                Return 3
            Case 3
                Return 4
            Case 4
                Return 5
            Case 5
                Return 6
            Case 6
                Return 9
            Case Else
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' Inverse of getCombo. Values other than 1 to 6 and 9, such as 0 or 7, leave the current
    ''' selection unchanged. A value of 9 needs the seventh item, which initForm adds only for
    ''' dynamic projects; without it, a ComboBox throws for index 6.
    ''' </summary>
    Public Sub setCombo(valore As Integer)
        Select Case valore
            Case 1
                cmbREN.SelectedIndex = 0
            Case 2
                cmbREN.SelectedIndex = 1
            Case 3
                cmbREN.SelectedIndex = 2
            Case 4
                cmbREN.SelectedIndex = 3
            Case 5
                cmbREN.SelectedIndex = 4
            Case 6
                cmbREN.SelectedIndex = 5
            Case 9
                cmbREN.SelectedIndex = 6

        End Select

    End Sub


    Private Sub initForm()
        ' Any failing statement is skipped and the rest of the setup still runs, so a missing
        ' resource or list does not stop the form from opening.
        On Error Resume Next
        ' The selection panel starts hidden. It fills PanelSostituzioni and is brought in front of
        ' that panel's other controls, so it covers them when shown.
        Me.ctrSelezione = New ctrConfronta_Selezione
        Me.ctrSelezione.Visible = False
        PanelSostituzioni.Controls.Add(ctrSelezione)
        Me.ctrSelezione.Dock = DockStyle.Fill
        Me.ctrSelezione.BringToFront()
        Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta

        Me.btnChiudiPannello.Image = Archivi.My.Resources.apriechiudi
        Me.btnAggiungiDa.Image = Archivi.My.Resources.nuovo_
        Me.btnDuplica.Image = Archivi.My.Resources.duplica_16
        Me.btnElimina.Image = Archivi.My.Resources.elimina_16
        Me.btnNuovo.Image = Archivi.My.Resources.nuovo_
        Me.btnDetails.Image = Archivi.My.Resources.edificio_16
        Me.btnOpzioni.Image = Archivi.My.Resources.opzioni_16
        Me.btnDuplica.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.btnElimina.DisplayStyle = ToolStripItemDisplayStyle.Image

        Me.btnAggiungiDa.ToolTipText = My.Resources.Aggiunge_un_intervento_copiand
        Me.btnDuplica.ToolTipText = My.Resources.Duplica_l_intervento_seleziona
        Me.btnNuovo.ToolTipText = My.Resources.Definisci_un_intervento
        Me.btnElimina.ToolTipText = My.Resources.Elimina_l_intervento_seleziona
        Me.BACSToolStripMenuItem.Image = Archivi.My.Resources.bacs_16

        Me.ColonninaDiRicaricaToolStripMenuItem.Image = Archivi.My.Resources.colonnina_16
        ' The new scenario refers to the unit, building or other element whose GUID the control
        ' holds. It starts as REN1, which matches setCombo(1) further down.
        Me.Scenario = New Scenario(Me.pGUID_UI_o_EDIFICIO_o_EI, ClGlobal.folderTemp)
        Me.Scenario.TipoDiIntervento = Scenario.E_TIPO_REN.REN1

        Me.Scenario.ScenarioScelto192_IncludiAPE90 = True

        Me.Label1.Image = Archivi.My.Resources.aggiungi_16

        Me.SplitContainerMain.Panel2Collapsed = True

        Me.SplitContainerMain.Panel2.Padding = New Padding(1)
        Me.btnElimina.Enabled = False
        Me.btnDuplica.Enabled = False
        Me.btnDuplica.Visible = False
        Me.SerraSolareToolStripMenuItem.Visible = False

        ' The submenus are emptied before the loops, so the lists are rebuilt rather than appended
        ' to.
        Me.SostituzioneDiGeneratoreCToolStripMenuItem.DropDownItems.Clear()
        Me.SostituzioneDiGeneratoreHToolStripMenuItem.DropDownItems.Clear()
        '//Ciclo su centrali per inserirle nei menu
        For i As Integer = 0 To CType(ClGlobal.edificio.CentraliTermiche, List(Of cl_CentraleTermica)).Count - 1
            ' Only plants in the existing state are offered for replacement. A hybrid plant that
            ' also serves cooling is left out of both menus.
            If ClGlobal.edificio.CentraliTermiche(i).Stato <> "STATODIFATTO" Then Continue For

            If ClGlobal.edificio.CentraliTermiche(i).Ibrida AndAlso ClGlobal.edificio.CentraliTermiche(i).Serve_C Then
                Continue For
            End If

            Dim mnuCicloCTW As New ToolStripMenuItem

            ' A hybrid plant is labelled with all its services from GetServiziCentraleIbrida; any
            ' other plant uses its single Servizio. Either way the text is "<services> - <Nome>".
            If ClGlobal.edificio.CentraliTermiche(i).Ibrida Then
                mnuCicloCTW.Text = String.Concat(ClGlobal.edificio.CentraliTermiche.GetServiziCentraleIbrida(ClGlobal.edificio.CentraliTermiche(i)).ToString, " - ", ClGlobal.edificio.CentraliTermiche(i).Nome)
            Else
                mnuCicloCTW.Text = String.Concat(ClGlobal.edificio.CentraliTermiche(i).Servizio.ToString, " - ", ClGlobal.edificio.CentraliTermiche(i).Nome)
            End If
            mnuCicloCTW.Tag = ClGlobal.edificio.CentraliTermiche(i).GUID
            mnuCicloCTW.Image = Archivi.My.Resources.generica_TV

            ' A plant serving heating or hot water goes to the H menu and the H list of
            ' ctrSelezione. Every other plant goes to the C side.
            If ClGlobal.edificio.CentraliTermiche(i).Serve_H OrElse ClGlobal.edificio.CentraliTermiche(i).Serve_W Then
                Me.SostituzioneDiGeneratoreHToolStripMenuItem.DropDownItems.Add(mnuCicloCTW)
                ctrSelezione.AddGeneratoreH(mnuCicloCTW.Text, mnuCicloCTW.Tag)
            Else
                Me.SostituzioneDiGeneratoreCToolStripMenuItem.DropDownItems.Add(mnuCicloCTW)

                ctrSelezione.AddGeneratoreC(mnuCicloCTW.Text, mnuCicloCTW.Tag)
            End If


            ' Removing the handler before adding it guarantees that the item has exactly one
            ' subscription to Cliccata_CT_Da_Sostituire.
            RemoveHandler mnuCicloCTW.Click, AddressOf Cliccata_CT_Da_Sostituire
            AddHandler mnuCicloCTW.Click, AddressOf Cliccata_CT_Da_Sostituire
        Next

        Me.SostituzionePompeCircolazioneCToolStripMenuItem.DropDownItems.Clear()
        Me.SostituzionePompeCircolazioneHToolStripMenuItem.DropDownItems.Clear()
        '//Ciclo sui sistemi per inserire le pompe di circolazione

        For Each si As cl_SistemaImpiantistico_C In CType(ClGlobal.edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO"), List(Of cl_SistemaImpiantistico_C))
            ' Only hydronic systems have a pump entry. The Tag packs the system GUID, the speed
            ' type and the distribution value into one Tuple, which later reaches
            ' Selezionato_Sostituzione_Pompe as dato.
            If si.IsIdronico = True Then
                Dim pompaC As New ToolStripMenuItem
                pompaC.Text = si.Nome
                pompaC.Tag = New Tuple(Of String, Int32, Double)(si.GUID, si.DistribuzioneIdronica.cmbTipoVelocita, si.DistribuzioneIdronica.PA_SistemaDistribuzione)
                pompaC.Image = Archivi.My.Resources.generica_TV
                Me.SostituzionePompeCircolazioneCToolStripMenuItem.DropDownItems.Add(pompaC)
                ctrSelezione.AddPompaC(pompaC.Text, pompaC.Tag)

                RemoveHandler pompaC.Click, AddressOf Cliccata_PC_Da_Sostituire
                AddHandler pompaC.Click, AddressOf Cliccata_PC_Da_Sostituire
            End If
        Next

        ' Heating systems follow the same rules as cooling systems, and both use the same click
        ' handler, Cliccata_PC_Da_Sostituire.
        For Each si As cl_SistemaImpiantistico_H In CType(ClGlobal.edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO"), List(Of cl_SistemaImpiantistico_H))
            If si.IsIdronico = True Then
                Dim pompaH As New ToolStripMenuItem
                pompaH.Text = si.Nome
                pompaH.Tag = New Tuple(Of String, Int32, Double)(si.GUID, si.DistribuzioneIdronica.cmbTipoVelocita, si.DistribuzioneIdronica.PA_SistemaDistribuzione)
                pompaH.Image = Archivi.My.Resources.generica_TV
                Me.SostituzionePompeCircolazioneHToolStripMenuItem.DropDownItems.Add(pompaH)

                ctrSelezione.AddPompaH(pompaH.Text, pompaH.Tag)

                RemoveHandler pompaH.Click, AddressOf Cliccata_PC_Da_Sostituire
                AddHandler pompaH.Click, AddressOf Cliccata_PC_Da_Sostituire
            End If
        Next

        Me.SostituzioneUTACToolStripMenuItem.DropDownItems.Clear()
        Me.SostituzioneUTAHToolStripMenuItem.DropDownItems.Clear()

        '//Caricamento dell'UTA che si puo' sostituire
        For Each si As cl_UTA In CType(ClGlobal.edificio.Get_UTA_Attive("STATODIFATTO"), List(Of cl_UTA))
            Dim miaUTA As New ToolStripMenuItem
            miaUTA.Text = si.Nome
            miaUTA.Tag = si.GUID
            miaUTA.Image = Archivi.My.Resources.generica_TV


            ' Units serving H or HC go to the heating menu and units serving C to the cooling
            ' menu. A unit with any other service is added to neither menu, although it still gets
            ' a click handler.
            Select Case si.Servizio
                Case cl_UTA.E_SERVIZIO_UTA.HC, cl_UTA.E_SERVIZIO_UTA.H
                    Me.SostituzioneUTAHToolStripMenuItem.DropDownItems.Add(miaUTA)
                    ctrSelezione.AddUtaH(miaUTA.Text, miaUTA.Tag)
                Case cl_UTA.E_SERVIZIO_UTA.C
                    Me.SostituzioneUTACToolStripMenuItem.DropDownItems.Add(miaUTA)
                    ctrSelezione.AddUtaC(miaUTA.Text, miaUTA.Tag)
            End Select

            RemoveHandler miaUTA.Click, AddressOf Cliccata_UTA_Da_Sostituire
            AddHandler miaUTA.Click, AddressOf Cliccata_UTA_Da_Sostituire

        Next

        Me.ProfiloDusoOrarioToolStripMenuItem.DropDownItems.Clear()
        For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            ' Zones are read with 1-based indexes up to gb_numZone. When the control's GUID is not
            ' the building GUID, a zone is kept only if its GUIDUI_ZR equals that GUID. When it is
            ' the building GUID, every zone is kept.
            Dim si As clProprietaProgetto.TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
            '//Carico solo gli schedule dei sistemi associati al sistema di riferimento RIGUARDA ANCHE UI!!!
            If ClGlobal.edificio.GUID <> Me.pGUID_UI_o_EDIFICIO_o_EI AndAlso si.GUIDUI_ZR <> Me.pGUID_UI_o_EDIFICIO_o_EI Then Continue For


            Dim miaZonaSchedule As New ToolStripMenuItem
            miaZonaSchedule.Text = si.Nome
            ' The zone GUID stored here comes back as dato in the dynamic branch of
            ' ctrSelezione_SottoScenarioSelezionato.
            miaZonaSchedule.Tag = si.GUIDZona
            miaZonaSchedule.Image = Archivi.My.Resources.generica_TV
            Me.ProfiloDusoOrarioToolStripMenuItem.DropDownItems.Add(miaZonaSchedule)

            ctrSelezione.AddZonaSchedule(miaZonaSchedule.Text, miaZonaSchedule.Tag)

            RemoveHandler miaZonaSchedule.Click, AddressOf Cliccata_ZONA_Schedule
            AddHandler miaZonaSchedule.Click, AddressOf Cliccata_ZONA_Schedule

        Next


        ' The "REN n: " prefixes appear only in certification-only projects that are not
        ' SuperBonus. In every other case the prefix is an empty string and only the resource text
        ' shows.
        Dim ren_solo_certificazione = ClGlobal.prog.SoloCERTIFICAZIONE AndAlso (Not ClGlobal.prog.SuperBonus)

        Dim REN1 = CStr(IIf(ren_solo_certificazione, "REN 1: ", ""))
        Dim REN2 = CStr(IIf(ren_solo_certificazione, "REN 2: ", ""))
        Dim REN3 = CStr(IIf(ren_solo_certificazione, "REN 3: ", ""))
        Dim REN4 = CStr(IIf(ren_solo_certificazione, "REN 4: ", ""))
        Dim REN5 = CStr(IIf(ren_solo_certificazione, "REN 5: ", ""))
        Dim REN6 = CStr(IIf(ren_solo_certificazione, "REN 6: ", ""))


        ' The order of these items defines indexes 0 to 5, which getCombo and setCombo map to
        ' codes 1 to 6.
        cmbREN.Items.Add(REN1 & My.Resources.confronta_ren1)
        cmbREN.Items.Add(REN2 & My.Resources.confronta_ren2)
        cmbREN.Items.Add(REN3 & My.Resources.confronta_ren3)
        cmbREN.Items.Add(REN4 & My.Resources.confronta_ren4)
        cmbREN.Items.Add(REN5 & My.Resources.confronta_ren5)
        cmbREN.Items.Add(REN6 & My.Resources.confronta_ren6)

        ' The seventh item, index 6 and code 9, exists only in dynamic projects.
        If ClGlobal.prog.isDinamico Then cmbREN.Items.Add(My.Resources.confronta_ren9)

        ' This call must come after the items are added, because setCombo(1) selects index 0.
        Me.setCombo(1)

        chkScenarioScelto192_IncludiAPE90.Text = My.Resources.Includi_nel_certificato
        ToolTip1.SetToolTip(chkScenarioScelto192_IncludiAPE90, My.Resources.Clicca_per_includere_questo_sc)
        chkRistrImportante90.Visible = Not ClGlobal.prog.SuperBonus
        chkScenarioScelto192_IncludiAPE90.Visible = Not ClGlobal.prog.SuperBonus
        ' ctrSelezione is indexed by REN type and replacement type to show or hide a single entry,
        ' and Pannello shows or hides a whole REN panel. Each menu item toggled here is paired
        ' with its matching ctrSelezione entry so both views offer the same options.
        ctrSelezione(Scenario.E_TIPO_REN.REN1, Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE).Visible = Strumenti.Programma.isLogical
        Me.ProfiloDusoOrarioToolStripMenuItem.Visible = ClGlobal.prog.isDinamico
        Me.ctrSelezione.Pannello(Scenario.E_TIPO_REN.DINAMICO).Visible = ClGlobal.prog.isDinamico
        ' Mechanical ventilation is hidden both in dynamic projects and when IsLombardia is set,
        ' and the same condition is applied to the panel entry below.
        Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Visible = Not ClGlobal.prog.isDinamico AndAlso Not ClGlobal.prog.IsLombardia

        ctrSelezione(Scenario.E_TIPO_REN.REN5, Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA).Visible = (Not ClGlobal.prog.isDinamico AndAlso Not ClGlobal.prog.IsLombardia)
        Me.BACSToolStripMenuItem.Visible = Not ClGlobal.prog.IsLombardia
        ctrSelezione(Scenario.E_TIPO_REN.REN5, Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.Relamping).Visible = Not ClGlobal.prog.IsLombardia
        Me.ColonninaDiRicaricaToolStripMenuItem.Visible = ClGlobal.prog.SuperBonus
        ctrSelezione(Scenario.E_TIPO_REN.REN5, Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA).Visible = ClGlobal.prog.SuperBonus
        ' The PROGETTO panel appears only when SuperBonusCertificatore is set. Its variant entry
        ' is hidden when the building's heating is centralized.
        Me.ctrSelezione.Pannello(Scenario.E_TIPO_REN.PROGETTO).Visible = ClGlobal.prog.SuperBonusCertificatore
        ctrSelezione(Scenario.E_TIPO_REN.PROGETTO, Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE).Visible = Not ClGlobal.edificio.CENTRALIZZATO_Riscaldamento

        ' These replacement menus are shown whatever the project flags are.
        SostituzionePompeCircolazioneCToolStripMenuItem.Visible = True
        SostituzionePompeCircolazioneHToolStripMenuItem.Visible = True
        PellicoleSolariToolStripMenuItem.Visible = True
        SchermatureMobiliToolStripMenuItem.Visible = True
        ChiusureOscurantiToolStripMenuItem.Visible = True
        SostituzioneUTACToolStripMenuItem.Visible = True
        SostituzioneUTAHToolStripMenuItem.Visible = True

        ContabilizzazioneToolStripMenuItem.Visible = True

        ' BeginUpdate and EndUpdate batch the changes, so the list redraws once at the end rather
        ' than after each group.
        Me.ListView1.BeginUpdate()
        Me.ListView1.GridLines = False
        Me.ListView1.ShowGroups = True
        ' The second column, usually a numeric value, is right-aligned. This assumes ListView1
        ' already has at least two columns.
        Me.ListView1.Columns(1).TextAlign = HorizontalAlignment.Right
        Me.ListView1.Columns(1).Width = 75
        Me.ListView1.Groups.Clear()
        ' Each group has a short key, such as "S" or "PS", and the header text shown above its
        ' rows.
        Me.ListView1.Groups.Add(New ListViewGroup("I", "Involucro"))
        Me.ListView1.Groups.Add(New ListViewGroup("S", "Sostituzione di generatore"))
        Me.ListView1.Groups.Add(New ListViewGroup("R", "Regolatore di zona"))
        Me.ListView1.Groups.Add(New ListViewGroup("E", "Eliminazione di serre solari"))
        Me.ListView1.Groups.Add(New ListViewGroup("P", "Installazione di pannelli solari"))
        Me.ListView1.Groups.Add(New ListViewGroup("V", "Ventilazione meccanica"))
        Me.ListView1.Groups.Add(New ListViewGroup("L", "Relamping"))
        Me.ListView1.Groups.Add(New ListViewGroup("D", "Profilo d'uso"))
        Me.ListView1.Groups.Add(New ListViewGroup("C", "Sostituzione pompe di circolazione"))
        Me.ListView1.Groups.Add(New ListViewGroup("PS", "Installazione pellicole solari"))
        Me.ListView1.Groups.Add(New ListViewGroup("SM", "Sostituzione schermature mobili"))
        Me.ListView1.Groups.Add(New ListViewGroup("SC", "Installazione sistema di contabilizzazione"))
        Me.ListView1.Groups.Add(New ListViewGroup("U", "Sostituzione della UTA"))
        Me.ListView1.Groups.Add(New ListViewGroup("B", "Sistemi BACS"))

        Me.ListView1.HideSelection = False
        Me.ListView1.LabelWrap = False
        Me.ListView1.ShowItemToolTips = True
        Me.ListView1.EndUpdate()


        ' These images are appended after any images already in ImageList1, so their indexes
        ' follow the existing ones in this order.
        Me.ImageList1.Images.Add(Archivi.My.Resources.bacs_16)
        Me.ImageList1.Images.Add(Archivi.My.Resources.colonnina_16)
        Me.ImageList1.Images.Add(My.Resources.chiusure_oscuranti_16)

    End Sub

End Class
