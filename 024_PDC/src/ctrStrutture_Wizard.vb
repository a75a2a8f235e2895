' Runs a multi-page wizard that proposes building structures from the construction period and the
' user's choices, then writes the chosen walls, ceilings, floors, roofs, doors and windows into
' the local database. The constructor builds one child control per page, and New_Load seeds
' IstanzaWizard with the construction epoch; Finestre must run before New_Load for windows to be
' offered. Leaving the general-data page with Next registers the choices, and the loading page
' starts a BackgroundWorker that fetches suggestions and, when insulation is requested, the
' insulating material and the U limits. Its completion rebuilds the page list for the enabled
' categories; each category page stores its selection on Next, and the last page shows an HTML
' summary. Genera, which is public and not called from this class, then creates every selected
' element over one shared connection and collects the results in listaOpache and listaFinestre.
Imports TERMOLOG
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.AccessoDataBase

Public Class ctrStrutture_Wizard

    Const BUTTON_NAV_TEXT = "{0} <br/><font color=""#4F4F4F"">{1}</font>"

    ''' <summary>
    ''' Raised from the Finish button handler; the host is expected to react, for example by calling
    ''' Genera.
    ''' </summary>
    Public Event Crea()
    ''' <summary>
    ''' Raised when the wizard's Cancel button is pressed, after the wizard's own cancel handling
    ''' has been suppressed.
    ''' </summary>
    Public Event Annulla()

    ''' <summary>
    ''' Created in initForm before sistemaTestoPulsantiWizard first runs, because that method
    ''' rewrites the btnAvanti entry of this tooltip; its uses are guarded against Nothing.
    ''' </summary>
    Dim Tooltip As DevComponents.DotNetBar.SuperTooltip

