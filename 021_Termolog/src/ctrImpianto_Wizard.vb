' A user control that hosts a wizard for defining the heating, domestic hot water and cooling
' plant of the building held in ClGlobal. It works with four child controls: H1 and H2 for
' heating, W1 for hot water and C1 for cooling. New_Load builds the page list from the project
' flags and hands the same generator collection to all four children. The Next and Finish handlers
' validate each child, and when the user leaves the first heating page they copy H1's reversible
' heat pump choices into C1. Registra first strips the existing plant through CancellaTutto and
' then registers the children in a fixed order, so later children can read the GUIDs that earlier
' ones produced.
Imports System.ComponentModel
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio
Imports Termolog.Strumenti
Public Class ctrImpianto_Wizard

    ''' <summary>
    ''' When True, CancellaTutto keeps the REN3 scenarios of the building and of its units instead
    ''' of deleting them.
    ''' </summary>
    Public Property NonEliminareInterventi As Boolean
    Public Property NoOpzioni As Boolean
    ''' <summary>
    ''' When True, New_Load leaves out the welcome page WizardPage5, so this must be set before
    ''' New_Load is called.
    ''' </summary>
    Public senzaWelcome As Boolean

    ''' <summary>
    ''' Raised from the wizard-level help button with this control as sender; Shadows hides any
    ''' inherited member named Help.
    ''' </summary>
    Public Shadows Event Help(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised only after the Finish checks pass; nothing in this control calls Registra in
    ''' response, so the listener decides what to do next.
    ''' </summary>
    Public Event Crea()
    Public Event Annulla()

    ''' <summary>
    ''' Raised when LinkLabel1 is clicked.
    ''' </summary>
    Public Event AnnullaEAvviaAltroWizard()

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' initForm runs after InitializeComponent because it writes to designer-created controls.
        initForm()
    End Sub


    ''' <summary>
    ''' Loads the saved preferred-generators flag into chkPreferiti and builds each page title from
    ''' whether the service is centralized in the current building.
    ''' </summary>
    Private Sub initForm()

        ' With Resume Next, a failing line (for example one that reads ClGlobal.edificio while it
        ' is Nothing) is skipped and the remaining titles are still set.
        On Error Resume Next
        ' Tag "A" makes chkPreferiti_CheckedChanged exit early, so setting Checked here does not
        ' save the preference again or reload generators; the Tag is cleared afterwards so user
        ' clicks do both.
        Me.chkPreferiti.Tag = "A"
        Me.chkPreferiti.Checked = Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti
        Me.chkPreferiti.Tag = ""

        ' IIf picks the title suffix from CENTRALIZZATO_Riscaldamento; both resource strings are
        ' evaluated either way, which is harmless here.
        Me.WizardPage1.PageTitle = My.Resources.Resources.RISCALDAMENTO1 & IIf(ClGlobal.edificio.CENTRALIZZATO_Riscaldamento, My.Resources.Resources._centralizzato, My.Resources.Resources._unità_termoautonome)
        Me.WizardPage1.PageDescription = My.Resources.Resources.Definisci_l_impianto_di_riscal
        Me.WizardPage2.PageTitle = My.Resources.Resources.RISCALDAMENTO1 & IIf(ClGlobal.edificio.CENTRALIZZATO_Riscaldamento, My.Resources.Resources._centralizzato, My.Resources.Resources._unità_termoautonome)
        Me.WizardPage2.PageDescription = My.Resources.Resources.Definisci_un_ulteriore_impiant
        Me.WizardPage3.PageTitle = My.Resources.Resources.ACQUA_CALDA_SANITARIA0 & IIf(ClGlobal.edificio.CENTRALIZZATO_ACS, My.Resources.Resources._centralizzata, My.Resources.Resources._unità_termoautonome)
        Me.WizardPage3.PageDescription = My.Resources.Resources.Definisci_l_impianto_di_produz
        Me.WizardPage4.PageTitle = My.Resources.Resources.RAFFRESCAMENTO1 & IIf(ClGlobal.edificio.CENTRALIZZATO_Raffrescamento, My.Resources.Resources._centralizzato, My.Resources.Resources._unità_termoautonome)
        Me.WizardPage4.PageDescription = My.Resources.Resources.Definisci_l_impianto_di_raffre


    End Sub

    ''' <summary>
    ''' Rebuilds the page list from scratch, so calling this again does not duplicate pages; it
    ''' reads ClGlobal.prog and ClGlobal.edificio, which must already be set.
    ''' </summary>
    Sub New_Load()
        On Error Resume Next
        Me.Wizard1.WizardPages.Clear()

        If Not senzaWelcome Then Me.Wizard1.WizardPages.Add(WizardPage5)

        ' A service the project marks as absent gets no page; for heating this also drops the
        ' second heating page.
        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
            Me.Wizard1.WizardPages.Add(WizardPage1)
            ' The second heating page appears when there is more than one zone or more than one
            ' unit; e.g. 1 zone and 3 units adds it. Or evaluates both operands.
            If ClGlobal.prog.IstanzaProprieta.gb_numZone > 1 Or ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
                Me.Wizard1.WizardPages.Add(WizardPage2)
            End If
        End If

        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then Me.Wizard1.WizardPages.Add(WizardPage3)

        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then Me.Wizard1.WizardPages.Add(WizardPage4)

        ' The collection is loaded once, filtered by the saved preferred-only setting, and the
        ' same instance is assigned to all four children.
        Dim generatori As New Archivi.Elementi.clCollezioneGeneratori
        generatori.retrieveFromDBFastWizard(Programma.Nome_db, True, Programma.Get_WizardSoloGeneratoriPreferiti())
        Me.CtrImpianto_Wizard_H1.Generatori = generatori
        Me.CtrImpianto_Wizard_H2.Generatori = generatori
        Me.CtrImpianto_Wizard_W1.Generatori = generatori
        Me.CtrImpianto_Wizard_C1.Generatori = generatori
        ' H2 is restricted to heating and never offers reversible heat pump mode; H1 offers it
        ' only when the building has a cooling plant.
        Me.CtrImpianto_Wizard_H2.SoloH = True
        Me.CtrImpianto_Wizard_H2.modalitàPDCRev = False
        Me.CtrImpianto_Wizard_H1.modalitàPDCRev = Not (ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013)


        ' H1 and H2 are loaded with the same project data and differ only in the final argument.
        Me.CtrImpianto_Wizard_H1.New_Load(ClGlobal.prog, ClGlobal.edificio, ClGlobal.folderTemp, False)
        Me.CtrImpianto_Wizard_H2.New_Load(ClGlobal.prog, ClGlobal.edificio, ClGlobal.folderTemp, True)
        Me.CtrImpianto_Wizard_W1.New_Load(ClGlobal.prog, ClGlobal.edificio, ClGlobal.folderTemp)
        Me.CtrImpianto_Wizard_C1.New_Load(ClGlobal.prog, ClGlobal.edificio, ClGlobal.folderTemp)

    End Sub

    ''' <summary>
    ''' These wrappers read the ClGlobal state so that Registra can pass it to the Shared
    ''' CancellaTutto.
    ''' </summary>
    Private Function pEdificio() As Archivi.Edificio.Edificio
        Return ClGlobal.edificio
    End Function
    Private Function pProgettoCorrente() As Archivi.clProgetto
        Return ClGlobal.prog
    End Function
    Private Function pFolderTemp() As String
        Return ClGlobal.folderTemp
    End Function


    ''' <summary>
    ''' Shows a progress panel, clears the existing plant, then registers the children. W1 goes
    ''' first when its Combinata flag is set, before H1; otherwise it goes after H1 and H2. C1 goes
    ''' last because it needs the reversible heat pump GUIDs that H1.Registra sets.
    ''' </summary>
    Sub Registra()
        On Error Resume Next
        Me.PanelNoScrollOnFocus1.Visible = True
        Me.PanelNoScrollOnFocus1.BringToFront()
        ' DoEvents lets the panel paint before the long synchronous work starts.
        Application.DoEvents()
        ' Registra adds five steps and CancellaTutto five more, giving 10. Starting from 0, the
        ' bar reads 1 before CancellaTutto, 6 right after it and 10 before C1 registers.
        Me.CircularProgress1.Maximum = 10
        Me.CircularProgress1.Value += 1
        Me.CircularProgress1.Update()
        ' The exclusion boxes of H1, W1 and C1 decide which services survive. W1's solar thermal
        ' box arrives as the cancellasolare argument.
        Dim lNewzonerisc As clCollezione_ZoneRiscaldate = CancellaTutto(pEdificio, pProgettoCorrente, pFolderTemp, Me.CtrImpianto_Wizard_H1.chkEscludiH.Checked, Me.CtrImpianto_Wizard_W1.chkEscludiW.Checked, Me.CtrImpianto_Wizard_C1.chkEscludiC.Checked, Me.CtrImpianto_Wizard_W1.chkSolareTermico.Checked, NonEliminareInterventi, Me.CircularProgress1)

        Me.CircularProgress1.Value += 1
        Me.CircularProgress1.Update()

        ' In combined mode W1 registers before H1, so H1 receives W1's GUID dictionary and the
        ' zone collection after W1 has filled them.
        If Me.CtrImpianto_Wizard_W1.Combinata Then
            Me.CtrImpianto_Wizard_W1.ZoneRiscaldate = lNewzonerisc
            Me.CtrImpianto_Wizard_W1.Registra()
        End If
        Me.CtrImpianto_Wizard_H1.DizionarioGUIDW = Me.CtrImpianto_Wizard_W1.DizionarioGUIDW
        Me.CtrImpianto_Wizard_H1.Combinata = Me.CtrImpianto_Wizard_W1.Combinata
        Me.CtrImpianto_Wizard_H1.ZoneRiscaldate = lNewzonerisc
        Me.CtrImpianto_Wizard_H1.Registra()


        ' These GUIDs only exist once H1.Registra has run, so moving this block above that call
        ' would give C1 empty or stale links.
        Me.CtrImpianto_Wizard_C1.guidRevIdro = Me.CtrImpianto_Wizard_H1.guidRevIdro
        Me.CtrImpianto_Wizard_C1.guidAltraCTIdro = Me.CtrImpianto_Wizard_H1.guidAltraCTIdro
        Me.CtrImpianto_Wizard_C1.modalitàPDCRevIdro = Me.CtrImpianto_Wizard_H1.chkUtilizzaXRaff1.Checked

        Me.CtrImpianto_Wizard_C1.guidRevDir = Me.CtrImpianto_Wizard_H1.guidRevDir
        Me.CtrImpianto_Wizard_C1.guidAltraCTDir = Me.CtrImpianto_Wizard_H1.guidAltraCTDir
        Me.CtrImpianto_Wizard_C1.modalitàPDCRevDir = Me.CtrImpianto_Wizard_H1.chkUtilizzaXRaff2.Checked


        Me.CircularProgress1.Value += 1
        Me.CircularProgress1.Update()

        ' H2 registers only when New_Load added its page, so a single-zone, single-unit building
        ' skips it.
        If Me.Wizard1.WizardPages.Contains(WizardPage2) Then
            Me.CtrImpianto_Wizard_H2.DizionarioGUIDW = Me.CtrImpianto_Wizard_W1.DizionarioGUIDW
            Me.CtrImpianto_Wizard_H2.ZoneRiscaldate = lNewzonerisc
            Me.CtrImpianto_Wizard_H2.Registra()
        End If
        Me.CircularProgress1.Value += 1
        Me.CircularProgress1.Update()
        ' In non-combined mode W1 registers here, after both heating controls.
        If Not Me.CtrImpianto_Wizard_W1.Combinata Then
            Me.CtrImpianto_Wizard_W1.ZoneRiscaldate = lNewzonerisc
            Me.CtrImpianto_Wizard_W1.Registra()
        End If
        Me.CircularProgress1.Value += 1
        Me.CircularProgress1.Update()

        ' Every child receives the same zone collection returned by CancellaTutto.
        Me.CtrImpianto_Wizard_C1.ZoneRiscaldate = lNewzonerisc
        Me.CtrImpianto_Wizard_C1.Registra()

        ' Resume Next lets execution reach this line even after failures above, so the panel is
        ' hidden.
        Me.PanelNoScrollOnFocus1.Visible = False
    End Sub

    ''' <summary>
    ''' Deletes the existing plant for each service that is neither excluded nor marked absent, and
    ''' returns the zones with their branch lists emptied and saved. CircularProgress1 is late-bound
    ''' and needs Value and Update members.
    ''' </summary>
    Shared Function CancellaTutto(ByVal pEdificio As Archivi.Edificio.Edificio, ByVal pProgettoCorrente As Archivi.clProgetto, ByVal pFolderTemp As String, ByVal escludih As Boolean, ByVal escludiw As Boolean, ByVal escludic As Boolean, ByVal cancellasolare As Boolean, ByVal NonEliminareInterventi As Boolean, ByVal CircularProgress1 As Object) As clCollezione_ZoneRiscaldate
        On Error Resume Next
        ' REN3 scenarios are removed from the building and from each unit, unless
        ' NonEliminareInterventi is set or the project is SuperBonus.
        If Not NonEliminareInterventi Then
            If Not pProgettoCorrente.SuperBonus Then
                Dim mScenari As Termolog.Archivi.Certificazione.Scenari = New Archivi.Certificazione.Scenari(pEdificio.GUID, pFolderTemp)
                mScenari.Carica(True, "")
                Dim ii As Integer = mScenari.Count - 1
                ' The loop runs backwards so that RemoveAt does not shift entries that have not
                ' been visited yet.
                For i As Integer = ii To 0 Step -1
                    If mScenari(i).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN3 OrElse mScenari(i).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN3 Then
                        ' A scenario's replacements and accessory files are removed before the
                        ' entry leaves the list; Salva then writes the reduced list.
                        mScenari(i).Remove_Sostituzioni_Con_File_accessori(pEdificio)
                        mScenari.RemoveAt(i)
                    End If
                Next
                mScenari.Salva(True)
                mScenari = Nothing

                For Each u As UnitàImmobiliare In pEdificio.UnitàImmobiliari
                    ' Each unit has its own scenario set, keyed by the unit GUID.
                    mScenari = New Archivi.Certificazione.Scenari(u.GUID, pFolderTemp)
                    mScenari.Carica(True, "")
                    Dim jj As Integer = mScenari.Count - 1
                    For j As Integer = jj To 0 Step -1
                        If mScenari(j).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN3 OrElse mScenari(j).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN3 Then
                            mScenari(j).Remove_Sostituzioni_Con_File_accessori(pEdificio)
                            mScenari.RemoveAt(j)
                        End If
                    Next
                    mScenari.Salva(True)
                    mScenari = Nothing
                Next
            End If
        End If


        CircularProgress1.Value += 1
        CircularProgress1.Update()


        'cancella le zone riscaldate
        Dim newzone As New clCollezione_ZoneRiscaldate(pProgettoCorrente, pFolderTemp, False)
        ' Loads every zone of the building without a filter.
        newzone.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, pEdificio, "", False, False, False)
        For Each zRisc As clZonaRiscaldata_11300 In newzone
            ' A zone's branch list is cleared only for services that are neither excluded nor
            ' marked absent.
            If Not escludih AndAlso Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then zRisc.Ramificazioni_H.Clear()
            If Not escludiw AndAlso Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then zRisc.Ramificazioni_W.Clear()
            If Not escludic AndAlso Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then zRisc.Ramificazioni_C.Clear()
        Next

        CircularProgress1.Value += 1
        CircularProgress1.Update()

        ' GENH collects the GuidIbrida of hybrid heating plants being deleted; GENC collects the
        ' GUID_SI_C of hybrid cooling plants being kept.
        Dim paramDeleteGENH As New List(Of String)
        Dim paramDeleteGENC As New List(Of String)

        For i As Integer = pEdificio.CentraliTermiche.Count - 1 To 0 Step -1
            Dim dacanc As Boolean = True
            Select Case pEdificio.CentraliTermiche(i).Servizio
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                    If escludih Then
                        dacanc = False
                    End If
                    ' A hybrid heating plant's GuidIbrida is recorded only when the plant is
                    ' actually deleted.
                    If pEdificio.CentraliTermiche(i).GuidIbrida <> "" AndAlso dacanc Then
                        paramDeleteGENH.Add(pEdificio.CentraliTermiche(i).GuidIbrida)
                    End If
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    If escludiw Then
                        dacanc = False
                    End If
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                    If escludic Then
                        dacanc = False
                    End If
                    ' A cooling plant with a GuidIbrida is kept even when cooling is not excluded,
                    ' and its system GUID is recorded so that its cooling system survives the
                    ' cleanup below.
                    If pEdificio.CentraliTermiche(i).GuidIbrida <> "" Then
                        dacanc = False
                        paramDeleteGENC.Add(pEdificio.CentraliTermiche(i).GUID_SI_C)
                    End If
                ' An NC plant is kept if either heating or hot water is excluded.
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.NC  'non dovrebbe esistere
                    If escludih Then
                        dacanc = False
                    End If
                    If escludiw Then
                        dacanc = False
                    End If
                    If pEdificio.CentraliTermiche(i).GuidIbrida <> "" AndAlso dacanc Then
                        paramDeleteGENH.Add(pEdificio.CentraliTermiche(i).GuidIbrida)
                    End If
            End Select
            If dacanc Then
                ' The plant's generator records and files are removed before the plant leaves the
                ' list.
                clCollezioneGeneratore_DB.CancellaTuttiIGeneratori_RecordDB_FileXML(pEdificio.CentraliTermiche(i).GUID, True, pFolderTemp, False, "STATODIFATTO")
                pEdificio.CentraliTermiche.RemoveAt(i)
            End If

        Next
        ' If any hybrid heating plant was deleted, every remaining plant is deleted too, including
        ' kept hybrid cooling plants. Their GUID_SI_C is dropped from GENC, so their cooling
        ' systems also go. E.g. with one deleted hybrid heating plant and one kept hybrid cooling
        ' plant, no plant survives.
        If paramDeleteGENH.Count > 0 Then
            For i As Integer = pEdificio.CentraliTermiche.Count - 1 To 0 Step -1
                clCollezioneGeneratore_DB.CancellaTuttiIGeneratori_RecordDB_FileXML(pEdificio.CentraliTermiche(i).GUID, True, pFolderTemp, False, "STATODIFATTO")
                If paramDeleteGENC.Contains(pEdificio.CentraliTermiche(i).GUID_SI_C) Then
                    paramDeleteGENC.Remove(pEdificio.CentraliTermiche(i).GUID_SI_C)
                End If
                pEdificio.CentraliTermiche.RemoveAt(i)
            Next
        End If


        CircularProgress1.Value += 1
        CircularProgress1.Update()

        ' Heating and hot water systems are cleared outright. Cooling systems are removed one by
        ' one, except those whose GUID remains in GENC.
        If Not escludih AndAlso Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then pEdificio.SistemiImpiantistici_H.Clear()
        If Not escludiw AndAlso Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then pEdificio.SistemiImpiantistici_W.Clear()
        If Not escludic AndAlso Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            For i As Integer = pEdificio.SistemiImpiantistici_C.Count - 1 To 0 Step -1
                If Not paramDeleteGENC.Contains(pEdificio.SistemiImpiantistici_C(i).GUID) Then
                    pEdificio.SistemiImpiantistici_C.RemoveAt(i)
                End If
            Next
        End If


        CircularProgress1.Value += 1
        CircularProgress1.Update()

        ' Air handling units are cleared whatever the exclusion flags say.
        pEdificio.UTA.Clear()

        Dim accumDaCanc As New List(Of cl_Accumulo)
        Dim solariDaCanc As New List(Of cl_SolareTermico)
        ' cancellasolare comes from W1's solar thermal box. When it is False, collectors are
        ' removed unless they serve an excluded service. When it is True, collectors are kept and
        ' only accumulators are removed.
        If Not cancellasolare Then
            For i As Integer = 0 To pEdificio.SolariTermici.Count - 1
                ' Removals are gathered in a separate list and applied afterwards, so the indexed
                ' loop never sees a shrinking collection.
                If escludih AndAlso pEdificio.SolariTermici(i).boolServoH Then Continue For
                If escludiw AndAlso pEdificio.SolariTermici(i).boolServoW Then Continue For
                solariDaCanc.Add(pEdificio.SolariTermici(i))
            Next

            Do While solariDaCanc.Count > 0
                pEdificio.SolariTermici.Remove(solariDaCanc(0))
                solariDaCanc.RemoveAt(0)
            Loop

            ' An accumulator is kept if it serves an excluded service or is linked to a collector
            ' that survived. E.g. if hot water is excluded, a collector serving it stays, and so
            ' does its accumulator.
            For i As Integer = 0 To pEdificio.Accumuli.Count - 1
                If escludih AndAlso pEdificio.Accumuli(i).Serve_H Then Continue For
                If escludiw AndAlso pEdificio.Accumuli(i).Serve_W Then Continue For
                If escludic AndAlso pEdificio.Accumuli(i).Serve_C Then Continue For
                Dim trovato As Boolean = False
                For k As Integer = 0 To pEdificio.SolariTermici.Count - 1
                    If pEdificio.SolariTermici(k).GUID_ACCUMULO = pEdificio.Accumuli(i).GUID Then
                        trovato = True
                        Exit For
                    End If
                Next
                If Not trovato Then accumDaCanc.Add(pEdificio.Accumuli(i))
            Next

            Do While accumDaCanc.Count > 0
                pEdificio.Accumuli.Remove(accumDaCanc(0))
                accumDaCanc.RemoveAt(0)
            Loop
        Else
            ' Here an accumulator is removed unless it serves an excluded service, even when it is
            ' linked to a solar collector.
            For i As Integer = 0 To pEdificio.Accumuli.Count - 1
                If escludih AndAlso pEdificio.Accumuli(i).Serve_H Then Continue For
                If escludiw AndAlso pEdificio.Accumuli(i).Serve_W Then Continue For
                If escludic AndAlso pEdificio.Accumuli(i).Serve_C Then Continue For
                accumDaCanc.Add(pEdificio.Accumuli(i))
            Next

            Do While accumDaCanc.Count > 0
                pEdificio.Accumuli.Remove(accumDaCanc(0))
                accumDaCanc.RemoveAt(0)
            Loop
        End If


        CircularProgress1.Value += 1
        CircularProgress1.Update()

        ' The emptied branch lists are saved so the cleared state persists before the children
        ' register new plant.
        For Each zone As clZonaRiscaldata_11300 In newzone
            zone.Salva_Ramificazioni_2013()
        Next

        Return newzone
    End Function


    ''' <summary>
    ''' Checks H1, then H2 when heating is present (whether or not its page was added), then C1 when
    ''' cooling is present. The first failure shows a message, and e.Cancel keeps the wizard open.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Wizard1.FinishButtonClick
        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 AndAlso Not Me.CtrImpianto_Wizard_H1.Controlla() Then
            MsgBox(My.Resources.Resources.Seleziona_almeno_un_terminale_, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            e.Cancel = True
            Exit Sub
        End If
        ' H1's heating exclusion is copied to H2 before H2 is checked, so H2's check sees the
        ' excluded state.
        If Me.CtrImpianto_Wizard_H1.chkEscludiH.Checked Then Me.CtrImpianto_Wizard_H2.chkEscludiH.Checked = True

        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 AndAlso Not Me.CtrImpianto_Wizard_H2.Controlla() Then
            MsgBox(My.Resources.Resources.Seleziona_almeno_un_terminale_, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            e.Cancel = True
            Exit Sub
        End If
        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 AndAlso Not Me.CtrImpianto_Wizard_C1.Controlla() Then
            MsgBox(My.Resources.Resources.Seleziona_almeno_un_terminale_0, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            e.Cancel = True
            Exit Sub
        End If


        ' DoEvents lets the wizard repaint before listeners of Crea start their work.
        Application.DoEvents()
        RaiseEvent Crea()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Wizard1.CancelButtonClick
        RaiseEvent Annulla()
    End Sub

    ''' <summary>
    ''' Each page's help button opens the same PDF, while the wizard-level help button raises Help
    ''' instead.
    ''' </summary>
    Private Sub WizardPage1_HelpButtonClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles WizardPage1.HelpButtonClick
        Termolog.Strumenti.Supporto.HelpFast("HELP_Wizard_Impianto.pdf")
    End Sub

    Private Sub WizardPage2_HelpButtonClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles WizardPage2.HelpButtonClick
        Termolog.Strumenti.Supporto.HelpFast("HELP_Wizard_Impianto.pdf")
    End Sub

    Private Sub WizardPage3_HelpButtonClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles WizardPage3.HelpButtonClick
        Termolog.Strumenti.Supporto.HelpFast("HELP_Wizard_Impianto.pdf")
    End Sub

    Private Sub WizardPage4_HelpButtonClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles WizardPage4.HelpButtonClick
        Termolog.Strumenti.Supporto.HelpFast("HELP_Wizard_Impianto.pdf")
    End Sub


    ''' <summary>
    ''' Validation depends on the selected page. On page 1 a failed check cancels navigation but
    ''' does not exit, so the settings are still copied to C1 and W1.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Wizard1.NextButtonClick

        If Me.WizardPage1.IsSelected Then
            If Not Me.CtrImpianto_Wizard_H1.Controlla() Then
                MsgBox(My.Resources.Resources.Seleziona_almeno_un_terminale_, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                e.Cancel = True
            End If
            If Me.CtrImpianto_Wizard_H1.chkEscludiH.Checked Then Me.CtrImpianto_Wizard_H2.chkEscludiH.Checked = True

            ' This runs only when heating is not excluded, reversible mode is offered and
            ' chkIdronico is checked. C1 then receives H1's reversible use flag, plate, zones,
            ' generator and terminal choices, so the cooling page mirrors them.
            If Not Me.CtrImpianto_Wizard_H1.chkEscludiH.Checked AndAlso Me.CtrImpianto_Wizard_H1.modalitàPDCRev AndAlso Me.CtrImpianto_Wizard_H1.chkIdronico.Checked Then
                Me.CtrImpianto_Wizard_C1.modalitàPDCRevIdro = Me.CtrImpianto_Wizard_H1.chkUtilizzaXRaff1.Checked
                Me.CtrImpianto_Wizard_C1.lblPDCRev2.Visible = Me.CtrImpianto_Wizard_H1.chkUtilizzaXRaff1.Checked
                Me.CtrImpianto_Wizard_C1.limitaIdro(Me.CtrImpianto_Wizard_H1.chkUtilizzaXRaff1.Checked)
                Me.CtrImpianto_Wizard_C1.settaTargaIdro(Me.CtrImpianto_Wizard_H1.txtTargaIdronico.Text)
                Me.CtrImpianto_Wizard_C1.settaZoneIdro(Me.CtrImpianto_Wizard_H1.CtrElencoZoneIdronico.Valori)
                Me.CtrImpianto_Wizard_C1.settacomboGenIdro(CtrImpianto_Wizard_H1.dammiIDIdro)
                Me.CtrImpianto_Wizard_C1.chkPAN_C.Checked = Me.CtrImpianto_Wizard_H1.chkPAN_H.Checked
                Me.CtrImpianto_Wizard_C1.chkFAN_C.Checked = Me.CtrImpianto_Wizard_H1.chkFAN_H.Checked

                ' When H1 reports service code 4 for the selected generator, W1 is called with
                ' limitaSeparato(True); in every other case, including the Else branch, it is
                ' called with False.
                If Me.CtrImpianto_Wizard_H1.servizio_GENH_selezionato_idronico = 4 Then
                    Me.CtrImpianto_Wizard_W1.limitaSeparato(True)
                Else
                    Me.CtrImpianto_Wizard_W1.limitaSeparato(False)
                End If
                ' Inside this branch heating is not excluded, so the value equals W1's hot water
                ' exclusion state at the moment the user leaves page 1.
                Me.CtrImpianto_Wizard_C1.mantieniCIbrido = (Me.CtrImpianto_Wizard_H1.chkEscludiH.Checked OrElse Me.CtrImpianto_Wizard_W1.chkEscludiW.Checked)
            Else
                Me.CtrImpianto_Wizard_C1.limitaIdro(False)
                Me.CtrImpianto_Wizard_W1.limitaSeparato(False)
            End If


            ' The same copying for the chkDiretto branch. Otherwise C1's limitaDir is turned off.
            If Not Me.CtrImpianto_Wizard_H1.chkEscludiH.Checked AndAlso Me.CtrImpianto_Wizard_H1.modalitàPDCRev AndAlso Me.CtrImpianto_Wizard_H1.chkDiretto.Checked Then
                Me.CtrImpianto_Wizard_C1.modalitàPDCRevDir = Me.CtrImpianto_Wizard_H1.chkUtilizzaXRaff2.Checked
                Me.CtrImpianto_Wizard_C1.lblPDCRev1.Visible = Me.CtrImpianto_Wizard_H1.chkUtilizzaXRaff2.Checked
                Me.CtrImpianto_Wizard_C1.limitaDir(Me.CtrImpianto_Wizard_H1.chkUtilizzaXRaff2.Checked)
                Me.CtrImpianto_Wizard_C1.settaTargaDir(Me.CtrImpianto_Wizard_H1.txtTargaDiretto.Text)
                Me.CtrImpianto_Wizard_C1.settaZoneDir(Me.CtrImpianto_Wizard_H1.CtrElencoZoneDiretto.Valori)
                Me.CtrImpianto_Wizard_C1.settacomboGenDir(CtrImpianto_Wizard_H1.dammiIDDir)
                Me.CtrImpianto_Wizard_C1.chkSPLIT_C.Checked = Me.CtrImpianto_Wizard_H1.chkSPLIT_H.Checked
            Else
                Me.CtrImpianto_Wizard_C1.limitaDir(False)
            End If
            ' When H1 splits by millesimi, C1 is forced to the same split and locked. Otherwise C1
            ' is unlocked, and its text box is enabled only if C1's own box is checked.
            If Not Me.CtrImpianto_Wizard_H1.chkEscludiH.Checked AndAlso Me.CtrImpianto_Wizard_H1.modalitàPDCRev AndAlso Me.CtrImpianto_Wizard_H1.chkRipartisci.Checked Then
                Me.CtrImpianto_Wizard_C1.chkRipartisci.Checked = True
                Me.CtrImpianto_Wizard_C1.chkRipartisci.Enabled = False
                Me.CtrImpianto_Wizard_C1.txtMillesimi.Text = Me.CtrImpianto_Wizard_H1.txtMillesimi.Text
                Me.CtrImpianto_Wizard_C1.txtMillesimi.Enabled = False
            Else
                Me.CtrImpianto_Wizard_C1.chkRipartisci.Enabled = True
                Me.CtrImpianto_Wizard_C1.txtMillesimi.Enabled = (Me.CtrImpianto_Wizard_C1.chkRipartisci.Checked)
            End If
        End If

        ' The second heating page and the cooling page are validated when the user leaves them.
        If Me.WizardPage2.IsSelected AndAlso Not Me.CtrImpianto_Wizard_H2.Controlla() Then
            MsgBox(My.Resources.Resources.Seleziona_almeno_un_terminale_, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            e.Cancel = True
        End If

        If Me.WizardPage4.IsSelected AndAlso Not Me.CtrImpianto_Wizard_C1.Controlla() Then
            MsgBox(My.Resources.Resources.Seleziona_almeno_un_terminale_0, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Saves the new preference, reloads the generator list with that filter, gives the same
    ''' instance to all four children and asks each one to refresh.
    ''' </summary>
    Private Sub chkPreferiti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreferiti.CheckedChanged
        ' The Tag guard skips this handler while initForm sets the initial state.
        If Me.chkPreferiti.Tag = "A" Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        Strumenti.Programma.Set_WizardSoloGeneratoriPreferiti(Me.chkPreferiti.Checked)
        Dim generatori As New Archivi.Elementi.clCollezioneGeneratori
        generatori.retrieveFromDBFastWizard(Programma.Nome_db, True, Programma.Get_WizardSoloGeneratoriPreferiti())
        Me.CtrImpianto_Wizard_H1.Generatori = generatori
        Me.CtrImpianto_Wizard_H2.Generatori = generatori
        Me.CtrImpianto_Wizard_W1.Generatori = generatori
        Me.CtrImpianto_Wizard_C1.Generatori = generatori

        Me.CtrImpianto_Wizard_H1.AggiornaGeneratori(False)
        Me.CtrImpianto_Wizard_H2.AggiornaGeneratori(False)
        Me.CtrImpianto_Wizard_W1.AggiornaGeneratori(False)
        Me.CtrImpianto_Wizard_C1.AggiornaGeneratori(False)

        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub Wizard1_HelpButtonClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Wizard1.HelpButtonClick
        RaiseEvent Help(Me, New EventArgs)

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        RaiseEvent AnnullaEAvviaAltroWizard()
    End Sub

    ''' <summary>
    ''' The preferred-generators box is hidden on the welcome page and shown on every other page.
    ''' </summary>
    Private Sub Wizard1_WizardPageChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles Wizard1.WizardPageChanged
        On Error Resume Next
        Me.chkPreferiti.Visible = Not (e.NewPage Is WizardPage5)
    End Sub
End Class
