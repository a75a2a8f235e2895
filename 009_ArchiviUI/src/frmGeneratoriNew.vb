' Shows the generator archive as one tab button per kind of generator, with a ctrAlberoGeneratori
' tree control behind each tab, and can return the id the user picks. The constructor turns the
' requested kind, fluid and optional central plant into a set of admission flags and clicks one
' tab. The shared click handler checks the flag for that tab, sets only that button's Tag to True,
' repaints the tab strip and calls Mostra. Mostra builds the control for that kind the first time
' and brings it to the front later. A pick leaves through the Seleziona event or the OK button;
' sharing and downloading go through a ctrCloud panel that is created the first time it is needed.
Imports System.Xml
Imports DevComponents.DotNetBar
Imports RensaTra
Imports File = System.IO.File
Imports Path = System.IO.Path
Imports TERMOLOG
Imports TERMOLOG.Archivi

''' <summary>
''' Callers read idSelezione, IDSelezionato and TipoSelezionato after the form closes. The Solo*,
''' RichiediACS and selection settings reach a tree control only when CreControllo builds it, so a
''' control that already exists keeps the values it was built with.
''' </summary>
Public Class frmGeneratoriNew
    Inherits LogicalForm

    ''' <summary>
    ''' Green fill for the strip panel under the active tab and for the OK button at rest; the OK
    ''' MouseLeave handler restores the same RGB values.
    ''' </summary>
    Dim verdolino As Color = Color.FromArgb(27, 163, 33)
    ''' <summary>
    ''' Text colour sistemaPulsanti gives to inactive tab buttons; MouseLeave restores it on an
    ''' untagged button.
    ''' </summary>
    Dim grigiolino As Color = Color.FromArgb(109, 109, 109)
    ''' <summary>
    ''' Text colour of the active tab, and of an untagged tab while the mouse is over it.
    ''' </summary>
    Dim nerolino As Color = Color.FromArgb(53, 53, 53)

    ''' <summary>
    ''' When True, every tree control Mostra builds is put in selection mode and its Seleziona event
    ''' is wired to hoSelezionatoGeneratore.
    ''' </summary>
    Private _StoSelezionandoGeneratore As Boolean = False
    ''' <summary>
    ''' When True, the H/W/C service checkboxes of each new control come from centrale through
    ''' daServizioCentraleAServe instead of all being ticked; this needs a non-Nothing centrale,
    ''' because centrale.Servizio is read with no check.
    ''' </summary>
    Private pFiltraPerServizio As Boolean = False 'indica se si vuole considerare solo i generatori che servono un certo tipo di utenze (serve caso del generatore in una centrale termica)

    ''' <summary>
    ''' TUTTI (0) is the value the click handler tests to skip admission checks altogether.
    ''' CANNA_FUMARIA, CANNE_E_FUMARIE and TERMICO all have the value 1, so a caller passing any of
    ''' them takes the COMBUSTIONE branch in the constructor and in NuovaSubito.
    ''' </summary>
    Enum E_TIPO_GENERATORE
        TUTTI = 0
        COMBUSTIONE = 1
        POMPEDICALORE = 2
        COGENERATORI = 3
        BIOMASSE = 4
        TELERISCALDAMENTO = 5
        TERMOCONVETTORIGAS = 6
        TERMOCONVETTORIELETTRICI = 7
        BOILER = 8
        SCALDAACQUAGAS = 9
        ' names the chimney-flue program (010) uses: the generators that need a flue, the combustion ones
        CANNA_FUMARIA = COMBUSTIONE
        CANNE_E_FUMARIE = COMBUSTIONE
        TERMICO = COMBUSTIONE
        ' used by ctrLeZone_Centrali.MenuEventi.vb
        SCAMBIATORE = 10
    End Enum
    ''' <summary>
    ''' Returned by TipoSelezionato; among the shown members only ChiudiForm writes it, setting it
    ''' back to TUTTI.
    ''' </summary>
    Private pTipoDiGeneratoreSelezionato As E_TIPO_GENERATORE = E_TIPO_GENERATORE.TUTTI

    ''' <summary>
    ''' Holds the caller's E_FLUIDO as an Integer, -1 when none is passed. The constructor and
    ''' NuovaSubito branch on -1, 0 or any other value, and CreControllo copies it into each new
    ''' control.
    ''' </summary>
    Private pFluido As Integer

    ''' <summary>
    ''' Filled by the Seleziona event or by OK, set to 0 by ChiudiForm; read through idSelezione.
    ''' </summary>
    Private _idSelezione As Integer

    ''' <summary>
    ''' The constructor always overwrites this with its parameter (default TUTTI), so the
    ''' COMBUSTIONE initial value is never seen once construction is done.
    ''' </summary>
    Private QualeTipoDiGeneratore As E_TIPO_GENERATORE = E_TIPO_GENERATORE.COMBUSTIONE

    ''' <summary>
    ''' Used only in the POMPEDICALORE branch for fluids other than -1 and 0, where it becomes
    ''' GeotermiaAmmessa.
    ''' </summary>
    Private pdcTerreno As Boolean = False
    Private ariaCalda As Boolean = False
    ''' <summary>
    ''' Optional central plant; when set, the constructor reads its service and system types to
    ''' narrow the admitted tabs.
    ''' </summary>
    Private centrale As cl_CentraleTermica = Nothing

    Public modalitàSelezione As Boolean = False
    ''' <summary>
    ''' Public copy of the picked id, written together with _idSelezione.
    ''' </summary>
    Public IDSelezionato As Integer = 0

    ''' <summary>
    ''' Admission flags, one per tab. All start True, so with TUTTI every tab opens. escludiTutti
    ''' clears them all, and the constructor then turns a subset back on. The click handler reads
    ''' them only when QualeTipoDiGeneratore is not 0.
    ''' </summary>
    Private caldaiaAmmessa As Boolean = True
    Private biomassaAmmessa As Boolean = True
    Private caminiAmmessa As Boolean = True
    Private termoconvettoriGasAmmessa As Boolean = True
    Private termoconvettoriElettriciAmmessa As Boolean = True
    Private AriaCaldaAmmessa As Boolean = True
    Private PompeDiCaloreAmmessa As Boolean = True
    Private MacchineFrigorifereAmmessa As Boolean = True
    Private SplitAmmessa As Boolean = True
    Private GeotermiaAmmessa As Boolean = True
    Private VRFAmmessa As Boolean = True
    Private BoilerAmmessa As Boolean = True
    Private ScaldaacquaGasolioAmmessa As Boolean = True
    Private ScaldaacquaPDCAmmessa As Boolean = True
    Private TeleriscaldamentoAmmessa As Boolean = True
    Private CogeneratoriAmmessa As Boolean = True

    ''' <summary>
    ''' One tree control per kind, created lazily by Mostra and kept until the form closes; ctrSel
    ''' points at the one currently in front and is used by search, OK and the menu items.
    ''' </summary>
    Friend WithEvents ctrCaldaie As ctrAlberoGeneratori
    Friend WithEvents ctrBiomassa As ctrAlberoGeneratori
    Friend WithEvents ctrSel As ctrAlberoGeneratori
    Friend WithEvents ctrtermoGas As ctrAlberoGeneratori
    Friend WithEvents ctrTermoEle As ctrAlberoGeneratori
    Friend WithEvents ctrCamino As ctrAlberoGeneratori
    Friend WithEvents ctrAriaCalda As ctrAlberoGeneratori
    Friend WithEvents ctrCogen As ctrAlberoGeneratori
    Friend WithEvents ctrTelerisc As ctrAlberoGeneratori
    Friend WithEvents ctrPDCGeo As ctrAlberoGeneratori
    Friend WithEvents ctrSplit As ctrAlberoGeneratori
    Friend WithEvents ctrVRF As ctrAlberoGeneratori
    Friend WithEvents ctrMacchinaFrigo As ctrAlberoGeneratori
    Friend WithEvents ctrpDC As ctrAlberoGeneratori
    Friend WithEvents ctrScaldaAcquaGas As ctrAlberoGeneratori
    Friend WithEvents ctrScaldaAcquaPDC As ctrAlberoGeneratori
    Friend WithEvents ctrBoiler As ctrAlberoGeneratori

    ''' <summary>
    ''' Example: ariaCalda True plus a central serving H with Tipologia_SI_H = Diretto admits only
    ''' the gas convector and warm-air tabs and opens gas convectors. It leaves before the Select
    ''' Case, whatever kind was asked for.
    ''' </summary>
    Public Sub New(Optional SelezioneGeneratore As Boolean = False, Optional QualeTipoDiGeneratore As E_TIPO_GENERATORE = E_TIPO_GENERATORE.TUTTI, Optional QualeFluido As Elementi.Generatore.E_FLUIDO = -1, Optional filtraPerServizio As Boolean = False, Optional pdcTerreno As Boolean = False, Optional centrale As cl_CentraleTermica = Nothing, Optional ariaCalda As Boolean = False)
        InitializeComponent()


        ' The property and the public field get the same value; Mostra reads the property, and
        ' CreControllo copies the field.
        StoSelezionandoGeneratore = SelezioneGeneratore
        modalitàSelezione = SelezioneGeneratore
        ' OK and Annulla exist only for picking, so they are hidden when the form is just
        ' browsing.
        btnOK.visible = SelezioneGeneratore
        btnAnnulla.visible = SelezioneGeneratore

        Me.QualeTipoDiGeneratore = QualeTipoDiGeneratore

        pFiltraPerServizio = filtraPerServizio


        ' Shared DotNetBar switch, so it affects every DotNetBar control in the process, not only
        ' this form; on Windows XP text is drawn without TextRenderer.
        DevComponents.DotNetBar.BarUtilities.UseTextRenderer = IIf(Strumenti.Programma.isWinXP, False, True)

        Me.InnerBorderVisibility = False
        Me.BorderColor = Color.Silver
        Me.BorderThickness = 1

        Me.InnerBorderVisibility = False

        Me.BackgroundWorker1.WorkerSupportsCancellation = True

        pFluido = QualeFluido
        Me.pdcTerreno = pdcTerreno

        Me.ariaCalda = ariaCalda
        Me.centrale = centrale

        ' TUTTI skips every admission branch below and just opens the boiler tab.
        Dim isTutti = QualeTipoDiGeneratore = E_TIPO_GENERATORE.TUTTI

        Me.BackColor = Color.FromArgb(210, 210, 210)
        PanelCerca.BackColor = Color.FromArgb(210, 210, 210)
        Me.TableLayoutPanel1.BackColor = Color.FromArgb(238, 238, 238)

        PanelMain.BackColor = Color.White

        ' Every strip panel is coloured here once; sistemaPulsanti and the mouse handlers only
        ' change which ones are visible.
        pnlTabCaldaia.BackColor = verdolino
        pnlTabBiomassa.BackColor = verdolino
        pnlTabPDC.BackColor = verdolino
        pnlTabTelerisc.BackColor = verdolino
        pnlTabFrigo.BackColor = verdolino
        pnlTabTermoconvGas.BackColor = verdolino
        pnlTabTermoconvElet.BackColor = verdolino
        pnlTabCamini.BackColor = verdolino
        pnlTabAriaCalda.BackColor = verdolino
        pnlTabCogen.BackColor = verdolino
        pnlTabVRF.BackColor = verdolino
        pnlTabSplit.BackColor = verdolino
        pnlTabGeo.BackColor = verdolino
        pnlTabScaldaAcquaPDC.BackColor = verdolino
        pnlTabScaldaAcquaGas.BackColor = verdolino
        pnlTabBoiler.BackColor = verdolino

        btnOK.BackColor = verdolino
        btnOK.TextColor = Color.White
        btnAnnulla.BackColor = Color.White
        btnAnnulla.TextColor = Color.Black

        btnNuovo.BackColor = Color.White
        btnAnteprime.BackColor = Color.White
        btnElenco.BackColor = Color.White

        ' The list/preview toggle stays hidden; its click handler still swaps the images if it is
        ' raised.
        btnElenco.Visible = False
        btnAnteprime.Visible = False

        ' Tests on the central plant come first, and each of them returns early, so when one
        ' matches the Select Case on the requested kind never runs.
        If Not isTutti Then

            'PRIMA DI TUTTO VERIFICO ESISTENZA DI CENTRALE TERMICA
            If Not IsNothing(centrale) Then

                ' True only for a plant whose service is heating alone (H) and whose heating
                ' system type for the current building is Diretto; it matters only when combined
                ' with ariaCalda.
                Dim puoAccoppiareSePresenteTA = CBool(centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H AndAlso centrale.Tipologia_SI_H(Archivi.ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)

                ' escludiTutti runs first, so gas convectors and warm air are the only tabs left
                ' enabled.
                If puoAccoppiareSePresenteTA AndAlso ariaCalda Then
                    escludiTutti()
                    termoconvettoriGasAmmessa = True
                    AriaCaldaAmmessa = True
                    btnTermogas.PerformClick()
                    Exit Sub
                End If

                'SE HO IL RISCALDAMENTO VRF DEVO ACCODPPRE OUTIT NON SOLDT
                If centrale.Tipologia_SI_H(Archivi.ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto AndAlso centrale.boolUTA Then
                    'FORZO IL SELETTORE ALL'UNITA' TERMINALE ED ABBINO AL SISTEMA VRF 
                    SplitAmmessa = True
                    ' escludiTutti is not called on this path, so the other admission flags also
                    ' keep their True defaults; the Split tab is then opened.
                    VRFAmmessa = True
                    PompeDiCaloreAmmessa = True
                    btnSplit.PerformClick()
                    Exit Sub
                End If

                ' Same handling as the heating test above, driven here by the cooling system type
                ' (Tipologia_SI_C).
                If centrale.Tipologia_SI_C(Archivi.ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto AndAlso centrale.boolUTA Then
                    'FORZO IL SELETTORE ALL'UNITA' TERMINALE ED ABBINO AL SISTEMA VRF 
                    SplitAmmessa = True
                    VRFAmmessa = True
                    PompeDiCaloreAmmessa = True
                    btnSplit.PerformClick()
                    Exit Sub
                End If


            End If

            ' A kind with no Case here, such as SCAMBIATORE, leaves every flag True and clicks no
            ' tab.
            Select Case QualeTipoDiGeneratore

                Case E_TIPO_GENERATORE.BIOMASSE
                    escludiTutti()
                    ' pFluido -1 admits both flues and biomass and opens biomass; 0 admits and
                    ' opens flues only; any other value admits and opens biomass only.
                    If pFluido = -1 Then
                        caminiAmmessa = True
                        biomassaAmmessa = True
                        btnNuovaBiomassa.PerformClick()
                    ElseIf pFluido = 0 Then
                        caminiAmmessa = True
                        btnCamino.PerformClick()
                    Else
                        biomassaAmmessa = True
                        btnNuovaBiomassa.PerformClick()
                    End If

                Case E_TIPO_GENERATORE.BOILER
                    escludiTutti()
                    boilerAmmessa = True
                    btnBoiler.PerformClick()

                Case E_TIPO_GENERATORE.COGENERATORI
                    escludiTutti()
                    cogeneratoriAmmessa = True
                    btnCoge.PerformClick()

                Case E_TIPO_GENERATORE.COMBUSTIONE
                    escludiTutti()
                    caldaiaAmmessa = True
                    'PER USI CENTRALE
                    If Not IsNothing(centrale) Then
                        ' A plant serving only domestic hot water (W) also admits the gas/oil
                        ' water-heater tab next to boilers, while the boiler tab is still the one
                        ' opened.
                        If centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                            scaldaAcquaGasolioAmmessa = True
                        End If
                    End If
                    'FINE PER USI CENTRALE
                    btnNuovaCaldaia.PerformClick()

                Case E_TIPO_GENERATORE.POMPEDICALORE
                    escludiTutti()

                    'PER USI CENTRALE
                    If Not IsNothing(centrale) Then
                        ' For a W-only plant the heat-pump and heat-pump water-heater tabs are
                        ' admitted and the fluid is not looked at.
                        If centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                            PompeDiCaloreAmmessa = True
                            scaldaAcquaPDCAmmessa = True
                            btnNuovaPDC.PerformClick()
                            Exit Sub
                        End If
                    End If
                    'FINE PER USI CENTRALE

                    If pFluido = -1 Then
                        PompeDiCaloreAmmessa = True
                        SplitAmmessa = True

                        If Not IsNothing(centrale) Then
                            If centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H AndAlso centrale.Tipologia_SI_H(Archivi.ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto Then
                                'FORZO IL SELETTORE ALL'UNITA' TERMINALE CON TIPOLOGIA VRF
                                VRFAmmessa = True
                            End If
                            ' Cooling counterpart of the test above: a C service with a Diretto
                            ' cooling system type also admits VRF.
                            If centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C AndAlso centrale.Tipologia_SI_C(Archivi.ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto Then
                                VRFAmmessa = True
                            End If
                        End If
                        btnNuovaPDC.PerformClick()
                    ElseIf pFluido = 0 Then
                        ' pFluido 0 admits split units (plus VRF under the same plant tests) and
                        ' opens the Split tab; heat pumps stay excluded.
                        SplitAmmessa = True
                        If Not IsNothing(centrale) Then
                            If centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H AndAlso centrale.Tipologia_SI_H(Archivi.ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto Then
                                'FORZO IL SELETTORE ALL'UNITA' TERMINALE CON TIPOLOGIA VRF
                                VRFAmmessa = True
                            End If
                            If centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C AndAlso centrale.Tipologia_SI_C(Archivi.ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto Then
                                VRFAmmessa = True
                            End If
                        End If
                        btnSplit.PerformClick()
                    Else
                        ' For any other fluid, geothermal heat pumps are admitted only when the
                        ' caller passed pdcTerreno True.
                        GeotermiaAmmessa = pdcTerreno
                        PompeDiCaloreAmmessa = True
                        btnNuovaPDC.PerformClick()
                    End If

                Case E_TIPO_GENERATORE.SCALDAACQUAGAS
                    escludiTutti()
                    ScaldaacquaGasolioAmmessa = True
                    btnH2O.PerformClick()

                Case E_TIPO_GENERATORE.TELERISCALDAMENTO
                    escludiTutti()
                    TeleriscaldamentoAmmessa = True
                    btnNuovoTelerisc.PerformClick()

                Case E_TIPO_GENERATORE.TERMOCONVETTORIELETTRICI
                    escludiTutti()
                    termoconvettoriElettriciAmmessa = True
                    btnTermoEl.PerformClick()

                Case E_TIPO_GENERATORE.TERMOCONVETTORIGAS
                    escludiTutti()
                    termoconvettoriGasAmmessa = True
                    btnTermogas.PerformClick()

            End Select
        Else

            ' With no kind requested nothing is excluded, and the boiler tab is the first one
            ' shown.
            btnNuovaCaldaia.PerformClick()

        End If

    End Sub

    ''' <summary>
    ''' Sets all sixteen admission flags to False; callers then turn back on only the tabs they
    ''' want.
    ''' </summary>
    Private Function escludiTutti()
        caldaiaAmmessa = False
        biomassaAmmessa = False
        caminiAmmessa = False
        termoconvettoriGasAmmessa = False
        termoconvettoriElettriciAmmessa = False
        AriaCaldaAmmessa = False
        PompeDiCaloreAmmessa = False
        MacchineFrigorifereAmmessa = False
        SplitAmmessa = False
        GeotermiaAmmessa = False
        VRFAmmessa = False
        BoilerAmmessa = False
        ScaldaacquaGasolioAmmessa = False
        ScaldaacquaPDCAmmessa = False
        TeleriscaldamentoAmmessa = False
        CogeneratoriAmmessa = False
    End Function

    Private Sub frmGeneratoriNew_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub

    ''' <summary>
    ''' While PanelScelta is visible every key is marked handled and ignored. Otherwise only Escape
    ''' has an effect, closing through ChiudiForm so the result is reset; the other listed keys do
    ''' nothing.
    ''' </summary>
    Private Sub frmGeneratoriNew_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next

        If PanelScelta.Visible Then
            e.Handled = True
            Exit Sub
        End If

        Select Case e.KeyCode

            Case Keys.Insert
            Case Keys.Escape
                ChiudiForm()
            Case Keys.Enter
            Case Keys.Delete
            Case Keys.P
            Case Keys.D
            Case Keys.F

        End Select


    End Sub

    ''' <summary>
    ''' The Solo* and RichiediACS values are copied into a tree control only when CreControllo first
    ''' builds it.
    ''' </summary>
    Private _SoloRiscaldamento As Boolean

    Public Property SoloRiscaldamento() As Boolean
        Get
            Return _SoloRiscaldamento
        End Get
        Set(ByVal value As Boolean)
            _SoloRiscaldamento = value
        End Set
    End Property

    Private pEsciDopoNuova As Boolean

    ''' <summary>
    ''' Read in Shown, and only on the NuovaSubito path: when both are True the form closes right
    ''' after being shown.
    ''' </summary>
    Public Property EsciDopoNuova() As Boolean
        Get
            Return pEsciDopoNuova
        End Get
        Set(ByVal value As Boolean)
            pEsciDopoNuova = value
        End Set
    End Property

    Private pNuovaSubito As Boolean

    ''' <summary>
    ''' Setting True marks the Tag of the tab that matches the requested kind and repaints the
    ''' strip; Shown then hides PanelScelta instead of calling Mostra. Other tags are not cleared
    ''' here.
    ''' </summary>
    Public Property NuovaSubito() As Boolean
        Get
            Return pNuovaSubito
        End Get
        Set(ByVal value As Boolean)
            pNuovaSubito = value

            If value Then

                Select Case QualeTipoDiGeneratore

                    Case E_TIPO_GENERATORE.BIOMASSE
                        ' Here pFluido -1 or 0 selects the flue tab for BIOMASSE, whereas the
                        ' constructor opens biomass for -1.
                        If pFluido = -1 OrElse pFluido = 0 Then
                            btnCamino.Tag = True
                        Else
                            btnNuovaBiomassa.Tag = True
                        End If

                    Case E_TIPO_GENERATORE.BOILER
                        btnBoiler.Tag = True

                    Case E_TIPO_GENERATORE.COGENERATORI
                        btnCoge.Tag = True

                    Case E_TIPO_GENERATORE.COMBUSTIONE
                        btnNuovaCaldaia.Tag = True

                    Case E_TIPO_GENERATORE.POMPEDICALORE
                        ' For POMPEDICALORE, -1 or 0 selects the Split tab here, while the
                        ' constructor opens heat pumps for -1.
                        If pFluido = -1 OrElse pFluido = 0 Then
                            btnSplit.Tag = True
                        Else
                            btnNuovaPDC.Tag = True
                        End If

                    Case E_TIPO_GENERATORE.SCALDAACQUAGAS
                        btnH2O.Tag = True

                    Case E_TIPO_GENERATORE.TELERISCALDAMENTO
                        btnNuovoTelerisc.Tag = True

                    Case E_TIPO_GENERATORE.TERMOCONVETTORIELETTRICI
                        btnTermoEl.Tag = True

                    Case E_TIPO_GENERATORE.TERMOCONVETTORIGAS
                        btnTermogas.Tag = True

                End Select

                sistemaPulsanti()

            End If

        End Set
    End Property

    Private _SoloACS As Boolean

    Public Property SoloACS() As Boolean
        Get
            Return _SoloACS
        End Get
        Set(ByVal value As Boolean)
            _SoloACS = value
        End Set
    End Property

    Private _SoloRaffrescamento As Boolean

    Public Property SoloRaffrescamento() As Boolean
        Get
            Return _SoloRaffrescamento
        End Get
        Set(ByVal value As Boolean)
            _SoloRaffrescamento = value
        End Set
    End Property

    Private _SoloReversibili As Boolean

    Public Property SoloReversibili() As Boolean
        Get
            Return _SoloReversibili
        End Get
        Set(ByVal value As Boolean)
            _SoloReversibili = value
        End Set
    End Property

    Private _RichiediACS As Boolean

    Public Property RichiediACS() As Boolean
        Get
            Return _RichiediACS
        End Get
        Set(ByVal value As Boolean)
            _RichiediACS = value
        End Set
    End Property

    ''' <summary>
    ''' Mostra reads this when wiring a new control; the setter only stores the value.
    ''' </summary>
    Public Property StoSelezionandoGeneratore As Boolean
        Get
            Return _StoSelezionandoGeneratore
        End Get
        Set(value As Boolean)
            _StoSelezionandoGeneratore = value
            If _StoSelezionandoGeneratore Then

            End If


        End Set
    End Property

    ''' <summary>
    ''' With NuovaSubito set, the tab list is hidden and, if EsciDopoNuova is also set, the form
    ''' closes at once. Otherwise the strip is repainted and the list shown, but only when
    ''' hoSelezione finds no tagged ButtonX directly inside PanelScelta.
    ''' </summary>
    Private Sub frmGeneratoriNew_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next

        If NuovaSubito Then
            PanelScelta.Visible = False
            If EsciDopoNuova Then
                Me.Close()
            End If
            Exit Sub
        End If

        If Not hoSelezione() Then
            sistemaPulsanti()
            Mostra()
        End If

    End Sub

    ''' <summary>
    ''' When the cloud panel is open, closing is cancelled once: the panel is hidden and Mostra
    ''' brings the current list back, so the next close request really closes.
    ''' </summary>
    Private Sub frmGeneratoriNew_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        On Error Resume Next

        If Not CtrCloud1 Is Nothing AndAlso CtrCloud1.Visible Then

            e.Cancel = True
            CtrCloud1.Visible = False

            Mostra()

        End If

    End Sub

    Public ReadOnly Property idSelezione As Integer
        Get
            Return _idSelezione
        End Get
    End Property

    Public ReadOnly Property TipoSelezionato As E_TIPO_GENERATORE
        Get
            Return pTipoDiGeneratoreSelezionato
        End Get
    End Property

    ''' <summary>
    ''' The tree control passes the chosen id as the event's sender; it is converted to Integer,
    ''' stored in both id fields, and the form closes.
    ''' </summary>
    Private Sub hoSelezionatoGeneratore(ByVal sender As Object, ByVal e As EventArgs)

        IDSelezionato = sender
        _idSelezione = sender
        Me.Close()
    End Sub

    ''' <summary>
    ''' Looks at tab Tags in a fixed order and acts on the first True one. The first visit to a kind
    ''' builds its control, sets its type, selection mode and optional service filter, wires its
    ''' events, adds it to PanelMain and sets nuova. Example: boiler, then biomass, then boiler
    ''' again builds two controls; the third click only brings ctrCaldaie back to the front.
    ''' </summary>
    Private Sub Mostra(Optional idM As Integer = -1)

        Dim nuova As Boolean
        Dim vero = True
        If btnNuovaCaldaia.Tag = True Then

            If IsNothing(ctrCaldaie) Then
                ctrCaldaie = New ctrAlberoGeneratori()
                ctrCaldaie.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.CaldaiaACombustione
                ctrCaldaie.ModalitàSelezione = Me.StoSelezionandoGeneratore

                ' The three checkbox properties are passed ByRef, so VB copies them in and writes
                ' the results back into the control's properties when the call returns.
                If pFiltraPerServizio Then daServizioCentraleAServe(ctrCaldaie.chkH_Checked, ctrCaldaie.chkW_Checked, ctrCaldaie.chkC_Checked)

                ' Seleziona is wired only when picking; Condividi is wired on every control so
                ' sharing works in both modes.
                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrCaldaie.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrCaldaie.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrCaldaie)

                nuova = True
            End If

            ctrSel = ctrCaldaie

        ElseIf btnNuovaBiomassa.Tag = True Then

            If IsNothing(ctrBiomassa) Then
                ctrBiomassa = New ctrAlberoGeneratori()
                ctrBiomassa.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.CaldaiaABiomassa
                ctrBiomassa.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrBiomassa.chkH_Checked, ctrBiomassa.chkW_Checked, ctrBiomassa.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrBiomassa.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrBiomassa.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrBiomassa)

                nuova = True
            End If

            ctrSel = ctrBiomassa

        ElseIf btnTermogas.Tag = True Then

            If IsNothing(ctrtermoGas) Then
                ctrtermoGas = New ctrAlberoGeneratori()
                ctrtermoGas.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.btnTermogas_Checked
                ctrtermoGas.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrtermoGas.chkH_Checked, ctrtermoGas.chkW_Checked, ctrtermoGas.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrtermoGas.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrtermoGas.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrtermoGas)

                nuova = True
            End If

            ctrSel = ctrtermoGas

        ElseIf btnTermoEl.Tag = True Then

            If IsNothing(ctrTermoEle) Then
                ctrTermoEle = New ctrAlberoGeneratori()
                ctrTermoEle.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.btnTermoEl_Checked
                ctrTermoEle.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrTermoEle.chkH_Checked, ctrTermoEle.chkW_Checked, ctrTermoEle.chkC_Checked)

                If StoSelezionandoGeneratore Then
                    AddHandler ctrTermoEle.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrTermoEle.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrTermoEle)

                nuova = True
            End If

            ctrSel = ctrTermoEle

        ElseIf btnCamino.Tag = True Then

            If IsNothing(ctrCamino) Then
                ctrCamino = New ctrAlberoGeneratori()
                ctrCamino.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.Camino
                ctrCamino.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrCamino.chkH_Checked, ctrCamino.chkW_Checked, ctrCamino.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrCamino.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrCamino.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrCamino)

                nuova = True
            End If

            ctrSel = ctrCamino

        ElseIf btnAriaCalda.Tag = True Then

            If IsNothing(ctrAriaCalda) Then
                ctrAriaCalda = New ctrAlberoGeneratori()
                ctrAriaCalda.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.GeneratoreDiAriaCalda
                ctrAriaCalda.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrAriaCalda.chkH_Checked, ctrAriaCalda.chkW_Checked, ctrAriaCalda.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrAriaCalda.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrAriaCalda.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrAriaCalda)

                nuova = True
            End If

            ctrSel = ctrAriaCalda

        ElseIf btnCoge.Tag = True Then

            If IsNothing(ctrCogen) Then
                ctrCogen = New ctrAlberoGeneratori()
                ctrCogen.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.Cogeneratore
                ctrCogen.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrCogen.chkH_Checked, ctrCogen.chkW_Checked, ctrCogen.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrCogen.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrCogen.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrCogen)

                nuova = True
            End If

            ctrSel = ctrCogen

        ElseIf btnNuovoTelerisc.Tag = True Then

            If IsNothing(ctrTelerisc) Then
                ctrTelerisc = New ctrAlberoGeneratori()
                ctrTelerisc.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.Teleriscaldamento
                ctrTelerisc.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrTelerisc.chkH_Checked, ctrTelerisc.chkW_Checked, ctrTelerisc.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrTelerisc.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrTelerisc.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrTelerisc)

                nuova = True
            End If

            ctrSel = ctrTelerisc

        ElseIf btnGeotermia.Tag = True Then

            If IsNothing(ctrPDCGeo) Then
                ctrPDCGeo = New ctrAlberoGeneratori()
                ctrPDCGeo.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.PDCGeotermica
                ctrPDCGeo.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrPDCGeo.chkH_Checked, ctrPDCGeo.chkW_Checked, ctrPDCGeo.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrPDCGeo.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrPDCGeo.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrPDCGeo)

                nuova = True
            End If

            ctrSel = ctrPDCGeo

        ElseIf btnSplit.Tag = True Then

            If IsNothing(ctrSplit) Then
                ctrSplit = New ctrAlberoGeneratori()
                ctrSplit.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.Split
                ctrSplit.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrSplit.chkH_Checked, ctrSplit.chkW_Checked, ctrSplit.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrSplit.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrSplit.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrSplit)

                nuova = True
            End If

            ctrSel = ctrSplit

        ElseIf btnVRF.Tag = True Then

            If IsNothing(ctrVRF) Then
                ctrVRF = New ctrAlberoGeneratori()
                ctrVRF.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.VRF
                ctrVRF.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrVRF.chkH_Checked, ctrVRF.chkW_Checked, ctrVRF.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrVRF.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrVRF.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrVRF)

                nuova = True
            End If

            ctrSel = ctrVRF

        ElseIf btnNuovaMacchinaFrigo.Tag = True Then

            If IsNothing(ctrMacchinaFrigo) Then
                ctrMacchinaFrigo = New ctrAlberoGeneratori()
                ctrMacchinaFrigo.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.MacchinaFrigorifera
                ctrMacchinaFrigo.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrMacchinaFrigo.chkH_Checked, ctrMacchinaFrigo.chkW_Checked, ctrMacchinaFrigo.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrMacchinaFrigo.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrMacchinaFrigo.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrMacchinaFrigo)

                nuova = True
            End If

            ctrSel = ctrMacchinaFrigo

        ElseIf btnNuovaPDC.Tag = True Then

            If IsNothing(ctrpDC) Then
                ctrpDC = New ctrAlberoGeneratori()
                ctrpDC.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.PDC
                ctrpDC.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrpDC.chkH_Checked, ctrpDC.chkW_Checked, ctrpDC.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrpDC.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrpDC.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrpDC)

                nuova = True
            End If

            ctrSel = ctrpDC

        ElseIf btnH2O.Tag = True Then

            If IsNothing(ctrScaldaAcquaGas) Then
                ctrScaldaAcquaGas = New ctrAlberoGeneratori()
                ctrScaldaAcquaGas.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.ScaldaAcquaAGas
                ctrScaldaAcquaGas.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrScaldaAcquaGas.chkH_Checked, ctrScaldaAcquaGas.chkW_Checked, ctrScaldaAcquaGas.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrScaldaAcquaGas.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrScaldaAcquaGas.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrScaldaAcquaGas)

                nuova = True
            End If

            ctrSel = ctrScaldaAcquaGas

        ElseIf btnH2OPDC.Tag = True Then

            If IsNothing(ctrScaldaAcquaPDC) Then
                ctrScaldaAcquaPDC = New ctrAlberoGeneratori()
                ctrScaldaAcquaPDC.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.ScaldaAcquaInPDC
                ctrScaldaAcquaPDC.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrScaldaAcquaPDC.chkH_Checked, ctrScaldaAcquaPDC.chkW_Checked, ctrScaldaAcquaPDC.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrScaldaAcquaPDC.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrScaldaAcquaPDC.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrScaldaAcquaPDC)

                nuova = True
            End If

            ctrSel = ctrScaldaAcquaPDC

        ElseIf btnBoiler.Tag = True Then

            If IsNothing(ctrBoiler) Then
                ctrBoiler = New ctrAlberoGeneratori()
                ctrBoiler.TipoGen = ctrAlberoGeneratori.e_tipo_newgen.Boiler
                ctrBoiler.ModalitàSelezione = Me.StoSelezionandoGeneratore

                If pFiltraPerServizio Then daServizioCentraleAServe(ctrBoiler.chkH_Checked, ctrBoiler.chkW_Checked, ctrBoiler.chkC_Checked)

                If Me.StoSelezionandoGeneratore Then
                    AddHandler ctrBoiler.Seleziona, AddressOf hoSelezionatoGeneratore
                End If
                AddHandler ctrBoiler.Condividi, New ctrAlberoGeneratori.CondividiEventHandler(AddressOf Condividi)
                PanelMain.Controls.Add(ctrBoiler)

                nuova = True
            End If

            ctrSel = ctrBoiler

        End If

        ' Runs for both new and reused controls; the nuova flag decides whether CreControllo also
        ' does the first-time setup.
        CreControllo(nuova)

    End Sub

    ''' <summary>
    ''' For a new control, the filters and options are set before New_Load, so the values are
    ''' already in place when it runs. Without a central filter all three services are ticked. For
    ''' every control, old or new, it ends by bringing ctrSel to the front.
    ''' </summary>
    Private Sub CreControllo(nuova As Boolean)

        On Error Resume Next

        If nuova Then

            ctrSel.Dock = DockStyle.Fill

            If Not pFiltraPerServizio Then
                ctrSel.chkH_Checked = True
                ctrSel.chkW_Checked = True
                ctrSel.chkC_Checked = True
            End If

            ctrSel.SoloACS = SoloACS
            ctrSel.SoloRaffrescamento = SoloRaffrescamento
            ctrSel.SoloRiscaldamento = SoloRiscaldamento
            ctrSel.SoloReversibili = SoloReversibili
            ctrSel.RichiediACS = RichiediACS
            ctrSel.pFluido = pFluido

            ctrSel.ModalitàSelezione = modalitàSelezione

            ctrSel.New_Load()

        End If

        ' PanelMain keeps every control ever built, all docked to fill it; the z-order decides
        ' which one is seen.
        ctrSel.BringTofront()

    End Sub

    ''' <summary>
    ''' Leaves the form without a pick: the id becomes 0 and the type TUTTI, and SetPreferito is
    ''' called with that id of 0 before the form closes.
    ''' </summary>
    Private Sub ChiudiForm()
        On Error Resume Next
        _idSelezione = 0
        _idSelezione = 0
        pTipoDiGeneratoreSelezionato = E_TIPO_GENERATORE.TUTTI

        Elementi.clCollezioneGenerica.SetPreferito(Strumenti.Programma.Nome_db, _idSelezione, True, Elementi.clCollezioneGenerica.E_TIPO.Generatore)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Built by CreaCloud when first needed and added straight to the form, over the tab list.
    ''' </summary>
    Friend WithEvents CtrCloud1 As ctrCloud
    ''' <summary>
    ''' Result of the last cloud download; set in DownloadElemento.
    ''' </summary>
    Private pAggiorna As Boolean
    ''' <summary>
    ''' Set to True at the end of each Condividi call.
    ''' </summary>
    Private pAggiornaCloud As Boolean
    Private pidNuovo As Integer

    ''' <summary>
    ''' A ctrCloud is created and filled to the form on the first call; every call shows it and
    ''' puts it in front. FormClosing hides it to get back to the list.
    ''' </summary>
    Private Sub CreaCloud()

        On Error Resume Next

        If CtrCloud1 Is Nothing Then

            CtrCloud1 = New ctrCloud

            CtrCloud1.CreateControl()

            CtrCloud1.Dock = DockStyle.Fill

            ' The same "GENERATORE" string is used as the type on upload and is the only Tipo that
            ' DownloadElemento imports.
            CtrCloud1.Filtro = "GENERATORE"

            Me.Controls.Add(CtrCloud1)

        End If

        CtrCloud1.Visible = True

        CtrCloud1.BringToFront()


    End Sub

    ''' <summary>
    ''' Only elements whose Tipo is "GENERATORE" are imported, but DownalodCompletato is called for
    ''' every element. The literal 0 passed to the ByRef idNuovo is copied into a temporary, so the
    ''' new id is not kept.
    ''' </summary>
    Private Sub CtrCloud1_DownloadElemento(elemento As TERMOLOG.Strumenti.it.logical.www4.ElementoCommunity) Handles CtrCloud1.DownloadElemento

        On Error Resume Next

        Dim aggMat As String = ""
        Dim aggSpazi As String = ""

        Cursor = Cursors.WaitCursor

        Select Case elemento.Tipo
            Case "GENERATORE"
                pAggiorna = Cloud_Download_Generatore(Strumenti.Programma.Nome_db(), elemento, 0)
        End Select

        Cursor = Cursors.Arrow

        CtrCloud1.DownalodCompletato()

    End Sub

    ''' <summary>
    ''' Makes sure the cloud panel exists and is connected, trying a login when canLogIn allows it
    ''' and otherwise showing a message and stopping. A positive id uploads that generator; zero or
    ''' less just refreshes the cloud list.
    ''' </summary>
    Private Sub Condividi(id As Integer)

        On Error Resume Next

        CreaCloud()

        If Not CtrCloud1.Connesso Then
            If CtrCloud1.canLogIn Then
                CtrCloud1.EseguiLogIN(True)
                If Not CtrCloud1.Connesso Then
                    MsgBox(Archivi.My.Resources.Non_riesco_a_connettermi_al_se, MsgBoxStyle.Information, Archivi.My.Resources.Attenzione)
                    Exit Sub
                End If
            Else
                MsgBox(Archivi.My.Resources.Prima_di_condividere_devi_effe, MsgBoxStyle.Information, Archivi.My.Resources.Attenzione)
                Exit Sub
            End If
        End If

        If id > 0 Then

            Dim nome As String
            Dim guid As String
            Dim xml As String
            Dim immagine = ""
            Dim FileName As String

            ' The same temp file name is used on every share; any old copy is deleted before the
            ' generator is written out.
            FileName = Path.Combine(Strumenti.Programma.Folder_Temp2(), "upload_elemento.xml")

            If File.Exists(FileName) Then File.Delete(FileName)

            Dim ec As New Elementi.Generatore
            ec.RetrieveFromId(Strumenti.Programma.Nome_db(), id)
            ' The last-modified date is read before export and passed to Upload with the XML.
            Dim oldData = ec.DataUltimaModifica

            ' Protected archive generators are refused with a message before anything is written.
            If ec.Protetto Then
                MsgBox(Archivi.My.Resources.I_generatori_di_archivio_che_s, MsgBoxStyle.Information, Archivi.My.Resources.Attenzione)
                Exit Sub
            End If

            ' The generator is serialised with XmlTextWriter into the temp file, whose whole text
            ' is then read back as the upload body.
            Using SW As New System.IO.StreamWriter(FileName)
                Dim XW As New XmlTextWriter(SW)
                ec.WriteXml(XW)
                XW.Close()
            End Using

            ' The cloud entry is named "Marca Nome" and filed under "Generatori/" plus the brand.
            nome = ec.Marca & " " & ec.Nome
            guid = ec.GUID
            xml = File.ReadAllText(FileName)

            ' immagine stays an empty string when the generator has no image.
            If ec.Immagine <> "" Then immagine = ec.Immagine

            CtrCloud1.Upload(nome, guid, xml, "GENERATORE", immagine, "Generatori/" & ec.Marca, oldData, "", "")

        Else

            CtrCloud1.Aggiorna(True)

        End If

        pAggiornaCloud = True

    End Sub

    ''' <summary>
    ''' Shared, so it works without a form instance. It parses the element's XML into a Generatore
    ''' and imports it into nomeDB, asking what to do when the GUID is already present. It returns
    ''' True only when something was written; a cancelled dialog returns Nothing, which VB turns
    ''' into False for a Boolean.
    ''' </summary>
    Public Shared Function Cloud_Download_Generatore(nomeDB As String, Elemento As TERMOLOG.Strumenti.it.logical.www4.ElementoCommunity, ByRef idNuovo As Integer) As Boolean

        On Error Resume Next

        Dim guid As String = ""
        Dim nuovoNome As String = ""
        Dim aggiornato As Boolean

        Dim ec As New Elementi.Generatore

        Dim srC As New System.IO.StringReader(Elemento.Elemento)
        Dim xrC = New XmlTextReader(srC)
        ' With no resolver, external resources named in the downloaded XML are not fetched while
        ' reading.
        xrC.XmlResolver = Nothing
        ' The reader is moved to its first node before ReadXml consumes the generator.
        xrC.Read()
        ec.ReadXml(xrC)

        Dim OldData As Date

        'se esiste già un elemento con lo stesso guid chiedo se sovrascrivere o meno
        If Elementi.clCollezioneGeneratori.EsisteGUID(nomeDB, ec.GUID, guid, OldData) Then

            Dim form As New frmCloud_Azione(guid.Trim(), ec.DataUltimaModifica, OldData)
            If form.ShowDialog() = DialogResult.OK Then

                ' Duplica imports with the overwrite argument False, Sovra with True; with neither
                ' chosen nothing is written and the result stays False.
                If form.RadioButtonDuplica.Checked Then
                    Elementi.clCollezioneGeneratori.IniettaElemento(ec, nomeDB, False, idNuovo, nuovoNome)
                    MsgBox(Archivi.My.Resources.Ho_aggiunto_l_elemento & nuovoNome & Archivi.My.Resources._all_archivio, MsgBoxStyle.Information, Archivi.My.Resources.Attenzione)
                    aggiornato = True
                Else
                    If form.RadioButtonSovra.Checked Then
                        Elementi.clCollezioneGeneratori.IniettaElemento(ec, nomeDB, True, idNuovo, nuovoNome)
                        MsgBox(Archivi.My.Resources.Ho_sovrascritto_l_elemento & nuovoNome & Archivi.My.Resources._nell_archivio, MsgBoxStyle.Information, Archivi.My.Resources.Attenzione)
                        aggiornato = True
                    Else
                        'annulla
                    End If
                End If

            Else
                Return Nothing
            End If

        Else
            ' A GUID not seen before is imported with Id reset to 0, using the same overwrite
            ' argument True as the Sovra branch.
            ec.Id = 0
            Elementi.clCollezioneGeneratori.IniettaElemento(ec, nomeDB, True, idNuovo, nuovoNome)
            MsgBox(Archivi.My.Resources.Ho_aggiunto_l_elemento & nuovoNome & Archivi.My.Resources._all_archivio, MsgBoxStyle.Information, Archivi.My.Resources.Attenzione)
            aggiornato = True
        End If

        Return aggiornato

    End Function

    ''' <summary>
    ''' Shared click handler for all sixteen tabs. When a kind was requested, a tab whose flag is
    ''' False is ignored. Example: with TERMOCONVETTORIGAS, clicking the boiler tab leaves at once
    ''' because caldaiaAmmessa is False.
    ''' </summary>
    Private Sub btnNuovaCaldaia_Click(sender As Object, e As EventArgs) Handles btnNuovaBiomassa.Click, btnNuovaCaldaia.Click, btnNuovaPDC.Click, btnNuovoTelerisc.Click, btnNuovaMacchinaFrigo.Click, btnTermogas.Click, btnTermoEl.Click, btnCamino.Click, btnAriaCalda.Click, btnCoge.Click, btnVRF.Click, btnSplit.Click, btnH2OPDC.Click, btnH2O.Click, btnGeotermia.Click, btnBoiler.Click

        On Error Resume Next

        If Not QualeTipoDiGeneratore = 0 Then

            Select Case True

                Case sender Is btnNuovaCaldaia
                    If Not caldaiaAmmessa Then Exit Sub
                Case sender Is btnNuovaBiomassa
                    If Not biomassaAmmessa Then Exit Sub
                Case sender Is btnCamino
                    If Not caminiAmmessa Then Exit Sub
                Case sender Is btnTermogas
                    If Not termoconvettoriGasAmmessa Then Exit Sub
                Case sender Is btnTermoEl
                    If Not termoconvettoriElettriciAmmessa Then Exit Sub
                Case sender Is btnAriaCalda
                    If Not AriaCaldaAmmessa Then Exit Sub
                Case sender Is btnNuovaPDC
                    If Not PompeDiCaloreAmmessa Then Exit Sub
                Case sender Is btnNuovaMacchinaFrigo
                    If Not MacchineFrigorifereAmmessa Then Exit Sub
                Case sender Is btnSplit
                    If Not SplitAmmessa Then Exit Sub
                Case sender Is btnGeotermia
                    If Not GeotermiaAmmessa Then Exit Sub
                Case sender Is btnVRF
                    If Not VRFAmmessa Then Exit Sub
                Case sender Is btnBoiler
                    If Not boilerAmmessa Then Exit Sub
                Case sender Is btnH2O
                    If Not ScaldaacquaGasolioAmmessa Then Exit Sub
                Case sender Is btnH2OPDC
                    If Not ScaldaacquaPDCAmmessa Then Exit Sub
                Case sender Is btnNuovoTelerisc
                    If Not TeleriscaldamentoAmmessa Then Exit Sub
                Case sender Is btnCoge
                    If Not cogeneratoriAmmessa Then Exit Sub
            End Select

        End If

        ' Every control in TableLayoutPanel1, panels included, is set to False so that afterwards
        ' exactly one tab Tag is True; both sistemaPulsanti and Mostra read these Tags.
        For vc = 0 To TableLayoutPanel1.Controls.Count - 1
            TableLayoutPanel1.Controls(vc).Tag = False
        Next

        sender.Tag = True

        sistemaPulsanti()

        ' Processes pending messages, including the repaint of the tab strip, before Mostra, which
        ' may build and load a new control.
        Application.DoEvents()

        Mostra()

    End Sub

    ''' <summary>
    ''' First hides every panel and greys every ButtonX in TableLayoutPanel1, then for each tab
    ''' whose Tag is True gives it a white background, dark text and its green strip panel.
    ''' </summary>
    Private Sub sistemaPulsanti()

        Dim bianco As Color = Color.White
        Dim grigio As Color = Color.FromArgb(238, 238, 238)

        For vc = 0 To TableLayoutPanel1.Controls.Count - 1
            If TypeOf TableLayoutPanel1.Controls(vc) Is Panel Then
                TableLayoutPanel1.Controls(vc).Visible = False
            ElseIf TypeOf TableLayoutPanel1.Controls(vc) Is DevComponents.DotNetBar.ButtonX Then
                TableLayoutPanel1.Controls(vc).BackColor = grigio
                DirectCast(TableLayoutPanel1.Controls(vc), ButtonX).TextColor = grigiolino
            End If
        Next

        If btnNuovaCaldaia.Tag Then
            btnNuovaCaldaia.BackColor = bianco
            btnNuovaCaldaia.TextColor = nerolino
            pnlTabCaldaia.Visible = True
        End If
        If btnNuovaBiomassa.Tag Then
            btnNuovaBiomassa.BackColor = bianco
            btnNuovaBiomassa.TextColor = nerolino
            pnlTabBiomassa.Visible = True
        End If
        If btnNuovaPDC.Tag Then
            btnNuovaPDC.BackColor = bianco
            btnNuovaPDC.TextColor = nerolino
            pnlTabPDC.Visible = True
        End If
        If btnNuovoTelerisc.Tag Then
            btnNuovoTelerisc.BackColor = bianco
            btnNuovoTelerisc.TextColor = nerolino
            pnlTabTelerisc.Visible = True
        End If
        If btnNuovaMacchinaFrigo.Tag Then
            btnNuovaMacchinaFrigo.BackColor = bianco
            btnNuovaMacchinaFrigo.TextColor = nerolino
            pnlTabFrigo.Visible = True
        End If
        If btnTermogas.Tag Then
            btnTermogas.BackColor = bianco
            btnTermogas.TextColor = nerolino
            pnlTabTermoconvGas.Visible = True
        End If
        If btnTermoEl.Tag Then
            btnTermoEl.BackColor = bianco
            btnTermoEl.TextColor = nerolino
            pnlTabTermoconvElet.Visible = True
        End If
        If btnCamino.Tag Then
            btnCamino.BackColor = bianco
            btnCamino.TextColor = nerolino
            pnlTabCamini.Visible = True
        End If
        If btnAriaCalda.Tag Then
            btnAriaCalda.BackColor = bianco
            btnAriaCalda.TextColor = nerolino
            pnlTabAriaCalda.Visible = True
        End If
        If btnCoge.Tag Then
            btnCoge.BackColor = bianco
            btnCoge.TextColor = nerolino
            pnlTabCogen.Visible = True
        End If
        If btnVRF.Tag Then
            btnVRF.BackColor = bianco
            btnVRF.TextColor = nerolino
            pnlTabVRF.Visible = True
        End If
        If btnSplit.Tag Then
            btnSplit.BackColor = bianco
            btnSplit.TextColor = nerolino
            pnlTabSplit.Visible = True
        End If
        If btnGeotermia.Tag Then
            btnGeotermia.BackColor = bianco
            btnGeotermia.TextColor = nerolino
            pnlTabGeo.Visible = True
        End If
        If btnH2OPDC.Tag Then
            btnH2OPDC.BackColor = bianco
            btnH2OPDC.TextColor = nerolino
            pnlTabScaldaAcquaPDC.Visible = True
        End If
        If btnH2O.Tag Then
            btnH2O.BackColor = bianco
            btnH2O.TextColor = nerolino
            pnlTabScaldaAcquaGas.Visible = True
        End If
        If btnBoiler.Tag Then
            btnBoiler.BackColor = bianco
            btnBoiler.TextColor = nerolino
            pnlTabBoiler.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Hover look for inactive tabs; a tagged tab is left alone so the active tab keeps its
    ''' colours.
    ''' </summary>
    Private Sub btnSerramento1_MouseEnter(sender As Object, e As EventArgs) Handles btnNuovaBiomassa.MouseEnter, btnNuovaCaldaia.MouseEnter, btnNuovaPDC.MouseEnter, btnNuovoTelerisc.MouseEnter, btnNuovaMacchinaFrigo.MouseEnter, btnTermogas.MouseEnter, btnTermoEl.MouseEnter, btnCamino.MouseEnter, btnAriaCalda.MouseEnter, btnCoge.MouseEnter, btnVRF.MouseEnter, btnSplit.MouseEnter, btnH2OPDC.MouseEnter, btnH2O.MouseEnter, btnGeotermia.MouseEnter, btnBoiler.MouseEnter

        On Error Resume Next

        If sender.tag Then Exit Sub

        sender.BackColor = Color.FromArgb(253, 250, 250)
        sender.TextColor = nerolino

    End Sub

    ''' <summary>
    ''' Restores the inactive look and hides that tab's strip panel; the tagged tab keeps both.
    ''' </summary>
    Private Sub btnSerramento1_MouseLeave(sender As Object, e As EventArgs) Handles btnNuovaBiomassa.MouseLeave, btnNuovaCaldaia.MouseLeave, btnNuovaPDC.MouseLeave, btnNuovoTelerisc.MouseLeave, btnNuovaMacchinaFrigo.MouseLeave, btnTermogas.MouseLeave, btnTermoEl.MouseLeave, btnCamino.MouseLeave, btnAriaCalda.MouseLeave, btnCoge.MouseLeave, btnVRF.MouseLeave, btnSplit.MouseLeave, btnH2OPDC.MouseLeave, btnH2O.MouseLeave, btnGeotermia.MouseLeave, btnBoiler.MouseLeave

        On Error Resume Next

        If sender.tag Then Exit Sub

        sender.BackColor = Color.FromArgb(238, 238, 238)
        sender.TextColor = grigiolino

        Select Case True

            Case sender Is btnNuovaCaldaia
                pnlTabCaldaia.Visible = False
            Case sender Is btnNuovaBiomassa
                pnlTabBiomassa.Visible = False
            Case sender Is btnNuovaPDC
                pnlTabPDC.Visible = False
            Case sender Is btnNuovoTelerisc
                pnlTabTelerisc.Visible = False
            Case sender Is btnNuovaMacchinaFrigo
                pnlTabFrigo.Visible = False
            Case sender Is btnTermogas
                pnlTabTermoconvGas.Visible = False
            Case sender Is btnTermoEl
                pnlTabTermoconvElet.Visible = False
            Case sender Is btnCamino
                pnlTabCamini.Visible = False
            Case sender Is btnAriaCalda
                pnlTabAriaCalda.Visible = False
            Case sender Is btnCoge
                pnlTabCogen.Visible = False
            Case sender Is btnVRF
                pnlTabVRF.Visible = False
            Case sender Is btnSplit
                pnlTabSplit.Visible = False
            Case sender Is btnGeotermia
                pnlTabGeo.Visible = False
            Case sender Is btnH2OPDC
                pnlTabScaldaAcquaPDC.Visible = False
            Case sender Is btnH2O
                pnlTabScaldaAcquaGas.Visible = False
            Case sender Is btnBoiler
                pnlTabBoiler.Visible = False

        End Select

    End Sub

    ''' <summary>
    ''' True as soon as any ButtonX directly inside PanelScelta has a True Tag; other kinds of
    ''' control there are skipped.
    ''' </summary>
    Private Function hoSelezione() As Boolean

        On Error Resume Next

        Dim btn As ButtonX

        For vc = 0 To PanelScelta.Controls.Count - 1

            If TypeOf PanelScelta.Controls(vc) Is ButtonX Then

                btn = PanelScelta.Controls(vc)

                If btn.Tag Then Return True

            End If

        Next

        Return False

    End Function

    ''' <summary>
    ''' Turns the plant's service into three flags. Example: HC sets H and C True and W False. A
    ''' service value not listed here leaves all three False.
    ''' </summary>
    Private Sub daServizioCentraleAServe(ByRef serveH As Boolean, ByRef serveW As Boolean, ByRef serveC As Boolean)

        serveH = False
        serveW = False
        serveC = False

        Select Case centrale.Servizio

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                serveH = True

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                serveW = True

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                serveH = True
                serveW = True

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                serveC = True

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                serveH = True
                serveC = True

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                serveH = True
                serveW = True
                serveC = True

        End Select

    End Sub

    ''' <summary>
    ''' Only the control now in front gets the search text; controls brought back later keep
    ''' whatever search they had before.
    ''' </summary>
    Private Sub txtRicerca_TextChanged(sender As Object, e As EventArgs) Handles txtRicerca.TextChanged

        On Error Resume Next

        If Not IsNothing(ctrSel) Then
            ctrSel.SettaRicerca(sender.text)
        End If

    End Sub

    Private Sub frmGeneratoriNew_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' x adds the widths of the main and choice panels and the left padding, then subtracts the
        ' width of btnNuovo and a fixed 33; y sits 16 below the top of PanelMain.
        Dim x As Integer = PanelMain.Width + PanelScelta.Width + Me.Padding.Left - btnNuovo.Width - 33
        Dim y As Integer = PanelMain.Top + 16

        btnNuovo.Location = New Point(x, y)

    End Sub

    Private Sub OK_Button_MouseEnter(sender As Object, e As EventArgs) Handles btnOK.MouseEnter
        btnOK.BackColor = Color.FromArgb(16, 206, 25)

    End Sub

    Private Sub OK_Button_MouseLeave(sender As Object, e As EventArgs) Handles btnOK.MouseLeave
        btnOK.BackColor = Color.FromArgb(27, 163, 33)

    End Sub

    Private Sub Cancel_Button_MouseEnter(sender As Object, e As EventArgs) Handles btnAnnulla.MouseEnter
        btnAnnulla.BackColor = Color.FromArgb(234, 229, 229)

    End Sub

    Private Sub Cancel_Button_MouseLeave(sender As Object, e As EventArgs) Handles btnAnnulla.MouseLeave
        btnAnnulla.BackColor = Color.FromArgb(255, 255, 255)
    End Sub

    ''' <summary>
    ''' Takes the id from the control now in front; this needs ctrSel to be set, and there is no
    ''' error handler here.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        IDSelezionato = ctrSel.idSelezionato
        _idSelezione = ctrSel.idSelezionato
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancelling goes through ChiudiForm, so callers see id 0 and type TUTTI.
    ''' </summary>
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ChiudiForm()


    End Sub

    ''' <summary>
    ''' The two view buttons act as a pair: only the sender keeps a True Tag, and the images are
    ''' swapped to match.
    ''' </summary>
    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles btnElenco.Click, btnAnteprime.Click
        btnElenco.Tag = False
        btnAnteprime.Tag = False
        sender.tag = True
        sistemaBottoniVisualizzazione()
    End Sub

    Private Sub sistemaBottoniVisualizzazione()

        If btnAnteprime.Tag Then
            btnAnteprime.Image = My.Resources.bottoneAnteprima1
        Else
            btnAnteprime.Image = My.Resources.bottoneAnteprima2
        End If

        If btnElenco.Tag Then
            btnElenco.Image = My.Resources.bottoneLista1
        Else
            btnElenco.Image = My.Resources.bottoneLista2
        End If

    End Sub

    ''' <summary>
    ''' Draws a one-pixel grey border; the width and height are reduced by one because DrawRectangle
    ''' would otherwise put the right and bottom edges outside the button.
    ''' </summary>
    Private Sub Cancel_Button_Paint(sender As Object, e As PaintEventArgs) Handles btnAnnulla.Paint
        Using p As New Pen(Color.FromArgb(159, 159, 159))
            e.Graphics.DrawRectangle(p, 0, 0, btnAnnulla.Width - 1, btnAnnulla.Height - 1)
        End Using
    End Sub

    ''' <summary>
    ''' ButtonItem1 asks the current control for a new element; ButtonItem3 imports from the archive
    ''' and then reloads the current control.
    ''' </summary>
    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click, ButtonItem3.Click
        On Error Resume Next

        Select Case True

            Case sender Is ButtonItem1
                ctrSel.Nuovo
            Case sender Is ButtonItem3
                Globale.ImportaDaArchiviMDB()
                MostraElementiArchivio()

            Case Else

        End Select


    End Sub

    ''' <summary>
    ''' Only ctrSel is reloaded; controls for other kinds keep the data they loaded before.
    ''' </summary>
    Private Sub MostraElementiArchivio()
        On Error Resume Next

        ctrSel.New_Load()


    End Sub
End Class