#Region "Varibili"

    ''' <summary>
    ''' Holds the user's choices (the Crea and Isolamento flags, year and epoch) and produces the
    ''' suggested structures. It is replaced on every New_Load, so earlier choices are discarded,
    ''' and every method that reads it depends on New_Load having run.
    ''' </summary>
    Dim IstanzaWizard As clWizardStrutture

    ''' <summary>
    ''' Created lazily by PreparaElencoStrutture; WithEvents lets the DoWork and RunWorkerCompleted
    ''' handlers below attach as soon as it is assigned.
    ''' </summary>
    Dim WithEvents WorkerStrutture As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Loaded at most once, on the first worker run that needs insulation, and passed to the child
    ''' controls' New_LoadMigliorate.
    ''' </summary>
    Dim MaterialeCappotto As Materiale = Nothing
    ''' <summary>
    ''' Cache for the roller-shutter box element, keyed by its U value; MostraElencoStrutture clears
    ''' it together with Vetro.
    ''' </summary>
    Dim Cassonetto As Precalcolata = Nothing
    Dim Vetro As Opaca = Nothing
    ''' <summary>
    ''' Glass type that the cached Vetro was loaded for, compared in CaricaVetro to decide whether a
    ''' reload is needed.
    ''' </summary>
    Dim VetroTipo As Finestra.E_TIPO_VETRO

    ''' <summary>
    ''' U limits filled by CalcolaULimite on the worker thread. Only the limits whose insulation
    ''' flag is set are recomputed, so the others keep their earlier value, which starts at 0.
    ''' </summary>
    Dim ULimitePareti As Double
    Dim ULimiteSoffitti As Double
    Dim ULimitePavimenti As Double
    Dim ULimiteCoperture As Double

#End Region

#Region "Elementi creati"

    ''' <summary>
    ''' Selections stay Nothing until the user leaves the matching page with Next and that page
    ''' validates; MostraElencoStrutture resets all six to Nothing on each new suggestion run.
    ''' </summary>
    Dim ParetiSelezionate As List(Of clWizardStrutture_Opaca)
    Dim SoffittiSelezionati As List(Of clWizardStrutture_Opaca)
    Dim PavimentiSelezionati As List(Of clWizardStrutture_Opaca)
    Dim CopertureSelezionate As List(Of clWizardStrutture_Opaca)
    Dim PorteSelezionate As List(Of clWizardStrutture_Opaca)
    Dim SerramentiSelezionati As List(Of clWizardStrutture_Serramento)

#End Region

#Region "Controlli"

    ''' <summary>
    ''' Besides the general-data page, this field works as a readiness marker: both page-change
    ''' handlers exit while it is Nothing, that is, before initForm has built the controls.
    ''' </summary>
    Dim ctrDatiGenerati As ctrStrutture_Wizard_Generali

    ''' <summary>
    ''' One control type serves all five opaque categories; initForm sets TipoStruttura on each to
    ''' pick the category it shows.
    ''' </summary>
    Dim ctrPareti As ctrStrutture_Wizard_Strutture
    Dim ctrSoffitti As ctrStrutture_Wizard_Strutture
    Dim ctrPavimenti As ctrStrutture_Wizard_Strutture
    Dim ctrCoperture As ctrStrutture_Wizard_Strutture
    Dim ctrPorte As ctrStrutture_Wizard_Strutture

    Dim ctrSerramenti As ctrStrutture_Wizard_Serramenti

    ''' <summary>
    ''' Genera appends each created element here, with its database Id already set. Nothing in this
    ''' class clears either list, so repeated calls to Genera accumulate results.
    ''' </summary>
    Public listaOpache As List(Of Opaca) = New List(Of Opaca)
    Public listaFinestre As List(Of Finestra) = New List(Of Finestra)

#End Region


    ''' <summary>
    ''' False by default. New_Load copies it into IstanzaWizard.CreaSerramenti, so calling Finestre
    ''' after New_Load has no effect until the next New_Load.
    ''' </summary>
    Private pfinestre As Boolean

    Sub Finestre()

        pfinestre = True

    End Sub

    ''' <summary>
    ''' Creates every selected element synchronously on the UI thread, in a fixed order: walls,
    ''' ceilings, floors, roofs and doors through GeneraOpaca, then windows through
    ''' GeneraSerramento. A category is created only when its Crea flag is set and its list exists.
    ''' </summary>
    Public Sub Genera()

        ' A failing statement is skipped and execution continues, so the shared connection is
        ' still closed and the buttons re-enabled even if one element fails.
        On Error Resume Next

        ' Disables the navigation buttons and shows the progress panel on top, so the wizard
        ' cannot move while elements are being written.
        tblPulsanti.Enabled = False

        tblGenera.Visible = True
        tblGenera.BringToFront()

        ' One progress step per selected element across all categories; for example, three walls
        ' and two windows give Maximum 5, and each PerformStep below adds 1.
        Dim totaleSteps As Integer = 0

        If ParetiSelezionate IsNot Nothing Then
            totaleSteps += ParetiSelezionate.Count
        End If

        If SoffittiSelezionati IsNot Nothing Then
            totaleSteps += SoffittiSelezionati.Count
        End If

        If PavimentiSelezionati IsNot Nothing Then
            totaleSteps += PavimentiSelezionati.Count
        End If

        If CopertureSelezionate IsNot Nothing Then
            totaleSteps += CopertureSelezionate.Count
        End If

        If PorteSelezionate IsNot Nothing Then
            totaleSteps += PorteSelezionate.Count
        End If


        If SerramentiSelezionati IsNot Nothing Then
            totaleSteps += SerramentiSelezionati.Count
        End If

        ProgressGenera.Value = 0
        ProgressGenera.Maximum = totaleSteps
        ProgressGenera.Step = 1

        ' Lets the progress panel paint before the long run of database work blocks the UI thread.
        Application.DoEvents()

        ' A single shared connection is opened for the whole run. GeneraOpaca, GeneraSerramento
        ' and the box and glass loaders all pass AccessoDB.ConnShared, so it must stay open until
        ' the last element and is closed only after the window loop.
        AccessoDB.ApriConnessioneShared(ClGlobal.File_DB, True)

        If IstanzaWizard.CreaPareti AndAlso ParetiSelezionate IsNot Nothing Then
            ProgressGenera.Text = "Pareti"
            For Each item In ParetiSelezionate
                GeneraOpaca(item)
                ProgressGenera.PerformStep()
            Next
        End If

        If IstanzaWizard.CreaSoffitti AndAlso SoffittiSelezionati IsNot Nothing Then
            ProgressGenera.Text = "Soffitti"
            For Each item In SoffittiSelezionati
                GeneraOpaca(item)
                ProgressGenera.PerformStep()
            Next
        End If

        If IstanzaWizard.CreaPavimenti AndAlso PavimentiSelezionati IsNot Nothing Then
            ProgressGenera.Text = "Pavimenti"
            For Each item In PavimentiSelezionati
                GeneraOpaca(item)
                ProgressGenera.PerformStep()
            Next
        End If

        If IstanzaWizard.CreaCopertura AndAlso CopertureSelezionate IsNot Nothing Then
            ProgressGenera.Text = "Coperture"
            For Each item In CopertureSelezionate
                GeneraOpaca(item)
                ProgressGenera.PerformStep()
            Next
        End If

        If IstanzaWizard.CreaPorte AndAlso PorteSelezionate IsNot Nothing Then
            ProgressGenera.Text = "Porte"
            For Each item In PorteSelezionate
                GeneraOpaca(item)
                ProgressGenera.PerformStep()
            Next
        End If


        If IstanzaWizard.CreaSerramenti AndAlso SerramentiSelezionati IsNot Nothing Then
            ProgressGenera.Text = "Serramenti"
            For Each item In SerramentiSelezionati
                GeneraSerramento(item)
                ProgressGenera.PerformStep()
            Next
        End If

        AccessoDB.ChiudiDBShared()

        tblGenera.Visible = False
        tblPulsanti.Enabled = True

    End Sub

    ''' <summary>
    ''' Builds one opaque structure from a wizard row, computes its U value and, where climate data
    ''' allow, its dynamic thermal properties, then writes it to the database and records it in
    ''' listaOpache.
    ''' </summary>
    Private Sub GeneraOpaca(struttura As clWizardStrutture_Opaca)


        On Error Resume Next

        Dim nuovaOpaca As New Opaca(ClGlobal.prog, ClGlobal.folderTemp)

        nuovaOpaca.SetTipo(struttura.Tipo)
        nuovaOpaca.DisperdeVerso = ClGlobal.VERSO_DaEnumAStringa(struttura.Verso)
        ' The name carries the thickness; for example, Nome "Muratura" with Spessore 300 gives
        ' "Muratura (S=300mm)" before the text is cleaned for storage.
        nuovaOpaca.Nome = String.Format("{0} (S={1}mm)", struttura.Nome, struttura.Spessore)
        nuovaOpaca.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(nuovaOpaca.Nome, False)
        ' Asks for a code derived from the row's CodiceToString that does not clash in the
        ' Struttura table, passing the ".{0}" suffix pattern and the shared connection.
        nuovaOpaca.Codice = clCollezioneOpache.GetCodiceUnivoco(ClGlobal.File_DB, struttura.CodiceToString, ".{0}", "Struttura", AccessoDB.ConnShared)

        ' Layers are set before Normalizza and CalcolaU, because the U value is computed from
        ' them.
        nuovaOpaca.Materiali = struttura.GetStratiPerOpaca(AccessoDB.ConnShared)

        nuovaOpaca.Normalizza("WizardStrutture")


        nuovaOpaca.CalcolaU()

        ' The time-lag calculation uses the project municipality's Id and the structure's
        ' orientation.
        Dim calcoloSfasamento As New Sfasamento.Sfasamento_Calcolo(nuovaOpaca,
                                            ClGlobal.prog.istanzaComune.ID,
                                            ClGlobal.File_DB,
                                            nuovaOpaca.Orientamento,
                                            True)

        ' When the boundary conditions give a DeltaTMax of zero, the calculation is skipped and
        ' the Sfasamento, Attenuazione and admittance fields keep whatever the new Opaca starts
        ' with.
        If calcoloSfasamento.CondizioniAlContorno.DeltaTMax <> 0 Then

            ' Fixed assumptions for every generated structure: medium surface colour and no solar
            ' irradiation.
            calcoloSfasamento.Colore = Sfasamento.Sfasamento_Calcolo.E_COLORE.E_MEDIO
            calcoloSfasamento.CalcolaIrraggiamento = False
            calcoloSfasamento.Direzione = nuovaOpaca.Orientamento
            calcoloSfasamento.Calcola(24)

            nuovaOpaca.Sfasamento = calcoloSfasamento.Risultati.Sfasamento
            nuovaOpaca.Attenuazione = calcoloSfasamento.Risultati.Attenuazione
            nuovaOpaca.Sfasamento_C1 = calcoloSfasamento.Risultati.CapacitaTermica1
            nuovaOpaca.Sfasamento_C2 = calcoloSfasamento.Risultati.CapacitaTermica2
            nuovaOpaca.Sfasamento_Y11_Modulo = calcoloSfasamento.Risultati.Y11.Modulo
            nuovaOpaca.Sfasamento_Y11_Sfasamento = calcoloSfasamento.Risultati.Y11.Sfasamento
            nuovaOpaca.Sfasamento_Y22_Modulo = calcoloSfasamento.Risultati.Y22.Modulo
            nuovaOpaca.Sfasamento_Y22_Sfasamento = calcoloSfasamento.Risultati.Y22.Sfasamento
            nuovaOpaca.Sfasamento_Y12_Modulo = calcoloSfasamento.Risultati.Y12.Modulo

        End If

        Dim IDessoOpaca As Integer

        ' Writes the structure to the Struttura data and returns the new row Id by reference; the
        ' Id is copied back so the entry added to listaOpache matches the stored row.
        clCollezioneOpache.IniettaElementoLocale(nuovaOpaca, ClGlobal.File_DB, IDessoOpaca, AccessoDB.ConnShared)

        nuovaOpaca.Id = IDessoOpaca

        listaOpache.Add(nuovaOpaca)


    End Sub

    ''' <summary>
    ''' Builds one window from a wizard row: geometry, transmittances, shading, glass and frame
    ''' data, plus an optional roller-shutter box. It then writes the window to the database and
    ''' records it in listaFinestre.
    ''' </summary>
    Private Sub GeneraSerramento(struttura As clWizardStrutture_Serramento)


        On Error Resume Next

        Dim nuovaFinestra As New Finestra(ClGlobal.File_DB, ClGlobal.prog, ClGlobal.folderTemp)

        nuovaFinestra.Nome = struttura.Nome
        nuovaFinestra.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(nuovaFinestra.Nome, False)
        nuovaFinestra.Codice = clCollezioneOpache.GetCodiceUnivoco(ClGlobal.File_DB, struttura.CodiceToString, ".{0}", "Finestre", AccessoDB.ConnShared)
        nuovaFinestra.Percorso = ""
        nuovaFinestra.Visibile = True

        ' The single frame thickness applies to all four sides, and one divider thickness is used
        ' for both directions.
        nuovaFinestra.primoGeometria.Larghezza = struttura.Larghezza
        nuovaFinestra.primoGeometria.Altezza = struttura.Altezza
        nuovaFinestra.primoGeometria.SpessInf = struttura.SpessTelaio
        nuovaFinestra.primoGeometria.SpessSup = struttura.SpessTelaio
        nuovaFinestra.primoGeometria.SpessLatDestro = struttura.SpessTelaio
        nuovaFinestra.primoGeometria.SpessLatSinistro = struttura.SpessTelaio
        nuovaFinestra.primoGeometria.NDivOrizz = struttura.NDivOrizz
        nuovaFinestra.primoGeometria.NDivVert = struttura.NDivVert
        nuovaFinestra.primoGeometria.SpessDivOrizz = struttura.SpessDiv
        nuovaFinestra.primoGeometria.SpessDivVert = struttura.SpessDiv
        nuovaFinestra.primoCoeffTrasmSolare.indexTipoVetro = struttura.TipoVetro
        nuovaFinestra.TipoTapparella = struttura.TipoChiusura
        ' True only when the chosen closure is Nessuna; any other closure counts as a shutter.
        nuovaFinestra.SenzaTapparelle = (struttura.TipoChiusura = Finestra.E_TIPO_CHIUSURA.Nessuna)
        nuovaFinestra.Permeabilita = 2
        nuovaFinestra.Fshut = 0.6


        Dim gglSun, uTelaio, uVetro As Double
        ' Always called with closure Nessuna, whatever the row's closure is. Besides Uw, it
        ' returns gglSun, uTelaio and uVetro by reference, which feed g_gl_n, Uf and Ug further
        ' down.
        nuovaFinestra.Uw = clWizardStrutture_Serramento.CalcolaU(struttura.TipoTelaio, struttura.TipoVetro, Finestra.E_TIPO_CHIUSURA.Nessuna, gglSun, uTelaio, uVetro)

        ' Run after Uw is set, because these derived values are computed on top of it.
        nuovaFinestra.Calcola_DR()
        nuovaFinestra.Calcola_UprimoW()

        nuovaFinestra.IndicatiDallUtenteValoriFinali = True

        ' Serve a ricavare UW in Calcola_Trasmittanza_Uw_corretta
        nuovaFinestra.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
        ' The window is marked as losing heat to the outside before
        ' Calcola_Trasmittanza_Uw_corretta runs.
        nuovaFinestra.DisperdeVerso = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.esterno)

        nuovaFinestra.Calcola_Trasmittanza_Uw_corretta()


        ' A fresh, empty list of associations; the box row, when there is one, is inserted later,
        ' after Calcola_Geometria has run.
        nuovaFinestra.Finestre_Associazioni = New List(Of Finestra.E_ASSOCIAZIONE)

        nuovaFinestra.Calcola_Geometria(True)

        'se ho chiusura senza tapparella devo azzerare il g>gl
        'se non è senza tapparelle devo comunque fargli vedere che nn è un'opzione mobile ma ad es tende e imposta g>gl=0.14
        If struttura.TipoChiusura = Finestra.E_TIPO_CHIUSURA.Nessuna Then
            'azzzero i g>gl e lo faccio solo se senza protezione
            If struttura.Tende = False Then
                ' With no closure, the ratio is zeroed only when there are no curtains; with
                ' curtains it keeps the value the Finestra already has.
                nuovaFinestra.ggl_sh_su_ggl = 0
            End If
        Else
            'con chiusura tapparella anche per vedere effetto palazzvina DDP
            nuovaFinestra.ggl_sh_b = 0.14
            ' With a closure, both the b and d shading ratios are forced to fixed values.
            nuovaFinestra.ggl_sh_d = 0.35
        End If

        'imposto l'oggetto con tutte le variabili condivise con DDP e ARM
        nuovaFinestra.boolNessunaSchermaturaMobile = Not (struttura.Tende)
        If struttura.TipoChiusura <> Finestra.E_TIPO_CHIUSURA.Nessuna Then
            ' A window with a closure always gets combo index 5 and the same fixed shading
            ' description string.
            nuovaFinestra.cmbTipoSchermaturaSolare = 5
            nuovaFinestra.testoSchermatureMobili = "0;0;0;0;False;0;0;0;0;0;0;1;1"
            nuovaFinestra.boolNessunaSchermaturaMobile = False
        End If

        nuovaFinestra.IndicatiDallUtenteVetroTelaio = True

        ' Loads or reuses the glass element for this glass type; the number of panes and the
        ' low-emissivity flag are read from it.
        CaricaVetro(struttura.TipoVetro, AccessoDB.ConnShared)

        Dim nLastre As Integer = Vetro.VETRO_numeroLastre
        Dim isBE As Boolean = Vetro.VETRO_isBassoEmissivo

        nuovaFinestra.primoVetro.NomeOpaca_Vetro = Vetro.Nome

        ' More than one pane gives property index 0, or 1 if the glass is low-emissive; a single
        ' pane gives 2. For example, a double low-e glass (2 panes, isBE True) gets index 1.
        Select Case nLastre
            Case Is > 1
                nuovaFinestra.primoVetro.indexProprieta = IIf(Not isBE, 0, 1)
            Case Else
                nuovaFinestra.primoVetro.indexProprieta = 2
        End Select


        ' Ug and Uf come from the by-reference outputs of CalcolaU above, so the glass and frame
        ' agree with the computed Uw.
        nuovaFinestra.primoVetro.Ug = uVetro
        nuovaFinestra.primoVetro.psiG = 1
        nuovaFinestra.primoTelaio.Uf = uTelaio

        ' Select Case runs only the first matching branch, so a PVC frame always takes the first
        ' PVC case with indexTipo 0. Hardwood maps to LEGNO with indexTipo 1 and softwood to LEGNO
        ' with indexTipo 0; any other frame value leaves the Finestra defaults.
        Select Case struttura.TipoTelaio
            Case clWizardStrutture_Serramento.MATERIALE_TELAIO.METALLO
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.METALLO
            Case clWizardStrutture_Serramento.MATERIALE_TELAIO.METALLO_TAGLIO
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.METALLO_TAGLIO_TERMICO
            Case clWizardStrutture_Serramento.MATERIALE_TELAIO.PVC
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                nuovaFinestra.primoTelaio.indexTipo = 0
            Case clWizardStrutture_Serramento.MATERIALE_TELAIO.PVC
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                nuovaFinestra.primoTelaio.indexTipo = 1
            Case clWizardStrutture_Serramento.MATERIALE_TELAIO.LEGNO_DURO
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.LEGNO
                nuovaFinestra.primoTelaio.indexTipo = 1
            Case clWizardStrutture_Serramento.MATERIALE_TELAIO.LEGNO_TENERO
                nuovaFinestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.LEGNO
                nuovaFinestra.primoTelaio.indexTipo = 0
        End Select

        nuovaFinestra.primoCoeffTrasmSolare.g_gl_n = gglSun

        ' Adds the roller-shutter box as a type 5 association above the window. With Larghezza 120
        ' and Altezza 140, the row gets Lunghezza 1.2, Altezza 0.3, DeltaH 1.7 and DeltaHBar 0.85,
        ' and it takes its Id, name and U from the box element.
        If struttura.Cassonetto Then

            CaricaCassonetto(struttura.CassonettoIsolato, AccessoDB.ConnShared)

            Dim rigaAss As Finestra.E_ASSOCIAZIONE
            rigaAss.Tipo = 5
            rigaAss.Altezza = 30 / 100
            rigaAss.Lunghezza = struttura.Larghezza / 100
            rigaAss.IDStruttura = Cassonetto.Id
            rigaAss.Descrizione = Cassonetto.Nome
            rigaAss.Sopra = True
            rigaAss.Posizione = 1
            rigaAss.DeltaH = .3 + struttura.Altezza / 100
            rigaAss.DeltaHBar = .15 + struttura.Altezza / 100 / 2
            rigaAss.U = Cassonetto.U

            ' Inserted at position 0, so the box is the first association of the window.
            nuovaFinestra.Finestre_Associazioni.Insert(0, rigaAss)

        End If

        nuovaFinestra.Autore = "WizardStrutture"

        Dim IDesso As Integer

        ' Writes the window to the Finestre data and returns its new Id by reference, which is
        ' copied back before the window is listed.
        clCollezioneFinestre.IniettaElementoLocale(nuovaFinestra, ClGlobal.File_DB, IDesso, AccessoDB.ConnShared)

        nuovaFinestra.Id = IDesso

        listaFinestre.Add(nuovaFinestra)


    End Sub

    ''' <summary>
    ''' Called from the constructor once the designer controls exist. It sets up the Finish and
    ''' Cancel buttons, the tooltips and image, creates the six category controls in their table
    ''' cells, and finally sets the navigation button state.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next


        tblGenera.Visible = False

        Wizard1.FormAcceptButton = DevComponents.DotNetBar.eWizardFormAcceptButton.FinishButton


        Wizard1.FormCancelButton = DevComponents.DotNetBar.eWizardFormCancelButton.CancelButton


        Wizard1.BackColor = Color.White

        btnIndietro.Width = 170
        btnAvanti.Width = 170

        '==========================
        'superTooltip creazione 
        Tooltip = New DevComponents.DotNetBar.SuperTooltip
        ' The tooltip must exist and hold an entry for btnAvanti before sistemaTestoPulsantiWizard
        ' runs, because that method edits this entry by key.
        Strumenti.Tooltip.Tooltip_InitSuperTooltip(Tooltip)
        Strumenti.Tooltip.Tooltip_CreaSuper(Tooltip, btnIndietro, "Indietro", "Torna al passaggio precedente", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Tooltip, btnAvanti, My.Resources.Resources.avanti2, "Avanza al passaggio successivo", Nothing)

        PanelImggAIa.BackgroundImage = My.Resources.Resources.gaia

        '==========================

        'DATI GENERALI

        ctrDatiGenerati = New ctrStrutture_Wizard_Generali
        ctrDatiGenerati.Dock = DockStyle.Fill
        WizardPageDatiGenerali.Controls.Add(ctrDatiGenerati)

        'PARETI

        ctrPareti = New ctrStrutture_Wizard_Strutture
        ctrPareti.Dock = DockStyle.Fill
        ctrPareti.TipoStruttura = Opaca.E_TIPO.Parete
        ' Each opaque-category control goes into column 1, row 4 of its page table; the window
        ' control below goes into column 1, row 2.
        tblPareti.Controls.Add(ctrPareti, 1, 4)

        'SOFFITTI

        ctrSoffitti = New ctrStrutture_Wizard_Strutture
        ctrSoffitti.Dock = DockStyle.Fill
        ctrSoffitti.TipoStruttura = Opaca.E_TIPO.soffitto
        tblSoffitti.Controls.Add(ctrSoffitti, 1, 4)

        'PAVIMENTI

        ctrPavimenti = New ctrStrutture_Wizard_Strutture
        ctrPavimenti.Dock = DockStyle.Fill
        ctrPavimenti.TipoStruttura = Opaca.E_TIPO.pavimento
        tblPavimenti.Controls.Add(ctrPavimenti, 1, 4)

        'COPERTURE

        ctrCoperture = New ctrStrutture_Wizard_Strutture
        ctrCoperture.Dock = DockStyle.Fill
        ctrCoperture.TipoStruttura = Opaca.E_TIPO.copertura
        tblCoperture.Controls.Add(ctrCoperture, 1, 4)

        'PORTE

        ctrPorte = New ctrStrutture_Wizard_Strutture
        ctrPorte.Dock = DockStyle.Fill
        ctrPorte.TipoStruttura = Opaca.E_TIPO.Porta
        tblPorte.Controls.Add(ctrPorte, 1, 4)

        'SERRAMENTI

        ctrSerramenti = New ctrStrutture_Wizard_Serramenti
        ctrSerramenti.Dock = DockStyle.Fill
        tblSerramenti.Controls.Add(ctrSerramenti, 1, 2)

        'NAVIGAZIONE

        sistemaTestoPulsantiWizard()

    End Sub

    ''' <summary>
    ''' Updates the navigation bar for the current page. The image panel shows only on pages 0 and
    ''' 1, the back button only from page 2 onward, and on the last page the Next button turns into
    ''' Finish, with matching images and tooltip.
    ''' </summary>
    Private Sub sistemaTestoPulsantiWizard()

        On Error Resume Next

        Me.SuspendLayout()

        PanelImggAIa.Visible = Wizard1.SelectedPageIndex <= 1
        btnIndietro.Visible = Wizard1.SelectedPageIndex > 1

        ' The final page is always re-added last by MostraElencoStrutture, so comparing with the
        ' last index reliably detects it.
        Dim ultimoIndex As Integer = Wizard1.WizardPages.Count - 1

        If Wizard1.SelectedPageIndex >= ultimoIndex Then

            btnAvanti.Image = My.Resources.wizFine
            btnAvanti.HoverImage = My.Resources.wizFineHover

            If Tooltip IsNot Nothing Then CType(Tooltip.SuperTooltipInfoTable.Item(btnAvanti), DevComponents.DotNetBar.SuperTooltipInfo).HeaderText = "Fine"
            If Tooltip IsNot Nothing Then CType(Tooltip.SuperTooltipInfoTable.Item(btnAvanti), DevComponents.DotNetBar.SuperTooltipInfo).BodyText = "Termina la procedura"

        Else
            btnAvanti.Image = My.Resources.wizAvanti
            btnAvanti.HoverImage = My.Resources.wizAvantiHover

            If Tooltip IsNot Nothing Then CType(Tooltip.SuperTooltipInfoTable.Item(btnAvanti), DevComponents.DotNetBar.SuperTooltipInfo).HeaderText = My.Resources.Resources.avanti2
            If Tooltip IsNot Nothing Then CType(Tooltip.SuperTooltipInfoTable.Item(btnAvanti), DevComponents.DotNetBar.SuperTooltipInfo).BodyText = "Avanza al passaggio successivo"
        End If

        Me.ResumeLayout()

        'Per forzare il ridisegno altrimenti si pasticcia su tblPulsanti
        Wizard1.HeaderHeight = 99
        Wizard1.HeaderHeight = 100

    End Sub

    ''' <summary>
    ''' initForm has to follow InitializeComponent because it uses the designer-created pages,
    ''' tables and buttons.
    ''' </summary>
    Public Sub New()

        ' Questa chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()


        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        initForm()

    End Sub

    ''' <summary>
    ''' Prepares a fresh run of the wizard: new choices object, construction epoch, window flag,
    ''' general-data page, first page selected and a refresh of the material relations. It must run
    ''' after Finestre if windows are wanted.
    ''' </summary>
    Sub New_Load()

        On Error Resume Next

        Wizard1.HeaderHeight = 100
        Wizard1.FooterHeight = 0

        IstanzaWizard = New clWizardStrutture

        With IstanzaWizard
            .AnnoCostruzione = ClGlobal.prog.AnnoCostruzione
            .NonConoscoAnno = False
            ' This epoch is computed from ClGlobal.prog, but the Select below recomputes it from
            ' frmMain.ilProgetto's year, so the later value is the one that stays.
            .EpocaCostruzione = clWizardStrutture.ClasseEpocaCostruzione(ClGlobal.prog.AnnoCostruzione)
        End With

        IstanzaWizard.NonConoscoAnno = True
        ' Select Case True takes the first true branch, and upper bounds are inclusive: "1958"
        ' gives Periodo_1946_1960, while "1975" gives Periodo_1961_1975. Val returns 0 for
        ' non-numeric text, so an empty or invalid year falls into Fino_1900.
        Select Case True
            Case Val(frmMain.ilProgetto.annoCostruzione) <= 1900
                IstanzaWizard.EpocaCostruzione = clWizardStrutture.EPOCA_COSTRUZIONE.Fino_1900
            Case Val(frmMain.ilProgetto.annoCostruzione) > 1900 AndAlso Val(frmMain.ilProgetto.annoCostruzione) <= 1920
                IstanzaWizard.EpocaCostruzione = clWizardStrutture.EPOCA_COSTRUZIONE.Periodo_1901_1920
            Case Val(frmMain.ilProgetto.annoCostruzione) > 1920 AndAlso Val(frmMain.ilProgetto.annoCostruzione) <= 1945
                IstanzaWizard.EpocaCostruzione = clWizardStrutture.EPOCA_COSTRUZIONE.Periodo_1921_1945
            Case Val(frmMain.ilProgetto.annoCostruzione) > 1945 AndAlso Val(frmMain.ilProgetto.annoCostruzione) <= 1960
                IstanzaWizard.EpocaCostruzione = clWizardStrutture.EPOCA_COSTRUZIONE.Periodo_1946_1960
            Case Val(frmMain.ilProgetto.annoCostruzione) > 1960 AndAlso Val(frmMain.ilProgetto.annoCostruzione) <= 1975
                IstanzaWizard.EpocaCostruzione = clWizardStrutture.EPOCA_COSTRUZIONE.Periodo_1961_1975
            Case Val(frmMain.ilProgetto.annoCostruzione) > 1975 AndAlso Val(frmMain.ilProgetto.annoCostruzione) <= 1990
                IstanzaWizard.EpocaCostruzione = clWizardStrutture.EPOCA_COSTRUZIONE.Periodo_1976_1990
            Case Val(frmMain.ilProgetto.annoCostruzione) > 1990 AndAlso Val(frmMain.ilProgetto.annoCostruzione) <= 2005
                IstanzaWizard.EpocaCostruzione = clWizardStrutture.EPOCA_COSTRUZIONE.Periodo_1991_2005
            Case Val(frmMain.ilProgetto.annoCostruzione) > 2005
                IstanzaWizard.EpocaCostruzione = clWizardStrutture.EPOCA_COSTRUZIONE.Dopo_2005
        End Select
        IstanzaWizard.CreaSerramenti = pfinestre

        ' The general-data control reads its initial values from IstanzaWizard; Registra writes
        ' them back when the user leaves that page with Next.
        ctrDatiGenerati.New_Load(IstanzaWizard)


        Wizard1.SelectedPageIndex = 0

        ControllaAggiornamentoMateriali()

    End Sub

    Private Sub ControllaAggiornamentoMateriali()

        On Error Resume Next

        ' Errors from the material update are ignored, so a failure here does not stop the wizard
        ' from loading.
        clCollezioneMateriali.AggiornaRelazioneConMateriali(True, ClGlobal.folderTemp, False, 0)

    End Sub

