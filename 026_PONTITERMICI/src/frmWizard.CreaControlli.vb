' Builds the thermal-bridge wizard's page controls on demand and configures the wizard itself.
' Each creaControllo_ method creates its user control only while the field is Nothing, docks it to
' fill one wizard page, copies shared form state (location data, nomeDB, ProgettoCorrente,
' leOpache, iMateriali) into it and usually calls New_Load. Later calls reuse the existing
' instance, so values copied at creation are not refreshed by calling again. initForm sets page
' titles, descriptions and tooltips and leaves only the first two pages in the wizard, and
' ricaricamaterialistd pushes reloaded default materials into whichever controls already exist.
' Every method runs under On Error Resume Next, so a failing statement is skipped and execution
' continues with the next one.
Imports TERMOLOG.Archivi

Partial Public Class frmWizard
    Inherits RensaTra.LogicalForm


    ''' <summary>
    ''' Reloads the default materials, then refreshes the material lists only on controls that have
    ''' already been created; any control still Nothing is skipped.
    ''' </summary>
    Private Sub ricaricamaterialistd()
        On Error Resume Next

        ' Runs before the Mostra calls below, which all read iMateriali; an exception here does
        ' not stop those calls, because of On Error Resume Next.
        frmMain.CaricaDefaultMateriali()

        ' The doubled parentheses in ((iMateriali)) turn the argument into an expression, so a
        ' ByRef parameter would receive a copy, while the single-parenthesis calls pass the
        ' variable itself. The seven lists match those loaded in creaControllo_Serramento, without
        ' MostraVetri.
        If IsNothing(ctrWizard_Serramento1) = False Then
            ctrWizard_Serramento1.MostraMaterialiTrave(iMateriali)
            ctrWizard_Serramento1.MostraMaterialiAria((iMateriali))
            ctrWizard_Serramento1.MostraMaterialiSoglia((iMateriali))
            ctrWizard_Serramento1.MostraMaterialiTelaio(iMateriali)
            ctrWizard_Serramento1.MostraIsolanti((iMateriali))
            ctrWizard_Serramento1.MostraIsolantiCassonetto((iMateriali))
            ctrWizard_Serramento1.MostraMaterialiCassonetto((iMateriali))
        End If

        If IsNothing(ctrWizard_Isolamento1) = False Then
            ctrWizard_Isolamento1.MostraMaterialiIsolamento(iMateriali)
        End If

        If IsNothing(ctrWizard_Copertura1) = False Then
            ctrWizard_Copertura1.MostraMaterialiTrave(iMateriali)
        End If

        ' Pillar page needs two lists: internal plaster and pillar material.
        If IsNothing(ctrWizard_Pilastro1) = False Then
            ctrWizard_Pilastro1.MostraMaterialiIntonacoInterno(iMateriali)
            ctrWizard_Pilastro1.MostraMaterialiPilastro(iMateriali)
        End If

        If IsNothing(ctrWizard_Terreno1) = False Then
            ctrWizard_Terreno1.MostraMaterialiAria((iMateriali))
            ctrWizard_Terreno1.MostraMaterialiFondazioneMagrone(iMateriali)
            ctrWizard_Terreno1.MostraMaterialiTerreno(iMateriali)
        End If
        If IsNothing(ctrWizard_Trave1) = False Then
            ctrWizard_Trave1.MostraMaterialiTrave(iMateriali)
        End If

    End Sub

    ''' <summary>
    ''' Creates the boundary-conditions control once; the location and start-mode values are
    ''' assigned after the control is added to WizardPageCC and before New_Load, so they are already
    ''' set when New_Load runs.
    ''' </summary>
    Private Sub creaControllo_CC()
        On Error Resume Next
        If IsNothing(ctrWizard_cc1) Then
            ctrWizard_cc1 = New ctrWizard_cc()

            ' Forces the control's handle to be created before it is docked, added to the page and
            ' loaded; the other creaControllo_ methods follow the same order.
            ctrWizard_cc1.CreateControl()
            ctrWizard_cc1.Dock = DockStyle.Fill
            WizardPageCC.Controls.Add(ctrWizard_cc1)
            ctrWizard_cc1.Comune = Comune
            ctrWizard_cc1.CAP = CAP
            ctrWizard_cc1.Provincia = Provincia
            ctrWizard_cc1.DatiClimaticiProvincia = DatiClimaticiProvincia
            ctrWizard_cc1.AvviatoDaProgettistaOCertificatore = AvviatoDaProgettistaOCertificatore
            ' Runs only on first creation; calling this method again after Comune, CAP or
            ' Provincia change does not pass the new values to the control.
            ctrWizard_cc1.New_Load()

        End If
    End Sub

    Private Sub creaControllo_Descrizione()
        On Error Resume Next
        If IsNothing(ctrWizard_Descrizione1) Then
            ctrWizard_Descrizione1 = New ctrWizard_Descrizione()

            ctrWizard_Descrizione1.CreateControl()
            ctrWizard_Descrizione1.Dock = DockStyle.Fill
            WizardPageNote.Controls.Add(ctrWizard_Descrizione1)
            ctrWizard_Descrizione1.New_Load()

        End If

        ' Runs on every call, even when the control already exists: the name box is enabled only
        ' when AvviatoDaProgettistaOCertificatore is False. If creation failed and the field is
        ' still Nothing, the resulting error is skipped by On Error Resume Next.
        ctrWizard_Descrizione1.txtNome.Enabled = AvviatoDaProgettistaOCertificatore = False
    End Sub

    Private Sub creaControllo_Isolamento()
        On Error Resume Next
        If IsNothing(ctrWizard_Isolamento1) Then
            ctrWizard_Isolamento1 = New ctrWizard_Isolamento()
            ctrWizard_Isolamento1.CreateControl()
            ctrWizard_Isolamento1.Dock = DockStyle.Fill
            WizardPageIsolamentoStruttura.Controls.Add(ctrWizard_Isolamento1)
            ctrWizard_Isolamento1.New_Load()

        End If

    End Sub
    Private Sub creaControllo_Balcone()
        On Error Resume Next
        If IsNothing(ctrWizard_Balcone1) Then
            ctrWizard_Balcone1 = New ctrWizard_Balcone()
            ctrWizard_Balcone1.CreateControl()
            ctrWizard_Balcone1.Dock = DockStyle.Fill
            WizardPageBalcone.Controls.Add(ctrWizard_Balcone1)
            ' ProgettoCorrente and nomeDB are assigned before New_Load so that they are available
            ' when it runs.
            ctrWizard_Balcone1.ProgettoCorrente = ProgettoCorrente
            ctrWizard_Balcone1.nomeDB = nomeDB
            ctrWizard_Balcone1.New_Load()
        End If

    End Sub

    Private Sub creaControllo_Copertura()
        On Error Resume Next
        If IsNothing(ctrWizard_Copertura1) Then
            ctrWizard_Copertura1 = New ctrWizard_Copertura()
            ctrWizard_Copertura1.CreateControl()
            ctrWizard_Copertura1.Dock = DockStyle.Fill
            WizardPageCopertura.Controls.Add(ctrWizard_Copertura1)
            ctrWizard_Copertura1.nomeDB = nomeDB
            ctrWizard_Copertura1.New_Load()
        End If

    End Sub


    ''' <summary>
    ''' Pillar and beam controls share WizardPageDimensioniStruttura, both docked Fill.
    ''' </summary>
    Private Sub creaControllo_Pilastro()
        On Error Resume Next
        If IsNothing(ctrWizard_Pilastro1) Then
            ctrWizard_Pilastro1 = New ctrWizard_Pilastro()
            ctrWizard_Pilastro1.CreateControl()
            ctrWizard_Pilastro1.Dock = DockStyle.Fill
            WizardPageDimensioniStruttura.Controls.Add(ctrWizard_Pilastro1)
            ctrWizard_Pilastro1.New_Load()

        End If
        ' Called on every invocation, not just on creation: because both dimension controls fill
        ' the same page, bringing this one to the front is what makes it the visible one.
        ctrWizard_Pilastro1.BringToFront()

    End Sub

    Private Sub creaControllo_Trave()
        On Error Resume Next
        If IsNothing(ctrWizard_Trave1) Then
            ctrWizard_Trave1 = New ctrWizard_Trave()
            ctrWizard_Trave1.CreateControl()
            ctrWizard_Trave1.Dock = DockStyle.Fill
            WizardPageDimensioniStruttura.Controls.Add(ctrWizard_Trave1)
            ctrWizard_Trave1.New_Load()

        End If
        ' Same as for the pillar: the beam control is raised above the pillar control on the
        ' shared page each time this method is called.
        ctrWizard_Trave1.BringToFront()

    End Sub

    Private Sub creaControllo_ZNR()
        On Error Resume Next
        If IsNothing(ctrWizard_ZNR1) Then
            ctrWizard_ZNR1 = New ctrWizard_ZNR()
            ctrWizard_ZNR1.CreateControl()
            ctrWizard_ZNR1.Dock = DockStyle.Fill
            WizardPageZNR.Controls.Add(ctrWizard_ZNR1)
            ctrWizard_ZNR1.New_Load()

        End If
    End Sub

    ''' <summary>
    ''' Unlike most creators, this one passes no data and does not call New_Load.
    ''' </summary>
    Private Sub creaControllo_Angolo()
        On Error Resume Next
        If IsNothing(ctrWizard_Angolo1) Then
            ctrWizard_Angolo1 = New ctrWizard_Angolo()
            ctrWizard_Angolo1.CreateControl()
            ctrWizard_Angolo1.Dock = DockStyle.Fill
            WizardPageAngolo.Controls.Add(ctrWizard_Angolo1)
        End If
    End Sub

    ''' <summary>
    ''' Only nomeDB is passed, after the control is already on the page, and New_Load is not called
    ''' here.
    ''' </summary>
    Private Sub creaControllo_CoperturaPiana()
        On Error Resume Next
        If IsNothing(ctrWizard_CoperturaPiana1) Then
            ctrWizard_CoperturaPiana1 = New ctrWizard_CoperturaPiana()
            ctrWizard_CoperturaPiana1.CreateControl()
            ctrWizard_CoperturaPiana1.Dock = DockStyle.Fill
            WizardPageCoperturaPiana.Controls.Add(ctrWizard_CoperturaPiana1)
            ctrWizard_CoperturaPiana1.nomeDB = nomeDB
        End If
    End Sub

    ''' <summary>
    ''' Adds the window-type choice control with no data and no New_Load call.
    ''' </summary>
    Private Sub creaControllo_TipoSerramento()
        On Error Resume Next
        If IsNothing(ctrWizard_TipoSerramento1) Then
            ctrWizard_TipoSerramento1 = New ctrWizard_TipoSerramento()
            ctrWizard_TipoSerramento1.CreateControl()
            ctrWizard_TipoSerramento1.Dock = DockStyle.Fill
            WizardPageSerramentoScelta.Controls.Add(ctrWizard_TipoSerramento1)
        End If
    End Sub

    Private Sub creaControllo_Terreno()
        On Error Resume Next
        If IsNothing(ctrWizard_Terreno1) Then
            ctrWizard_Terreno1 = New ctrWizard_Terreno()
            ctrWizard_Terreno1.CreateControl()
            ctrWizard_Terreno1.Dock = DockStyle.Fill
            WizardPageTerreno.Controls.Add(ctrWizard_Terreno1)
            ' nomeDB must be set before New_Load, as in the balcony and roof creators.
            ctrWizard_Terreno1.nomeDB = nomeDB
            ctrWizard_Terreno1.New_Load()
        End If
    End Sub


    Private Sub creaControllo_Serramento()
        On Error Resume Next
        If IsNothing(ctrWizard_Serramento1) Then
            ctrWizard_Serramento1 = New ctrWizard_Serramento()
            ctrWizard_Serramento1.CreateControl()
            ctrWizard_Serramento1.Dock = DockStyle.Fill
            WizardPageSerramento.Controls.Add(ctrWizard_Serramento1)

            ' leOpache and nomeDB are handed over before New_Load; the glass list and the seven
            ' material lists are filled only after loading.
            ctrWizard_Serramento1.pOpache = leOpache
            ctrWizard_Serramento1.nomeDB = nomeDB
            ctrWizard_Serramento1.New_Load()

            ctrWizard_Serramento1.MostraVetri()
            ctrWizard_Serramento1.MostraMaterialiTrave(iMateriali)
            ctrWizard_Serramento1.MostraMaterialiAria(iMateriali)
            ctrWizard_Serramento1.MostraMaterialiSoglia(iMateriali)
            ctrWizard_Serramento1.MostraMaterialiTelaio(iMateriali)
            ctrWizard_Serramento1.MostraIsolanti(iMateriali)
            ctrWizard_Serramento1.MostraIsolantiCassonetto(iMateriali)
            ctrWizard_Serramento1.MostraMaterialiCassonetto(iMateriali)

        End If
    End Sub

    ''' <summary>
    ''' Prepares the wizard: wait state, main structure control, page texts, tooltips and the
    ''' initial page list.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        ' The wait cursor and PanelWait stay on when this method ends, and Wizard1 stays disabled.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        PanelWait.Visible = True : PanelWait.BringToFront()


        ' Created without the IsNothing check used by the creaControllo_ methods, so each call
        ' adds a new instance to WizardPageStrutturaPrincipale.
        ctrWizard_Strutture1 = New ctrWizard_Strutture()
        ctrWizard_Strutture1.CreateControl()
        ctrWizard_Strutture1.Dock = DockStyle.Fill
        WizardPageStrutturaPrincipale.Controls.Add(ctrWizard_Strutture1)

        Wizard1.Enabled = False

        Wizard1.HeaderImage = My.Resources.Wizard_ponti_24
        Wizard1.HeaderImageVisible = False

        WizardPageArchetipi.PageTitle = My.Resources.TIPOLOGIA_DI_PONTE_TERMICO
        WizardPageArchetipi.PageDescription = My.Resources.Seleziona_la_tipologia_del_pon

        WizardPageStrutturaPrincipale.PageTitle = My.Resources.STRUTTURA
        WizardPageStrutturaPrincipale.PageDescription = My.Resources.Seleziona_la_struttura_oppure_

        WizardPageCC.PageTitle = My.Resources.CONDIZIONI_AL_CONTORNO0
        WizardPageCC.PageDescription = My.Resources.Imposta_le_condizioni_al_conto

        WizardPageNote.PageTitle = My.Resources.DESCRIZIONE
        WizardPageNote.PageDescription = My.Resources.Digita_la_descrizione_del_pont

        ' The title always reads PILASTRO here, even though creaControllo_Trave also places the
        ' beam control on this page.
        WizardPageDimensioniStruttura.PageTitle = My.Resources.PILASTRO
        WizardPageDimensioniStruttura.PageDescription = My.Resources.Digita_i_parametri_che_identif

        WizardPageIsolamentoStruttura.PageTitle = My.Resources.ISOLAMENTO_PILASTRO
        WizardPageIsolamentoStruttura.PageDescription = My.Resources.Digita_i_parametri_dell_isolam

        WizardPageBalcone.PageTitle = My.Resources.BALCONE
        WizardPageBalcone.PageDescription = My.Resources.Seleziona_la_struttura_che_des

        WizardPageSerramento.PageTitle = My.Resources.SERRAMENTO
        WizardPageSerramento.PageDescription = My.Resources.Indica_la_geometria_del_telaio

        WizardPageCopertura.PageTitle = My.Resources.COPERTURA
        WizardPageCopertura.PageDescription = My.Resources.Indica_la_dimensione_della_men

        WizardPageTerreno.PageTitle = My.Resources.TERRENO
        WizardPageTerreno.PageDescription = My.Resources.Indica_la_dimensione_della_men0
        ' Resource names such as String26 are used as they stand; their texts are not shown.
        WizardPageAngolo.PageTitle = My.Resources.String26
        WizardPageAngolo.PageDescription = My.Resources.String27
        WizardPageCoperturaPiana.PageTitle = My.Resources.COPERTURA
        WizardPageCoperturaPiana.PageDescription = My.Resources.String25
        WizardPageSerramentoScelta.PageTitle = My.Resources.SERRAMENTO
        WizardPageSerramentoScelta.PageDescription = My.Resources.String29

        btnPareteDiversa.Tooltip = My.Resources.parete12
        btnAngoloDiverso.Tooltip = My.Resources.angolo12
        btnPareteConPilastro.Tooltip = My.Resources.Parete_con_pilastro
        btnAngoloSporgente.Tooltip = My.Resources.Angoli_sporgenti_con_e_senza_p

        btnCompluvioDispluvio.Tooltip = My.Resources.Compluvio_o_displuvio

        btnSolaioBalcone.Tooltip = My.Resources.Parete_balcone
        ' Both buttons use the same tooltip resource, Parete_balcone.
        btnPareteCoperturaPiana.Tooltip = My.Resources.Parete_balcone
        btnPareteConSolaio.Tooltip = My.Resources.Parete_pavimento
        btnPareteSerramento.Tooltip = My.Resources.Parete_serramento
        btnPareteCopertura.Tooltip = My.Resources.Parete_con_copertura
        btnPavimentoSuTerreno.Tooltip = My.Resources.Parete_con_pavimento_su_terren
        btnPareteInterna.Tooltip = My.Resources.Parete_interna_con_parete_este

        ' Clearing first means only the archetype and main-structure pages are in the wizard
        ' afterwards; the other pages are configured above but are not in the page list at this
        ' point.
        Wizard1.WizardPages.Clear()
        Wizard1.WizardPages.Add(WizardPageArchetipi)
        Wizard1.WizardPages.Add(WizardPageStrutturaPrincipale)

        btnVelux.Enabled = True

    End Sub

End Class
