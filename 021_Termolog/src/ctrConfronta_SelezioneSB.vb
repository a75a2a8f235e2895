' Implements a user control where the user picks a renovation scenario and, for some entries, a
' sub-scenario, and reports the pick to its container through two events. Each panel and button
' gets a pipe-separated string tag in initControlli, either "scenario|substitution" or
' "scenario|substitution|text|text". The click handlers split that tag back into enum values
' before raising ScenarioSelezionato or SottoScenarioSelezionato. Clicks on the PanelGrafica
' surface are hit-tested against the child panels' bounds and forwarded to the same handlers. The
' container fills the dropdown buttons through the Add methods, and the panel handlers expand a
' dropdown only once it holds items.
Imports TERMOLOG.Archivi.Certificazione.Scenario
Imports TERMOLOG.Archivi.Certificazione.Sostituzione

Public Class ctrConfronta_SelezioneSB

    ''' <summary>
    ''' Raised for a plain scenario pick. Every RaiseEvent in this class passes True for
    ''' daMappaInterattiva.
    ''' </summary>
    Public Event ScenarioSelezionato(ByVal scenario As Archivi.Certificazione.Scenario.E_TIPO_REN, ByVal sostituzione As Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES, ByVal daMappaInterattiva As Boolean)
    ''' <summary>
    ''' Raised for a sub-scenario pick. For the four fixed sub-scenario panels, text and tag both
    ''' come from the tag's third and fourth fields. For dynamic sub-buttons they are the button's
    ''' own Text and Tag.
    ''' </summary>
    Public Event SottoScenarioSelezionato(ByVal scenario As Archivi.Certificazione.Scenario.E_TIPO_REN, ByVal sostituzione As Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES, ByVal text As String, ByVal tag As Object, ByVal daMappaInterattiva As Boolean)


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Must run after InitializeComponent, because it writes Tag and BackColor on
        ' designer-created controls.
        initControlli()

    End Sub

    ''' <summary>
    ''' Tag string of the most recent click, shared by all handlers. The dynamic sub-button handler
    ''' keeps the previous value when its parent has no tag.
    ''' </summary>
    Dim LastTag As String

    ''' <summary>
    ''' Builds every selection tag. An enum concatenated with &amp; is written as its numeric value,
    ''' so "REN3|1" is stored as digits and parsed back with CType in the handlers. Later lines copy
    ''' tags already set, so a source tag must be assigned before any line that copies it.
    ''' </summary>
    Private Sub initControlli()
        PanelNoScrollOnFocus1.BackColor = Color.FromArgb(255, 128, 0)
        PanelNoScrollOnFocus2.BackColor = Color.FromArgb(11, 148, 210)
        PanelNoScrollOnFocus3.BackColor = Color.FromArgb(150, 195, 124)

        'riassegno il Tag del pannello
        pnlDemolizioneRicostruzione.Tag = E_TIPO_REN.PROGETTO & "|" & 16 & "|" & "Demolizione e Ricostruzione" & "|" & "Demolizione e Ricostruzione"
        ' Sub-scenario panels carry four fields, and the handlers read fields 2 and 3 as the
        ' event's text and tag. A two-field tag here would make Split(...)(2) fail, and the error
        ' would be swallowed.
        pnlTrasformazioneCentralizzato.Tag = E_TIPO_REN.PROGETTO & "|" & 16 & "|" & "Trasformazione impianto centralizzato" & "|" & "Trasformazione impianto centralizzato"
        pnlRistrutturazione1L.Tag = E_TIPO_REN.PROGETTO & "|" & 16 & "|" & "Ristrutturazione importante di 1° livello" & "|" & "Ristrutturazione importante di 1° livello"
        pnlRiqualificazioneImpianto.Tag = E_TIPO_REN.PROGETTO & "|" & 16 & "|" & "Ristrutturazione completa dell'impianto" & "|" & "Ristrutturazione completa dell'impianto"
        ' Some entries use a literal substitution code such as 0, 1 or 8 instead of a named
        ' member. It is converted to E_TIPO_SOSTITUZIONES in the same way.
        pnlIsolamentoOpache.Tag = E_TIPO_REN.REN1 & "|" & 0
        pnlIsolamentoCoperture.Tag = E_TIPO_REN.REN1 & "|" & E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
        pnlSostituzioneSerramenti.Tag = E_TIPO_REN.REN2 & "|" & 0
        pnlPellicoleSolari.Tag = E_TIPO_REN.REN2 & "|" & E_TIPO_SOSTITUZIONES.E_PELLICOLE
        pnlSchermatureMobili.Tag = E_TIPO_REN.REN2 & "|" & E_TIPO_SOSTITUZIONES.E_SCHERMATURE
        pnlChiusureOscuranti.Tag = E_TIPO_REN.REN2 & "|" & E_TIPO_SOSTITUZIONES.E_CHIUSURE
        pnlSostituzioneGen.Tag = E_TIPO_REN.REN3 & "|" & 1
        ' A button copies its panel's tag so that both raise identical values.
        btnSostituzioneGen.Tag = pnlSostituzioneGen.Tag
        pnlValvoleRegolazione.Tag = E_TIPO_REN.REN3 & "|" & E_TIPO_SOSTITUZIONES.E_VALVOLE
        pnlValvoleRegolazione2.Tag = pnlValvoleRegolazione.Tag
        pnlPompeH.Tag = E_TIPO_REN.REN3 & "|" & 8
        btnPompeH.Tag = pnlPompeH.Tag
        pnlUTA.Tag = E_TIPO_REN.REN3 & "|" & E_TIPO_SOSTITUZIONES.E_UTA
        btnUTA.Tag = pnlUTA.Tag
        pnlContabilizzazione.Tag = E_TIPO_REN.REN3 & "|" & E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
        pnlVMC.Tag = E_TIPO_REN.REN5 & "|" & E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
        pnlRelamping.Tag = E_TIPO_REN.REN5 & "|" & E_TIPO_SOSTITUZIONES.RELAMPING
        pnlBACS.Tag = E_TIPO_REN.REN5 & "|" & E_TIPO_SOSTITUZIONES.E_BACS
        pnlColonnineRicarica.Tag = E_TIPO_REN.REN5 & "|" & E_TIPO_SOSTITUZIONES.E_COLONNINA
        pnlBarriereArchitettoniche.Tag = E_TIPO_REN.REN5 & "|" & E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
        pnlPannelliFoto.Tag = E_TIPO_REN.REN6 & "|" & E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
        ' Shares its value with pnlPannelliFoto. The photovoltaic handlers negate the number so
        ' the receiver can tell the two entries apart by sign.
        pnlCollettoriSolari.Tag = E_TIPO_REN.REN6 & "|" & E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO

        'e allineo i tag delle sottoselezioni
        btnDemolizioneRicostruzione.Tag = pnlDemolizioneRicostruzione.Tag
        btnRistrutturazione1L.Tag = pnlRistrutturazione1L.Tag
        btnIsolamentoOpache.Tag = pnlIsolamentoOpache.Tag
        btnTrasformazioneCentralizzato.Tag = pnlTrasformazioneCentralizzato.Tag
        btnCollettoriSolari.Tag = pnlCollettoriSolari.Tag
        btnRiqualificazioneImp.Tag = pnlRiqualificazioneImpianto.Tag

        btnSostituzioneGen2.Tag = btnSostituzioneGen.Tag
        btnIsolementoOpache2.Tag = pnlIsolamentoOpache.Tag
        btnIsolementoCoperture.Tag = pnlIsolamentoCoperture.Tag
        btnCollettoriSolari2.Tag = pnlCollettoriSolari.Tag
        btnRiqualificazioneImp2.Tag = pnlRiqualificazioneImpianto.Tag

        btnSostituzioneGenGR.Tag = btnSostituzioneGen2.Tag

        btnPannelliFotovoltaici.Tag = pnlPannelliFoto.Tag
        btnBACS.Tag = pnlBACS.Tag
        btnSchermature.Tag = pnlSchermatureMobili.Tag
        btnSerramenti.Tag = pnlSostituzioneSerramenti.Tag
        btnChiusure.Tag = pnlChiusureOscuranti.Tag
        btnColonnine.Tag = pnlColonnineRicarica.Tag
        btnBarriere.Tag = pnlBarriereArchitettoniche.Tag

        btnPellicole.Tag = pnlPellicoleSolari.Tag
        btnValvole.Tag = pnlValvoleRegolazione.Tag

        btnPompeHGR.Tag = btnPompeH.Tag
        btnUTAHGR.Tag = btnUTA.Tag

        btnContabilizzazione.Tag = pnlContabilizzazione.Tag

        ' The cooling entries are grouped here, and every copy follows the panel assignment it
        ' reads.
        pnlMacchineFrigo.Tag = E_TIPO_REN.REN4 & "|" & 1
        btnMacchineFrigo.Tag = pnlMacchineFrigo.Tag
        btnMacchineFrigoGR.Tag = btnMacchineFrigo.Tag

        pnlPompeC.Tag = E_TIPO_REN.REN4 & "|" & 8
        pnlPompeC2.Tag = pnlPompeC.Tag
        btnPompeC.Tag = pnlPompeC.Tag
        btnPompeCGR.Tag = btnPompeC.Tag
        btnPompeCGR2.Tag = btnPompeC.Tag

        btnVMC.Tag = pnlVMC.Tag
        btnRelamping.Tag = pnlRelamping.Tag

    End Sub

    ''' <summary>
    ''' Shared handler for single-level scenario panels. pnlSostituzioneGen and the other dropdown
    ''' panels also have a dedicated handler that expands their list.
    ''' </summary>
    Private Sub eventoPannelliSelezioneScenario_Click(sender As Object, e As EventArgs) Handles pnlSostituzioneGen.Click, pnlCollettoriSolari.Click, pnlIsolamentoCoperture.Click, pnlIsolamentoOpache.Click, pnlRelamping.Click, pnlVMC.Click, pnlSchermatureMobili.Click, pnlSostituzioneSerramenti.Click, pnlPompeC2.Click, pnlPompeC.Click, pnlContabilizzazione.Click, pnlValvoleRegolazione.Click, pnlValvoleRegolazione2.Click, pnlBACS.Click, pnlColonnineRicarica.Click, pnlChiusureOscuranti.Click, pnlBarriereArchitettoniche.Click, pnlPellicoleSolari.Click, pnlUTA.Click, pnlPompeH.Click, pnlMacchineFrigo.Click

        ' With Resume Next, a missing tag or a failing conversion raises no event instead of
        ' throwing. An exception thrown inside a subscriber's handler is swallowed as well.
        On Error Resume Next

        ' The Tag is read late-bound and stored as a String.
        LastTag = CType(sender, Object).tag

        If LastTag.Contains("|") = False Then Exit Sub

        ' Field 0 is parsed into the scenario and field 1 into the substitution. For example, a
        ' tag built as REN2 & "|" & E_PELLICOLE yields exactly those two enum values.
        RaiseEvent ScenarioSelezionato(CType(LastTag.Split("|")(0), Archivi.Certificazione.Scenario.E_TIPO_REN), CType(LastTag.Split("|")(1), Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES), True)

    End Sub

    Private Sub eventoPannelliSelezioneScenario2_Click(sender As Object, e As EventArgs) Handles pnlPannelliFoto.Click

        On Error Resume Next

        LastTag = CType(sender, Object).tag

        If LastTag.Contains("|") = False Then Exit Sub

        ' Negates the substitution code before converting. For example, a stored value of 7 is
        ' raised as -7, which distinguishes the photovoltaic panel from pnlCollettoriSolari even
        ' though both carry the same tag.
        RaiseEvent ScenarioSelezionato(CType(LastTag.Split("|")(0), Archivi.Certificazione.Scenario.E_TIPO_REN), CType((0 - CInt(LastTag.Split("|")(1))).ToString, Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES), True)

    End Sub

    ''' <summary>
    ''' Button counterpart of the panel handler, with the same tag format and the same conversion.
    ''' </summary>
    Private Sub eventoBottoniSelezioneScenario_Click(sender As Object, e As EventArgs) Handles btnIsolamentoOpache.Click, btnIsolementoCoperture.Click, btnRelamping.Click, btnVMC.Click, btnPompeC.Click, btnChiusure.Click, btnContabilizzazione.Click, btnValvole.Click, btnBACS.Click, btnColonnine.Click, btnBarriere.Click, btnPellicole.Click, btnUTA.Click, btnPompeH.Click, btnMacchineFrigo.Click, btnPompeCGR2.Click, btnIsolementoOpache2.Click, btnPompeCGR.Click, btnPompeHGR.Click, btnUTAHGR.Click, btnMacchineFrigoGR.Click, btnSostituzioneGenGR.Click, btnSostituzioneGen2.Click, btnCollettoriSolari2.Click, btnCollettoriSolari.Click, btnSostituzioneGen.Click, btnSchermature.Click, btnSerramenti.Click

        On Error Resume Next

        LastTag = CType(sender, Object).tag

        If LastTag.Contains("|") = False Then Exit Sub

        RaiseEvent ScenarioSelezionato(CType(LastTag.Split("|")(0), Archivi.Certificazione.Scenario.E_TIPO_REN), CType(LastTag.Split("|")(1), Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES), True)

    End Sub

    Private Sub eventoBottoniSelezioneScenario2_Click(sender As Object, e As EventArgs) Handles btnPannelliFotovoltaici.Click

        On Error Resume Next

        LastTag = CType(sender, Object).tag

        If LastTag.Contains("|") = False Then Exit Sub

        ' Same negation as the panel version, but the negated integer is converted directly
        ' without going through a string.
        RaiseEvent ScenarioSelezionato(CType(LastTag.Split("|")(0), Archivi.Certificazione.Scenario.E_TIPO_REN), CType(0 - CInt(LastTag.Split("|")(1)), Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES), True)

    End Sub


    ''' <summary>
    ''' Handles the four fixed sub-scenario panels, whose tags carry four fields.
    ''' </summary>
    Private Sub eventoPannelliSottoselezioneScenario_Click(sender As Object, e As EventArgs) Handles pnlDemolizioneRicostruzione.Click, pnlTrasformazioneCentralizzato.Click, pnlRistrutturazione1L.Click, pnlRiqualificazioneImpianto.Click

        On Error Resume Next

        LastTag = CType(sender, Object).tag

        If LastTag.Contains("|") = False Then Exit Sub

        RaiseEvent SottoScenarioSelezionato(CType(LastTag.Split("|")(0), Archivi.Certificazione.Scenario.E_TIPO_REN), CType(LastTag.Split("|")(1), Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES), LastTag.Split("|")(2), LastTag.Split("|")(3), True)

    End Sub



    ''' <summary>
    ''' Has no Handles clause; CreateSubButton attaches it to each dynamic sub-button. The scenario
    ''' and substitution come from the parent item's tag, while the event's text and tag come from
    ''' the clicked sub-button itself.
    ''' </summary>
    Private Sub eventoBottoniSottoselezioneScenario_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        ' Late-bound access to the parent's tag. If the parent tag is Nothing, LastTag keeps the
        ' value from the previous click.
        If Not IsNothing(sender.parent.tag) Then
            LastTag = sender.parent.tag
        End If


        If LastTag.Contains("|") = False Then Exit Sub

        RaiseEvent SottoScenarioSelezionato(CType(LastTag.Split("|")(0), Archivi.Certificazione.Scenario.E_TIPO_REN), CType(LastTag.Split("|")(1), Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES), sender.text, sender.tag, True)

    End Sub

    ''' <summary>
    ''' Same parsing as the sub-scenario panel handler, applied to the buttons that copy those
    ''' panels' four-field tags.
    ''' </summary>
    Private Sub eventoBottoniSottoselezioneScenario2_Click(sender As Object, e As EventArgs) Handles btnDemolizioneRicostruzione.Click, btnRistrutturazione1L.Click, btnTrasformazioneCentralizzato.Click, btnRiqualificazioneImp.Click, btnRiqualificazioneImp2.Click

        On Error Resume Next

        LastTag = CType(sender, Object).tag

        If LastTag.Contains("|") = False Then Exit Sub

        RaiseEvent SottoScenarioSelezionato(CType(LastTag.Split("|")(0), Archivi.Certificazione.Scenario.E_TIPO_REN), CType(LastTag.Split("|")(1), Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES), LastTag.Split("|")(2), LastTag.Split("|")(3), True)

    End Sub

    ''' <summary>
    ''' Adds the same heating entry to all three generator dropdowns. Each dropdown gets its own
    ''' ButtonItem instance, and the instances share text and tag.
    ''' </summary>
    Public Sub AddGeneratoreH(text As String, tag As Object)

        On Error Resume Next

        ' Each call creates a fresh item, so one dropdown does not hold another's instance.
        ' Calling this twice with the same arguments adds a duplicate entry.
        btnSostituzioneGen.SubItems.Add(CreateSubButton(text, tag))
        btnSostituzioneGen2.SubItems.Add(CreateSubButton(text, tag))
        btnSostituzioneGenGR.SubItems.Add(CreateSubButton(text, tag))

    End Sub

    ''' <summary>
    ''' Cooling generators go to the two btnMacchineFrigo dropdowns.
    ''' </summary>
    Public Sub AddGeneratoreC(text As String, tag As Object)

        On Error Resume Next

        btnMacchineFrigo.SubItems.Add(CreateSubButton(text, tag))
        btnMacchineFrigoGR.SubItems.Add(CreateSubButton(text, tag))

    End Sub

    Public Sub AddPompaH(text As String, tag As Object)

        On Error Resume Next

        btnPompeH.SubItems.Add(CreateSubButton(text, tag))
        btnPompeHGR.SubItems.Add(CreateSubButton(text, tag))

    End Sub

    ''' <summary>
    ''' Cooling pumps are added to three dropdowns, including btnPompeCGR2, which pnlPompeC2
    ''' expands.
    ''' </summary>
    Public Sub AddPompaC(text As String, tag As Object)

        On Error Resume Next

        btnPompeC.SubItems.Add(CreateSubButton(text, tag))
        btnPompeCGR.SubItems.Add(CreateSubButton(text, tag))
        btnPompeCGR2.SubItems.Add(CreateSubButton(text, tag))

    End Sub

    Public Sub AddUtaH(text As String, tag As Object)

        On Error Resume Next

        btnUTA.SubItems.Add(CreateSubButton(text, tag))
        btnUTAHGR.SubItems.Add(CreateSubButton(text, tag))

    End Sub

    ''' <summary>
    ''' Builds one dropdown entry that carries the caller's tag. Wiring the Click here is the only
    ''' way clicks reach the sub-selection handler.
    ''' </summary>
    Private Function CreateSubButton(text As String, tag As Object) As DevComponents.DotNetBar.ButtonItem

        Dim x As New DevComponents.DotNetBar.ButtonItem

        x.Text = text
        x.Tag = tag
        x.Image = My.Resources.Resources.generica_TV
        AddHandler x.Click, AddressOf eventoBottoniSottoselezioneScenario_Click

        Return x

    End Function

    ''' <summary>
    ''' Runs alongside the shared scenario handler for the same panel click. It opens the dropdown
    ''' only after AddGeneratoreH has added at least one item.
    ''' </summary>
    Private Sub pnlSostituzioneGen_Click(sender As Object, e As EventArgs) Handles pnlSostituzioneGen.Click

        If btnSostituzioneGenGR.SubItems.Count > 0 Then

            btnSostituzioneGenGR.Expanded = True

        End If

    End Sub

    Private Sub pnlPompeH_Click(sender As Object, e As EventArgs) Handles pnlPompeH.Click

        If btnPompeHGR.SubItems.Count > 0 Then

            btnPompeHGR.Expanded = True

        End If

    End Sub

    Private Sub pnlUTA_Click(sender As Object, e As EventArgs) Handles pnlUTA.Click

        If btnUTAHGR.SubItems.Count > 0 Then

            btnUTAHGR.Expanded = True

        End If

    End Sub

    Private Sub pnlMacchineFrigo_Click(sender As Object, e As EventArgs) Handles pnlMacchineFrigo.Click

        If btnMacchineFrigoGR.SubItems.Count > 0 Then

            btnMacchineFrigoGR.Expanded = True

        End If

    End Sub

    Private Sub pnlPompeC_Click(sender As Object, e As EventArgs) Handles pnlPompeC.Click

        If btnPompeCGR.SubItems.Count > 0 Then

            btnPompeCGR.Expanded = True

        End If

    End Sub

    ''' <summary>
    ''' pnlPompeC2 opens its own dropdown, btnPompeCGR2, rather than the one pnlPompeC opens.
    ''' </summary>
    Private Sub pnlPompeC2_Click(sender As Object, e As EventArgs) Handles pnlPompeC2.Click

        If btnPompeCGR2.SubItems.Count > 0 Then

            btnPompeCGR2.Expanded = True

        End If

    End Sub


    ''' <summary>
    ''' Hit-tests the click against child panel bounds and calls the same handler the panel's own
    ''' Click would use. Select Case True takes the first matching case, so where bounds overlap,
    ''' the earlier entry wins.
    ''' </summary>
    Private Sub Panel2_MouseClick(sender As Object, e As MouseEventArgs) Handles PanelGrafica.MouseClick
        'hanno tutti lo stesso eventoClick

        Select Case True

            Case clickInterno(pnlDemolizioneRicostruzione, e.X, e.Y)
                eventoPannelliSottoselezioneScenario_Click(Me.pnlDemolizioneRicostruzione, EventArgs.Empty)

            Case clickInterno(pnlRistrutturazione1L, e.X, e.Y)
                eventoPannelliSottoselezioneScenario_Click(Me.pnlRistrutturazione1L, EventArgs.Empty)

            Case clickInterno(pnlIsolamentoOpache, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlIsolamentoOpache, EventArgs.Empty)

            Case clickInterno(pnlIsolamentoCoperture, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlIsolamentoCoperture, EventArgs.Empty)

            Case clickInterno(pnlTrasformazioneCentralizzato, e.X, e.Y)
                eventoPannelliSottoselezioneScenario_Click(Me.pnlTrasformazioneCentralizzato, EventArgs.Empty)

            Case clickInterno(pnlCollettoriSolari, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlCollettoriSolari, EventArgs.Empty)

            Case clickInterno(pnlRiqualificazioneImpianto, e.X, e.Y)
                eventoPannelliSottoselezioneScenario_Click(Me.pnlRiqualificazioneImpianto, EventArgs.Empty)

            ' Calling the handler directly skips pnlSostituzioneGen_Click, so the expand step is
            ' repeated here.
            Case clickInterno(pnlSostituzioneGen, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlSostituzioneGen, EventArgs.Empty)
                If btnSostituzioneGenGR.SubItems.Count > 0 Then
                    btnSostituzioneGenGR.Expanded = True
                End If

            ' Routed to the photovoltaic handler so the substitution is raised negated.
            Case clickInterno(pnlPannelliFoto, e.X, e.Y)
                eventoPannelliSelezioneScenario2_Click(Me.pnlPannelliFoto, EventArgs.Empty)

            Case clickInterno(pnlBACS, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlBACS, EventArgs.Empty)

            Case clickInterno(pnlSchermatureMobili, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlSchermatureMobili, EventArgs.Empty)

            Case clickInterno(pnlSostituzioneSerramenti, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlSostituzioneSerramenti, EventArgs.Empty)

            Case clickInterno(pnlChiusureOscuranti, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlChiusureOscuranti, EventArgs.Empty)

            Case clickInterno(pnlColonnineRicarica, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlColonnineRicarica, EventArgs.Empty)

            Case clickInterno(pnlBarriereArchitettoniche, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlBarriereArchitettoniche, EventArgs.Empty)

            Case clickInterno(pnlPellicoleSolari, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlPellicoleSolari, EventArgs.Empty)

            Case clickInterno(pnlValvoleRegolazione, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlValvoleRegolazione, EventArgs.Empty)

            Case clickInterno(pnlValvoleRegolazione2, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlValvoleRegolazione2, EventArgs.Empty)

            ' Repeats the expand logic of the dedicated handlers, which do not run for a forwarded
            ' call. The same applies to the UTA, cooling and pump cases below.
            Case clickInterno(pnlPompeH, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlPompeH, EventArgs.Empty)
                If btnPompeHGR.SubItems.Count > 0 Then
                    btnPompeHGR.Expanded = True
                End If

            Case clickInterno(pnlUTA, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlUTA, EventArgs.Empty)
                If btnUTAHGR.SubItems.Count > 0 Then
                    btnUTAHGR.Expanded = True
                End If

            Case clickInterno(pnlContabilizzazione, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlContabilizzazione, EventArgs.Empty)

            Case clickInterno(pnlMacchineFrigo, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlMacchineFrigo, EventArgs.Empty)
                If btnMacchineFrigoGR.SubItems.Count > 0 Then
                    btnMacchineFrigoGR.Expanded = True
                End If

            Case clickInterno(pnlPompeC, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlPompeC, EventArgs.Empty)
                If btnPompeCGR.SubItems.Count > 0 Then
                    btnPompeCGR.Expanded = True
                End If

            Case clickInterno(pnlPompeC2, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlPompeC2, EventArgs.Empty)
                If btnPompeCGR2.SubItems.Count > 0 Then
                    btnPompeCGR2.Expanded = True
                End If

            Case clickInterno(pnlVMC, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlVMC, EventArgs.Empty)

            Case clickInterno(pnlRelamping, e.X, e.Y)
                eventoPannelliSelezioneScenario_Click(Me.pnlRelamping, EventArgs.Empty)

        End Select

    End Sub

    ''' <summary>
    ''' Uses half-open bounds in the parent's client coordinates. For example, with Location (10,
    ''' 20) and Width 100, x values 10 through 109 are inside and 110 is outside.
    ''' </summary>
    Private Function clickInterno(controllo As Panel, x As Integer, y As Integer) As Boolean
        If x >= controllo.Location.X AndAlso x < (controllo.Location.X + controllo.Width) AndAlso y >= controllo.Location.Y AndAlso y < (controllo.Location.Y + controllo.Height) Then
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' Shows the hand cursor over the same 26 panels that Panel2_MouseClick dispatches. When a
    ''' panel is added to one list, it must be added to the other as well.
    ''' </summary>
    Private Sub PanelGrafica_MouseMove(sender As Object, e As MouseEventArgs) Handles PanelGrafica.MouseMove
        'hanno tutti lo stesso evento

        If clickInterno(pnlDemolizioneRicostruzione, e.X, e.Y) OrElse clickInterno(pnlRistrutturazione1L, e.X, e.Y) OrElse clickInterno(pnlIsolamentoOpache, e.X, e.Y) OrElse clickInterno(pnlIsolamentoCoperture, e.X, e.Y) OrElse clickInterno(pnlTrasformazioneCentralizzato, e.X, e.Y) OrElse clickInterno(pnlCollettoriSolari, e.X, e.Y) OrElse clickInterno(pnlRiqualificazioneImpianto, e.X, e.Y) OrElse clickInterno(pnlSostituzioneGen, e.X, e.Y) OrElse clickInterno(pnlPannelliFoto, e.X, e.Y) OrElse clickInterno(pnlBACS, e.X, e.Y) OrElse clickInterno(pnlSchermatureMobili, e.X, e.Y) OrElse clickInterno(pnlSostituzioneSerramenti, e.X, e.Y) OrElse clickInterno(pnlChiusureOscuranti, e.X, e.Y) OrElse clickInterno(pnlColonnineRicarica, e.X, e.Y) OrElse clickInterno(pnlBarriereArchitettoniche, e.X, e.Y) OrElse clickInterno(pnlPellicoleSolari, e.X, e.Y) OrElse clickInterno(pnlValvoleRegolazione, e.X, e.Y) OrElse clickInterno(pnlValvoleRegolazione2, e.X, e.Y) OrElse clickInterno(pnlPompeH, e.X, e.Y) OrElse clickInterno(pnlUTA, e.X, e.Y) OrElse clickInterno(pnlContabilizzazione, e.X, e.Y) OrElse clickInterno(pnlMacchineFrigo, e.X, e.Y) OrElse clickInterno(pnlPompeC, e.X, e.Y) OrElse clickInterno(pnlPompeC2, e.X, e.Y) OrElse clickInterno(pnlVMC, e.X, e.Y) OrElse clickInterno(pnlRelamping, e.X, e.Y) Then

            Me.Cursor = Cursors.Hand
        Else
            ' Restores the default cursor anywhere outside those panels, so the hand does not
            ' persist after the pointer leaves a hot area.
            Me.Cursor = Cursors.Default
        End If

    End Sub

End Class