#Region "Dati di riferimento"

    ''' <summary>
    ''' Looks up the insulating material by the lower-cased name from the program settings. When
    ''' called from the worker no connection is passed, so cnn stays Nothing.
    ''' </summary>
    Private Sub CaricaCappotto(Optional cnn As System.Data.SqlServerCe.SqlCeConnection = Nothing)

        On Error Resume Next

        Dim nomeMateriale As String

        nomeMateriale = Strumenti.Programma.Get_MaterialeCappottoConfronta

        MaterialeCappotto = New Materiale
        MaterialeCappotto.RetrieveFromName(ClGlobal.File_DB, nomeMateriale.ToLower, "", cnn)


    End Sub


    ''' <summary>
    ''' Finds or creates the roller-shutter box element with U 1 when insulated and 6 otherwise. An
    ''' existing CASSONETTO element with Uunica set and exactly that U is reused; otherwise a new
    ''' one is created and stored.
    ''' </summary>
    Private Sub CaricaCassonetto(isolato As Boolean, Optional cnn As System.Data.SqlServerCe.SqlCeConnection = Nothing)

        On Error Resume Next

        ' The box element is looked up or created once and then reused by every window with a box
        ' of the same insulation until the cache is cleared.
        If Cassonetto IsNot Nothing AndAlso Cassonetto.U = If(isolato, 1, 6) Then Exit Sub

        Dim u As Double = IIf(isolato, 1, 6)

        Dim precalcolate As New clCollezionePrecalcolate
        precalcolate.RetrieveFromDBFast(ClGlobal.File_DB, Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO, cnn)

        For Each item In precalcolate
            If item.Uunica AndAlso (item.U = u) Then
                Cassonetto = item
                Exit Sub
            End If
        Next item

        Cassonetto = New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
        Cassonetto.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
        Cassonetto.Nome = "Cassonetto" & IIf(isolato, " isolato", String.Empty)
        Cassonetto.Spessore = 50
        Cassonetto.U = u
        ' Yie is half of U; for example, a non-insulated box with U 6 gets Yie 3.
        Cassonetto.Yie = Cassonetto.U * 0.5
        Cassonetto.Capacita = 1
        Cassonetto.DisperdeVerso = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.esterno)
        Cassonetto.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
        Cassonetto.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO


        Cassonetto.ValoreRicavatoDa = "UNITR 11552:2014"

        Cassonetto.Note = String.Empty
        Cassonetto.Uunica = True

        Dim IDessoPrecalcolata As Integer = 0
        Dim nomePrecalcolata As String = String.Empty

        ' The store returns both the new Id and the stored name by reference, and the local name
        ' is replaced with the stored one.
        clCollezionePrecalcolate.IniettaElementoLocale(Cassonetto, ClGlobal.File_DB, IDessoPrecalcolata, nomePrecalcolata, cnn)

        Cassonetto.Id = IDessoPrecalcolata
        Cassonetto.Nome = nomePrecalcolata

    End Sub

    ''' <summary>
    ''' Maps the glass type to a standard description and loads the glass by that description. If no
    ''' row is found (Id 0), a standard glass is created and reloaded by its new Id; a type outside
    ''' the five listed leaves the description empty.
    ''' </summary>
    Private Sub CaricaVetro(tipo As Finestra.E_TIPO_VETRO, Optional cnn As System.Data.SqlServerCe.SqlCeConnection = Nothing)

        On Error Resume Next

        ' Once loaded, the glass is reused for the same glass type until MostraElencoStrutture
        ' clears it. Later windows with that type do not look it up again.
        If Vetro IsNot Nothing AndAlso VetroTipo = tipo Then Exit Sub

        Dim nome As String = String.Empty

        Select Case tipo
            Case Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                nome = "vetro singolo"
            Case Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                nome = "vetro doppio (4-12-4) aria"
            Case Finestra.E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO
                nome = "vetro doppio (4-12-4) aria BE"
            Case Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                nome = "vetro triplo (4-12-4-12-4) aria"
            Case Finestra.E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO
                nome = "vetro triplo (4-12-4-12-4) aria BE"
        End Select

        Vetro = New Opaca(ClGlobal.prog, ClGlobal.folderTemp)
        VetroTipo = tipo
        Vetro.fast = False

        Vetro.RetrieveFromDescrizione(ClGlobal.File_DB, nome, False, cnn)

        ' When CreaVetroStandard returns 0 or less, no reload happens and Vetro keeps Id 0.
        If Vetro.Id = 0 Then
            Dim IDesso As Integer = Opaca.CreaVetroStandard(ClGlobal.File_DB, nome)
            If IDesso > 0 Then Vetro.RetrieveFromId(ClGlobal.File_DB, IDesso, False, cnn)
        End If


    End Sub

    ''' <summary>
    ''' Computes, on the worker thread, the U limit for each category whose insulation flag is set,
    ''' for a structure toward the outside under the state-of-fact calculation. Walls use the
    ''' vertical opaque category and floors the floor category, while roof insulation computes both
    ''' the ceiling and the roof limits.
    ''' </summary>
    Private Sub CalcolaULimite()

        On Error Resume Next

        ' The reference date starts as the project's DataDIA and is replaced only in the
        ' certification-only, non-SuperBonus case.
        Dim dataDiRif As Date = ClGlobal.prog.DataDIA

        If ClGlobal.prog.SoloCERTIFICAZIONE AndAlso
           Not ClGlobal.prog.SuperBonus Then dataDiRif = #1/1/2021# ' data in cui il limite della normativa è passato per valore da 0.34 a 0.3

        Dim stru As ULimiteStruttura

        If IstanzaWizard.IsolamentoOpache Then
            stru = New ULimiteStruttura(ClGlobal.folderTemp)
            stru.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
            stru.Verso = ClGlobal.E_VERSO.esterno
            stru.E_UnaStruttura_Relazione(ClGlobal.prog, dataDiRif, String.Empty)
            ULimitePareti = stru.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

        End If


        If IstanzaWizard.IsolamentoSolai Then
            stru = New ULimiteStruttura(ClGlobal.folderTemp)
            stru.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
            stru.Verso = ClGlobal.E_VERSO.esterno
            stru.E_UnaStruttura_Relazione(ClGlobal.prog, dataDiRif, String.Empty)
            ULimitePavimenti = stru.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        End If

        If IstanzaWizard.IsolamentoCopertura Then
            stru = New ULimiteStruttura(ClGlobal.folderTemp)
            stru.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
            stru.Verso = ClGlobal.E_VERSO.esterno
            stru.E_UnaStruttura_Relazione(ClGlobal.prog, dataDiRif, String.Empty)
            ULimiteSoffitti = stru.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

            stru = New ULimiteStruttura(ClGlobal.folderTemp)
            stru.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
            stru.Verso = ClGlobal.E_VERSO.esterno
            stru.E_UnaStruttura_Relazione(ClGlobal.prog, dataDiRif, String.Empty)
            ULimiteCoperture = stru.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        End If


    End Sub

#End Region

#Region "Worker"

    ''' <summary>
    ''' Starts the background search for suggested structures. It shows the spinner and disables
    ''' Next; MostraElencoStrutture turns both back when the worker completes.
    ''' </summary>
    Private Sub PreparaElencoStrutture()

        On Error Resume Next

        If WorkerStrutture Is Nothing Then
            WorkerStrutture = New System.ComponentModel.BackgroundWorker

            WorkerStrutture.WorkerSupportsCancellation = True
        End If

        If WorkerStrutture.IsBusy Then WorkerStrutture.CancelAsync()

        ProgressOrari.IsRunning = True
        btnAvanti.Enabled = False

        WorkerStrutture.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the worker finishes. It clears earlier selections and the box
    ''' and glass caches, then rebuilds the page list so that only enabled categories appear, in a
    ''' fixed order, with the final page always last. It finally moves from the loading page to the
    ''' first of them.
    ''' </summary>
    Private Sub MostraElencoStrutture(elencoStrutture As List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA))

        On Error Resume Next

        ParetiSelezionate = Nothing
        SoffittiSelezionati = Nothing
        PavimentiSelezionati = Nothing
        CopertureSelezionate = Nothing
        PorteSelezionate = Nothing
        SerramentiSelezionati = Nothing

        Cassonetto = Nothing
        Vetro = Nothing

        If Wizard1.WizardPages.Contains(WizardPagePareti) Then Wizard1.WizardPages.Remove(WizardPagePareti)
        If Wizard1.WizardPages.Contains(WizardPageSoffitti) Then Wizard1.WizardPages.Remove(WizardPageSoffitti)
        If Wizard1.WizardPages.Contains(WizardPagePavimenti) Then Wizard1.WizardPages.Remove(WizardPagePavimenti)
        If Wizard1.WizardPages.Contains(WizardPageCoperture) Then Wizard1.WizardPages.Remove(WizardPageCoperture)
        If Wizard1.WizardPages.Contains(WizardPagePorte) Then Wizard1.WizardPages.Remove(WizardPagePorte)
        If Wizard1.WizardPages.Contains(WizardPageSerramenti) Then Wizard1.WizardPages.Remove(WizardPageSerramenti)

        ' The final page is removed unconditionally and added back at the end, which keeps it the
        ' last page after every rebuild.
        Wizard1.WizardPages.Remove(WizardPageFine)

        If IstanzaWizard.CreaPareti Then

            Wizard1.WizardPages.Add(WizardPagePareti)

            ' When insulation is requested, the control gets the improved variants, built with the
            ' insulating material and the category's U limit; otherwise it gets the plain
            ' suggestions.
            If IstanzaWizard.IsolamentoOpache Then
                ctrPareti.New_LoadMigliorate(elencoStrutture, MaterialeCappotto, ULimitePareti)

            Else

                ctrPareti.New_Load(elencoStrutture)
            End If
        End If


        If IstanzaWizard.CreaSoffitti Then

            Wizard1.WizardPages.Add(WizardPageSoffitti)

            ' Ceilings are tied to the roof insulation flag and limit, not to a flag of their own.
            If IstanzaWizard.IsolamentoCopertura Then
                ctrSoffitti.New_LoadMigliorate(elencoStrutture, MaterialeCappotto, ULimiteSoffitti)
            Else

                ctrSoffitti.New_Load(elencoStrutture)
            End If
        End If


        If IstanzaWizard.CreaPavimenti Then

            Wizard1.WizardPages.Add(WizardPagePavimenti)

            If IstanzaWizard.IsolamentoSolai Then
                ctrPavimenti.New_LoadMigliorate(elencoStrutture, MaterialeCappotto, ULimitePavimenti)
            Else

                ctrPavimenti.New_Load(elencoStrutture)
            End If
        End If


        If IstanzaWizard.CreaCopertura Then

            Wizard1.WizardPages.Add(WizardPageCoperture)

            If IstanzaWizard.IsolamentoCopertura Then
                ctrCoperture.New_LoadMigliorate(elencoStrutture, MaterialeCappotto, ULimiteCoperture)
            Else

                ctrCoperture.New_Load(elencoStrutture)

            End If
        End If


        ' Doors and windows are always loaded without the improved variant.
        If IstanzaWizard.CreaPorte Then

            Wizard1.WizardPages.Add(WizardPagePorte)

            ctrPorte.New_Load(elencoStrutture)
        End If


        If IstanzaWizard.CreaSerramenti Then
            Wizard1.WizardPages.Add(WizardPageSerramenti)
            ctrSerramenti.New_Load(elencoStrutture)
        End If


        Wizard1.WizardPages.Add(WizardPageFine)

        ProgressOrari.IsRunning = False
        btnAvanti.Enabled = True

        ' Called while the loading page is current, so this lands on the first enabled category
        ' page, or on the final page if none is enabled.
        Wizard1.NavigateNext()

    End Sub

    ''' <summary>
    ''' Fills the final page with an HTML summary of the stored selections for each enabled
    ''' category, and falls back to a "nothing selected" message when none has entries.
    ''' </summary>
    Private Sub RiepilogoStrutture()

        On Error Resume Next

        lblStruttureFine.Text = "Nessuna struttura selezionata"

        Dim valoriHTML As New System.Text.StringBuilder

        If IstanzaWizard.CreaPareti Then

            If ParetiSelezionate IsNot Nothing AndAlso ParetiSelezionate.Count > 0 Then
                valoriHTML.AppendLine(RiepilogoStrutture("Pareti", ParetiSelezionate))
            End If

        End If


        If IstanzaWizard.CreaSoffitti Then

            If SoffittiSelezionati IsNot Nothing AndAlso SoffittiSelezionati.Count > 0 Then
                valoriHTML.AppendLine(RiepilogoStrutture("Soffitti", SoffittiSelezionati))
            End If

        End If


        If IstanzaWizard.CreaPavimenti Then

            If PavimentiSelezionati IsNot Nothing AndAlso PavimentiSelezionati.Count > 0 Then
                valoriHTML.AppendLine(RiepilogoStrutture("Pavimenti", PavimentiSelezionati))
            End If

        End If


        If IstanzaWizard.CreaCopertura Then
            If CopertureSelezionate IsNot Nothing AndAlso CopertureSelezionate.Count > 0 Then
                valoriHTML.AppendLine(RiepilogoStrutture("Coperture", CopertureSelezionate))
            End If

        End If


        If IstanzaWizard.CreaPorte Then
            If PorteSelezionate IsNot Nothing AndAlso PorteSelezionate.Count > 0 Then
                valoriHTML.AppendLine(RiepilogoStrutture("Porte", PorteSelezionate))
            End If

        End If

        If IstanzaWizard.CreaSerramenti Then
            If SerramentiSelezionati IsNot Nothing AndAlso SerramentiSelezionati.Count > 0 Then
                valoriHTML.AppendLine(RiepilogoStrutture("Serramenti", SerramentiSelezionati))
            End If

        End If


        If valoriHTML.Length > 0 Then lblStruttureFine.Text = valoriHTML.ToString


    End Sub

    ''' <summary>
    ''' Returns a bold title followed by one indented line per structure with code, name, direction
    ''' and thickness. N1 gives one decimal in the current culture, so 300 is shown as 300.0 or
    ''' 300,0.
    ''' </summary>
    Private Function RiepilogoStrutture(titolo As String, elenco As List(Of clWizardStrutture_Opaca)) As String

        On Error Resume Next

        RiepilogoStrutture = String.Format("{0}{1}{2}", Strumenti.ControlliStringhe.HTML_Bold_Open, titolo, Strumenti.ControlliStringhe.HTML_Bold_Close) & Strumenti.ControlliStringhe.HTML_BreakLine

        For Each item In elenco
            RiepilogoStrutture &= String.Format("&nbsp;&nbsp;{0} - {1} Verso {2} (S={3}mm)<br/>", item.CodiceToString, item.Nome, ClGlobal.VERSO_DaEnumAStringa(item.Verso), item.Spessore.ToString("N1"))
        Next

    End Function

    ''' <summary>
    ''' Same layout for windows, each shown as code and width x height with no decimals, for example
    ''' 120x140.
    ''' </summary>
    Private Function RiepilogoStrutture(titolo As String, elenco As List(Of clWizardStrutture_Serramento)) As String

        On Error Resume Next

        RiepilogoStrutture = String.Format("{0}{1}{2}", Strumenti.ControlliStringhe.HTML_Bold_Open, titolo, Strumenti.ControlliStringhe.HTML_Bold_Close) & Strumenti.ControlliStringhe.HTML_BreakLine

        For Each item In elenco
            RiepilogoStrutture &= String.Format("&nbsp;&nbsp;{0} - {1}x{2}<br/>", item.CodiceToString, item.Larghezza.ToString("N0"), item.Altezza.ToString("N0"))
        Next

    End Function


#End Region

#Region "Event Handler"

    ''' <summary>
    ''' Draws a one-pixel grey separator along the top edge of the button bar.
    ''' </summary>
    Private Sub tblPulsanti_Paint(sender As Object, e As PaintEventArgs) Handles tblPulsanti.Paint

        Using penna As New Pen(Color.FromArgb(181, 181, 181))
            e.Graphics.DrawLine(penna, 0, 0, tblPulsanti.Width - 1, 0)
        End Using

    End Sub

    ''' <summary>
    ''' On the last page this button finishes the wizard, which raises FinishButtonClick; on any
    ''' other page it moves forward, which triggers the validation in WizardPageChanging.
    ''' </summary>
    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click

        If Wizard1.SelectedPageIndex >= Wizard1.WizardPages.Count - 1 Then
            Wizard1.NavigateFinish()
        Else
            Wizard1.NavigateNext()
        End If


    End Sub

    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click

        Wizard1.NavigateBack()

    End Sub

    ''' <summary>
    ''' DoEvents lets pending repaints complete before the host handles Crea.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick

        Application.DoEvents()

        RaiseEvent Crea()

    End Sub

    Private Sub Wizard1_CancelButtonClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick

        ' The wizard's own cancel is suppressed; what happens next is left to whoever handles
        ' Annulla.
        e.Cancel = True
        RaiseEvent Annulla()

    End Sub

    ''' <summary>
    ''' Validates and stores data only when moving forward with Next. A failed Controlla sets
    ''' e.Cancel and keeps the user on the page, and going Back neither validates nor stores
    ''' anything.
    ''' </summary>
    Private Sub Wizard1_WizardPageChanging(sender As Object, e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs) Handles Wizard1.WizardPageChanging

        On Error Resume Next

        If ctrDatiGenerati Is Nothing Then Exit Sub

        If e.PageChangeSource <> DevComponents.DotNetBar.eWizardPageChangeSource.NextButton Then Exit Sub


        Select Case True
            Case e.OldPage Is WizardPageDatiGenerali
                If ctrDatiGenerati.Controlla = False Then
                    e.Cancel = True
                Else
                    ' Copies the general-data choices into IstanzaWizard; the worker then reads
                    ' these flags on the loading page.
                    ctrDatiGenerati.Registra(IstanzaWizard)
                End If

            Case e.OldPage Is WizardPagePareti
                If ctrPareti.Controlla = False Then e.Cancel = True Else ParetiSelezionate = ctrPareti.GetStruttureSelezionate

            Case e.OldPage Is WizardPageSoffitti
                If ctrSoffitti.Controlla = False Then e.Cancel = True Else SoffittiSelezionati = ctrSoffitti.GetStruttureSelezionate

            Case e.OldPage Is WizardPagePavimenti
                If ctrPavimenti.Controlla = False Then e.Cancel = True Else PavimentiSelezionati = ctrPavimenti.GetStruttureSelezionate

            Case e.OldPage Is WizardPageCoperture
                If ctrCoperture.Controlla = False Then e.Cancel = True Else CopertureSelezionate = ctrCoperture.GetStruttureSelezionate

            Case e.OldPage Is WizardPagePorte
                If ctrPorte.Controlla = False Then e.Cancel = True Else PorteSelezionate = ctrPorte.GetStruttureSelezionate

            Case e.OldPage Is WizardPageSerramenti
                If ctrSerramenti.Controlla = False Then e.Cancel = True Else SerramentiSelezionati = ctrSerramenti.GetStruttureSelezionate
        End Select

    End Sub

    ''' <summary>
    ''' Reacts to the page just reached and then refreshes the navigation buttons.
    ''' </summary>
    Private Sub Wizard1_WizardPageChanged(sender As Object, e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles Wizard1.WizardPageChanged

        On Error Resume Next

        If ctrDatiGenerati Is Nothing Then Exit Sub

        Select Case True

            ' The loading page starts the worker only when reached forward from the general page.
            ' Reached from anywhere else, such as Back from the first category, it steps back
            ' again, so the user never stops on it going backward.
            Case e.NewPage Is WizardPageCaricamento
                If e.OldPage Is WizardPageDatiGenerali Then
                    PreparaElencoStrutture()
                Else
                    Wizard1.NavigateBack()
                End If

            Case e.NewPage Is WizardPageFine
                RiepilogoStrutture()
        End Select

        sistemaTestoPulsantiWizard()

    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. The list of suggestions goes into e.Result for
    ''' RunWorkerCompleted, and the insulating material and U limits are prepared here before
    ''' MostraElencoStrutture uses them.
    ''' </summary>
    Private Sub WorkerStrutture_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles WorkerStrutture.DoWork

        On Error Resume Next

        e.Result = IstanzaWizard.GetStruttureSuggerite()

        Dim doCalcoloULimite As Boolean = IstanzaWizard.IsolamentoOpache OrElse IstanzaWizard.IsolamentoSolai OrElse IstanzaWizard.IsolamentoCopertura

        ' The insulating material is loaded only while MaterialeCappotto is still Nothing, so the
        ' one found on the first insulated run stays in use for later runs. The U limits are
        ' recomputed on every insulated run.
        If doCalcoloULimite AndAlso MaterialeCappotto Is Nothing Then
            CaricaCappotto()
        End If

        If doCalcoloULimite Then CalcolaULimite()

    End Sub

    Private Sub WorkerStrutture_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerStrutture.RunWorkerCompleted

        On Error Resume Next

        ' A cancelled run changes nothing, so the page list and selections stay as they were.
        If e.Cancelled Then Exit Sub

        ' Passes the suggestions from DoWork to MostraElencoStrutture on the UI thread, which
        ' rebuilds the pages.
        MostraElencoStrutture(e.Result)


    End Sub


#End Region


End Class
