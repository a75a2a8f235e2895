' Edits a heat pump generator and, when one is given, its reversible cooling counterpart, by
' wrapping an inner heat pump control and an intervention data control. Init copies the building,
' temp folder and project from ClGlobal and passes both generator instances to the child controls.
' It then decides which temperature frames are shown and editable from the generator's services
' and the owning plant's system type, and fills the fields through Mostra and, for a reversible
' unit, MostraGeneratore_QuestaForm. RegistraGeneratore writes back in a fixed order (this
' control's fields, then the heat pump control, then the intervention data) and stops at the first
' step that fails. A DataChangeListener, suspended while fields are filled by code, together with
' the children's flags, drives Modificato; the archive buttons load or store generators through
' the database.
Imports TERMOLOG.Archivi

Public Class ctrGEN_PompaCalore_ImpiantoCorrente
    ''' <summary>
    ''' Project, temp folder and building are copied from ClGlobal on every Init, so they reflect
    ''' the global state at the moment the generator was opened, not when the control was built.
    ''' </summary>
    Private PProgettoCorrente As clProgetto
    Private PFolderTemp As String = ""
    Private PEdificio As Edificio.Edificio


    ''' <summary>
    '''     Obtient un indicateur qui détermine si les données ont été modifiées.
    ''' </summary>
    ''' <returns> True si elles sont modifiées, sinon false.</returns>
    Public ReadOnly Property Modificato As Boolean
        Get
            ' The listener is created only outside design mode, so in the designer the control
            ' reports no modification.
            If dataListener Is Nothing Then
                Return False
            End If

            ' A change in either registered expandable panel or in either child control counts as
            ' a modification of the whole generator.
            Return dataListener.IsDataChanged OrElse CtrPompaDiCalore1.Modificato OrElse CtrGEN_DatiIntervento1.Modificato
        End Get
    End Property

    ''' <summary>
    '''     Obtient l'instance du générateur ouvert.
    ''' </summary>
    ''' <returns> L'instance du générateur ouvert. </returns>
    Public ReadOnly Property istanzaGeneratore As clPompaDiCalore
        Get
            ' This control keeps no generator reference of its own; it reads the instance held by
            ' the heat pump control, so the value is only meaningful after Init has passed the
            ' generators to that child.
            Return CtrPompaDiCalore1.istanzaGeneratore
        End Get
    End Property

    ''' <summary>
    '''     Obtient l'instance du générateur réversible ouvert.
    ''' </summary>
    ''' <returns> L'instance du générateur ouvert. </returns>
    Public ReadOnly Property istanzaGeneratoreRev As clPompaDiCalore
        Get
            ' The rest of this control treats Nothing here as "no reversible unit": cooling fields
            ' are then neither shown nor written.
            Return CtrPompaDiCalore1.istanzaGeneratoreRev
        End Get
    End Property

    ''' <summary>
    ''' Tracks user edits in the two expandable panels registered in New; FlipModificato and Init
    ''' reset its baseline after values are filled by code.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener


    ''' <summary>
    ''' Set in Init from the heating system of the owning plant and read by SettaTPozzoCaldo_RISC
    ''' and ButtonArchivio_Click. It is not cleared at the start of Init, so when the plant or
    ''' heating system is not found it keeps the value from the previous Init.
    ''' </summary>
    Private tipoCentrale As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico
    Public Sub New()
        InitializeComponent()
        ' In the designer none of the runtime setup runs, so resources, tooltips and the listener
        ' are not needed there.
        If DesignMode Then
        Else
            dataListener = New RensaTra.Controlli.DataChangeListener
            dataListener.RegistraControllo(ExpandablePanelTempProgetto)
            dataListener.RegistraControllo(ExpandablePanelTemperatureRAFF)
            ' The listener is suspended while titles and numeric boxes are set up by code, so this
            ' setup is not recorded as a user edit; it is reactivated at the end of the
            ' constructor.
            dataListener.SospendiListener()

            ExpandablePanelTempProgetto.TitleText = My.Resources.temperature_di_progetto_risc
            ExpandablePanelTempProgetto.TitleHeight = 40
            Strumenti.RibbonControl.initExpandable(ExpandablePanelTempProgetto, True, False, True)
            ExpandablePanelTemperatureRAFF.TitleText = My.Resources.temperature_di_progetto_raff
            ExpandablePanelTemperatureRAFF.TitleHeight = 40
            Strumenti.RibbonControl.initExpandable(ExpandablePanelTemperatureRAFF, True, False, True)

            ' The tooltip text and image are looked up by key in the program's tooltip file and
            ' help image folder.
            tipTmedia.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000084_Generatori_PDCTmedia", Strumenti.Programma.Folder_ImmaginiHelp)

            ' All temperature boxes share the same numeric setup; only the air flow box below gets
            ' a larger first argument.
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTMandataProgetto.TextBox, 100 * 1.0, 1, 0.0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTRitornoProgetto.TextBox, 100 * 1.0, 1, 0.0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTPozzoCaldo_Riscaldamento.TextBox, 100 * 1.0, 1, 0.0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTPozzoCaldo_ACS.TextBox, 100 * 1.0, 1, 0.0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtPbollaria.TextBox, 100000, 1, 0.0)

            tipTFissa.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000103_Generatori_PDCRaff_TemperaturaEsterna", Strumenti.Programma.Folder_ImmaginiHelp)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTint.TextBox, 100 * 1.0, 1, 0.0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTest.TextBox, 100 * 1.0, 1, 0.0)
            dataListener.AttivaListener()
        End If
    End Sub

    ''' <summary>
    ''' Only False has an effect, resetting the listener baseline so current values count as
    ''' unmodified; True is ignored. The call is also skipped while the listener is suspended, which
    ''' is why Init calls it only after reactivating the listener.
    ''' </summary>
    Public Sub FlipModificato(Valore As Boolean)
        If dataListener.IsSospeso Then
            Return
        End If

        If Not Valore Then
            Call dataListener.ResetListener()
        End If
    End Sub

    ''' <summary>
    ''' Modifie le générateur de la forme
    ''' </summary>
    ''' <param name="_istanzaGeneratore">Le générateur à modifier.</param>
    ''' <param name="_istanzaGeneratoreRev"></param>
    Public Sub Init(_istanzaGeneratore As clPompaDiCalore, _istanzaGeneratoreRev As clPompaDiCalore)
        ' With On Error Resume Next any failing statement is skipped and the method carries on, so
        ' a missing global or generator leaves a partly filled control instead of raising.
        On Error Resume Next
        dataListener.SospendiListener()
        Me.SuspendLayout()
        ' The storage-changed handler is removed before the child is initialised, so its own
        ' changes do not trigger SettaTPozzoCaldo_* before the fields are filled, and repeated
        ' Init calls do not stack handlers; it is added back as the last step.
        RemoveHandler CtrPompaDiCalore1.Accumulo_Cambiato, AddressOf CtrPompa_Accumulo_Cambiato
        PEdificio = TERMOLOG.Archivi.ClGlobal.edificio
        PFolderTemp = TERMOLOG.Archivi.ClGlobal.folderTemp
        PProgettoCorrente = TERMOLOG.Archivi.ClGlobal.prog

        ' The cooling temperature panel exists only for a reversible unit.
        ExpandablePanelTemperatureRAFF.Visible = Not IsNothing(_istanzaGeneratoreRev)

        ' The children must be initialised before istanzaGeneratore is read below, because that
        ' property forwards to CtrPompaDiCalore1.
        CtrPompaDiCalore1.Init(_istanzaGeneratore, _istanzaGeneratoreRev)

        CtrGEN_DatiIntervento1.init(_istanzaGeneratore, _istanzaGeneratoreRev)

        Me.Refresh()


        ' The title shows the production category the generator belongs to in this building and
        ' project.
        lblTITOLO.Text = istanzaGeneratore.Appartenenza_Categoria_Produzione(PEdificio, PProgettoCorrente)
        FrameTPozzoCaldoRISC.Visible = istanzaGeneratore.Serve_H
        FrameTRISC.Visible = istanzaGeneratore.Serve_H
        FrameTPozzoCaldoACS.Visible = istanzaGeneratore.Serve_W
        If istanzaGeneratore.Serve_W Then
            ExpandablePanelTempProgetto.TitleText = My.Resources.temperature_di_progetto_risc_ACS
        Else
            ExpandablePanelTempProgetto.TitleText = My.Resources.temperature_di_progetto_risc
        End If
        ExpandablePanelTempProgetto.Expanded = True
        ExpandablePanelTemperatureRAFF.Expanded = True
        ' ButtonArchivio is moved between frames: without heating service it sits next to the hot
        ' water sink box, otherwise next to the return temperature box. X is fixed at 241 and Y
        ' centres it on the box, e.g. Top 10, box height 20, button height 24 gives 10 + (10 - 12)
        ' = 8.
        If Not istanzaGeneratore.Serve_H Then
            If Not FrameTPozzoCaldoACS.Controls.Contains(ButtonArchivio) Then
                FrameTPozzoCaldoACS.Controls.Add(ButtonArchivio)
            End If
            ButtonArchivio.Location = New Point(241, txtTPozzoCaldo_ACS.Top + (txtTPozzoCaldo_ACS.Height / 2 - ButtonArchivio.Height / 2))
        Else
            If Not FrameTRISC.Controls.Contains(ButtonArchivio) Then
                FrameTRISC.Controls.Add(ButtonArchivio)
            End If
            ButtonArchivio.Location = New Point(241, txtTRitornoProgetto.Top + (txtTRitornoProgetto.Height / 2 - ButtonArchivio.Height / 2))
        End If

        ' The treated air flow panel is shown only for a hot-water-only service fed by outdoor air
        ' or by indoor air independent of climate.
        PanelPortataAriaTrattata.Visible = False
        If istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
            PanelPortataAriaTrattata.Visible = (istanzaGeneratore.FonteEnergia = clPompaDiCalore.E_FonteEnergia.Aria OrElse istanzaGeneratore.FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaInternaIndipClima)
        End If


        ' Both flags default to editable, so inputs stay enabled when the owning plant or its
        ' system cannot be found.
        Dim boolInputEditabili As Boolean = True
        Dim boolInputRaffEditabili As Boolean = True
        ' The owning plant is searched among the active plants of the project, taken in the
        ' "STATODIFATTO" state, by the generator's owning GUID.
        Dim tmpCentrale As cl_CentraleTermica = PEdificio.Get_CentraliTermiche_Attive(PProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(istanzaGeneratore.GUID_appartenenza)
        If tmpCentrale IsNot Nothing Then
            If PEdificio.SistemiImpiantistici_H.Find(tmpCentrale.GUID_SI_H) IsNot Nothing Then
                tipoCentrale = PEdificio.SistemiImpiantistici_H.Find(tmpCentrale.GUID_SI_H).Tipologia
                ' A direct heating system locks all heating design inputs.
                boolInputEditabili = Not tipoCentrale = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
            End If
        End If
        ' Cleared so the cooling lookup below cannot reuse the heating plant found above.
        tmpCentrale = Nothing
        If Not IsNothing(_istanzaGeneratoreRev) Then
            tmpCentrale = PEdificio.Get_CentraliTermiche_Attive(PProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(_istanzaGeneratoreRev.GUID_appartenenza)
            If tmpCentrale IsNot Nothing Then
                If PEdificio.SistemiImpiantistici_C.Find(tmpCentrale.GUID_SI_C) IsNot Nothing Then
                    ' A direct cooling system only collapses the cooling panel; its boxes stay
                    ' enabled.
                    boolInputRaffEditabili = Not CType(PEdificio.SistemiImpiantistici_C.Find(tmpCentrale.GUID_SI_C), cl_SistemaImpiantistico).IsDiretto
                End If
            End If
            tmpCentrale = Nothing
        End If
        txtTMandataProgetto.Enabled = boolInputEditabili
        txtTMandataProgetto.Highlighted = boolInputEditabili
        txtTRitornoProgetto.Enabled = boolInputEditabili
        txtTRitornoProgetto.Highlighted = boolInputEditabili
        txtTPozzoCaldo_Riscaldamento.Enabled = boolInputEditabili
        txtTPozzoCaldo_Riscaldamento.Highlighted = boolInputEditabili
        txtTPozzoCaldo_ACS.Enabled = boolInputEditabili
        txtTPozzoCaldo_ACS.Highlighted = boolInputEditabili
        txtPbollaria.Enabled = boolInputEditabili
        txtPbollaria.Highlighted = boolInputEditabili
        ' A non-editable heating panel is shown collapsed.
        ExpandablePanelTempProgetto.Expanded = boolInputEditabili
        If ExpandablePanelTemperatureRAFF.Visible Then
            ExpandablePanelTemperatureRAFF.Expanded = boolInputRaffEditabili
        End If

        ' The child is displayed before Mostra, because SettaTPozzoCaldo_RISC, called from Mostra,
        ' reads the child's fluid and hot sink type.
        CtrPompaDiCalore1.Mostra()

        ' The recoverable percentage is editable only for a heating plus hot water service with
        ' the endothermic box checked; the Tag keeps the service condition alone, without the
        ' checkbox.
        CtrPompaDiCalore1.txtPercentualeRecuperabile.Enabled = (istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) And CtrPompaDiCalore1.chkEndotermico.Checked
        CtrPompaDiCalore1.txtPercentualeRecuperabile.Tag = (istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW)

        Mostra()

        If Not IsNothing(_istanzaGeneratoreRev) Then
            MostraGeneratore_QuestaForm()
        End If

        ' Both scroll positions are reset so the control opens at the top.
        CtrPompaDiCalore1.AutoScrollPosition = New Point(0, 0)
        ExpandablePanelTempProgetto.Focus()

        Me.AutoScrollPosition = New Point(0, 0)
        Me.ResumeLayout()
        ' The listener is reactivated before the resets, since FlipModificato does nothing while
        ' it is suspended; after this, everything filled by Init counts as unmodified in this
        ' control and in the heat pump control.
        dataListener.AttivaListener()
        FlipModificato(False)
        CtrPompaDiCalore1.FlipModificato(False)

        ' Re-attached only now, so storage changes made by the user refresh the hot sink
        ' temperatures.
        AddHandler CtrPompaDiCalore1.Accumulo_Cambiato, AddressOf CtrPompa_Accumulo_Cambiato
    End Sub

    ''' <summary>
    ''' Et comble un´un les Champs
    ''' </summary>
    Private Sub Mostra()
        ' Fills the heating, hot water and air flow fields from the generator. Editable inputs
        ' show the stored values; locked ones first take the generator's defaults.
        On Error Resume Next
        txtPbollaria.TextBox.Value = istanzaGeneratore.Pbollaria
        ' Enabled was set in Init from the heating system type, so this branch follows whether the
        ' system is direct.
        If txtTMandataProgetto.Enabled Then
            txtTMandataProgetto.TextBox.Value = istanzaGeneratore.TemperaturaMandataProgetto
            txtTRitornoProgetto.TextBox.Value = istanzaGeneratore.TemperaturaRitornoProgetto
            lblTMediaProva.Text = Format(istanzaGeneratore.TemperaturaMediaProva, "0.0")

            txtTPozzoCaldo_Riscaldamento.TextBox.Value = istanzaGeneratore.TPozzoCaldo_RISC
            Call SettaTPozzoCaldo_RISC()

            txtTPozzoCaldo_ACS.TextBox.Value = istanzaGeneratore.TPozzoCaldo_ACS
            Call SettaTPozzoCaldo_ACS()

        Else
            ' For a direct system the defaults are written into the generator itself, not only
            ' into the boxes.
            istanzaGeneratore.RISC_SettaTemperatureDefault()

            txtTMandataProgetto.TextBox.Value = istanzaGeneratore.TemperaturaMandataProgetto
            txtTRitornoProgetto.TextBox.Value = istanzaGeneratore.TemperaturaRitornoProgetto
            lblTMediaProva.Text = CStr(istanzaGeneratore.TemperaturaMediaProva)
            txtTPozzoCaldo_Riscaldamento.TextBox.Value = istanzaGeneratore.TPozzoCaldo_RISC
            txtTPozzoCaldo_ACS.TextBox.Value = istanzaGeneratore.TPozzoCaldo_ACS
        End If

        ' Defaults are reloaded when supply or return is zero, when the heating sink is zero and
        ' not marked "calcolato", or when the hot water sink is zero. E.g. supply 45, return 40,
        ' heating sink "calcolato" and hot water sink 0 still reloads all defaults because of the
        ' last condition.
        If Not (txtTMandataProgetto.TextBox.Value <> 0 _
           AndAlso txtTRitornoProgetto.TextBox.Value <> 0 _
           AndAlso (txtTPozzoCaldo_Riscaldamento.TextBox.Text.ToLower() = "calcolato" OrElse txtTPozzoCaldo_Riscaldamento.TextBox.Value <> 0)) OrElse
           txtTPozzoCaldo_ACS.TextBox.Value = 0 Then
            istanzaGeneratore.RISC_SettaTemperatureDefault()
            txtTMandataProgetto.TextBox.Value = istanzaGeneratore.TemperaturaMandataProgetto
            txtTRitornoProgetto.TextBox.Value = istanzaGeneratore.TemperaturaRitornoProgetto
            lblTMediaProva.Text = CStr(istanzaGeneratore.TemperaturaMediaProva)
            ' A heating sink marked "calcolato" keeps that marker instead of a number.
            If txtTPozzoCaldo_Riscaldamento.TextBox.Text.ToLower() <> "calcolato" Then
                txtTPozzoCaldo_Riscaldamento.TextBox.Value = istanzaGeneratore.TPozzoCaldo_RISC
            End If
            txtTPozzoCaldo_ACS.TextBox.Value = istanzaGeneratore.TPozzoCaldo_ACS
        End If

        ExpandablePanelTempProgetto.Refresh()
        If ExpandablePanelTemperatureRAFF.Visible Then
            ExpandablePanelTemperatureRAFF.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Fills the hot water sink temperature only when its frame is visible and the box is empty,
    ''' non-numeric or zero. It uses the storage temperature of the linked storage if the generator
    ''' has one, otherwise 0, which controlliCampi later rejects as below 18.
    ''' </summary>
    Private Sub SettaTPozzoCaldo_ACS()
        On Error Resume Next
        Dim blnEscludiColore As Boolean = Not IsNumeric(txtTPozzoCaldo_ACS.Text) OrElse txtTPozzoCaldo_ACS.Text = "" OrElse CDbl(txtTPozzoCaldo_ACS.TextBox.Value) = 0
        If FrameTPozzoCaldoACS.Visible Then
            If blnEscludiColore Then
                If istanzaGeneratore.boolHoAccumulo_2013 Then
                    txtTPozzoCaldo_ACS.TextBox.Value = PEdificio.Accumuli.Find(istanzaGeneratore.GUID_ACCUMULO_2013).Teta_s
                Else
                    ' For air-source units without a storage the user is told that one must be
                    ' set.
                    If CtrPompaDiCalore1.istanzaGeneratore.FonteEnergia = clPompaDiCalore.E_FonteEnergia.Aria Or CtrPompaDiCalore1.istanzaGeneratore.FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaInternaIndipClima Then
                        MsgBox(My.Resources.E_necessario_impostare_l_accum, vbInformation, My.Resources.Attenzione)
                    End If
                    txtTPozzoCaldo_ACS.TextBox.Value = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills and enables the heating sink temperature from the child's fluid and hot sink type;
    ''' nothing is done when the generator does not serve heating.
    ''' </summary>
    Private Sub SettaTPozzoCaldo_RISC()

        On Error Resume Next
        ' True when the box holds no usable number: non-numeric, empty or zero.
        Dim blnEscludiColore As Boolean = Not IsNumeric(txtTPozzoCaldo_Riscaldamento.Text) OrElse txtTPozzoCaldo_Riscaldamento.Text = "" OrElse CDbl(txtTPozzoCaldo_Riscaldamento.TextBox.Value) = 0

        If Not istanzaGeneratore.Serve_H Then
            Exit Sub
        End If
        If CtrPompaDiCalore1.Fluido = clPompaDiCalore.E_FluidoPompa.x_acqua Then
            ' For water units needing a storage, the box is editable and an empty value is taken
            ' from the linked storage temperature, or 0 without one.
            If CtrPompaDiCalore1.TipoPozzoCaldo = clPompaDiCalore.ETipoPozzoCaldo.AccumuloNecessario Then
                txtTPozzoCaldo_Riscaldamento.Enabled = True
                If blnEscludiColore Then
                    If istanzaGeneratore.boolHoAccumulo_2013 Then
                        txtTPozzoCaldo_Riscaldamento.TextBox.Value = PEdificio.Accumuli.Find(istanzaGeneratore.GUID_ACCUMULO_2013).Teta_s
                    Else
                        txtTPozzoCaldo_Riscaldamento.TextBox.Value = 0
                    End If
                End If
            Else
                ' Other water units show the locked marker "calcolato", which Mostra and
                ' controlliCampi recognise and skip.
                txtTPozzoCaldo_Riscaldamento.Enabled = False
                txtTPozzoCaldo_Riscaldamento.Text = "calcolato"
            End If
        Else
            ' For non-water units the box is locked only for a direct system, and an empty value
            ' becomes 20, the lowest value controlliCampi accepts.
            txtTPozzoCaldo_Riscaldamento.Enabled = Not (tipoCentrale = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
            If blnEscludiColore Then
                txtTPozzoCaldo_Riscaldamento.TextBox.Value = 20
            End If
        End If
    End Sub

    ''' <summary>
    '''Enregistrez les champs saisis par l'utilisateur dans le générateur
    ''' </summary>
    Private Function Registra()
        ' Copies this control's fields into the generator, but only after controlliCampi passes,
        ' so invalid input leaves the generator unchanged.
        On Error Resume Next

        If Not controlliCampi() Then
            Return False
        End If
        istanzaGeneratore.Pbollaria = txtPbollaria.TextBox.Value
        istanzaGeneratore.TemperaturaMandataProgetto = txtTMandataProgetto.TextBox.Value
        istanzaGeneratore.TemperaturaRitornoProgetto = txtTRitornoProgetto.TextBox.Value
        ' The mean test temperature is taken from the label text, which the TextChanged handler
        ' keeps as the average of supply and return.
        istanzaGeneratore.TemperaturaMediaProva = lblTMediaProva.Text
        istanzaGeneratore.TPozzoCaldo_ACS = txtTPozzoCaldo_ACS.TextBox.Value
        istanzaGeneratore.TPozzoCaldo_RISC = txtTPozzoCaldo_Riscaldamento.TextBox.Value
        If Not IsNothing(istanzaGeneratoreRev) Then
            ' The reversible instance is always marked as a cooling service when saved, whatever
            ' service it had before.
            istanzaGeneratoreRev.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
            istanzaGeneratoreRev.RAFF_Tint = txtTint.TextBox.Value
            istanzaGeneratoreRev.RAFF_Test = txtTest.TextBox.Value
            istanzaGeneratoreRev.RAFF_bool_Test_Fissa = chkTEsternaFissa.Checked
        End If

        Return True
    End Function

    ''' <summary>
    '''  vérifier les champs
    ''' </summary>
    Private Function controlliCampi() As Boolean
        ' Checks, in order, supply 18–100, return 2–100, return not above supply, supply and
        ' return at least 1 apart, heating sink 20–100 unless "calcolato", and hot water sink
        ' 18–100. Each check runs only when its frame is visible; the first failure shows a
        ' message, focuses the box and returns False.
        On Error Resume Next
        ' The result starts as False, so every early Exit Function reports failure; only reaching
        ' the end sets True.
        controlliCampi = False
        If FrameTRISC.Visible Then
            If CDbl(txtTMandataProgetto.TextBox.Value) < 18 Then
                MsgBox(My.Resources.La_temperatura_di_mandata_di_p0, vbExclamation, My.Resources.Attenzione)
                txtTMandataProgetto.Focus()
                Exit Function
            End If
            If CDbl(txtTMandataProgetto.TextBox.Value) > 100 Then
                MsgBox(My.Resources.La_temperatura_di_mandata_di_p1, vbExclamation, My.Resources.Attenzione)
                txtTMandataProgetto.Focus()
                Exit Function
            End If
            If CDbl(txtTRitornoProgetto.TextBox.Value) < 2 Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p2, vbExclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Exit Function
            End If
            If CDbl(txtTRitornoProgetto.TextBox.Value) > 100 Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p3, vbExclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Exit Function
            End If
            If CDbl(txtTRitornoProgetto.TextBox.Value) > CDbl(txtTMandataProgetto.TextBox.Value) Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p0, vbExclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Exit Function
            End If
            ' E.g. supply 45 and return 44.5 differ by 0.5 and are rejected.
            If Math.Abs(CDbl(txtTRitornoProgetto.TextBox.Value) - CDbl(txtTMandataProgetto.TextBox.Value)) < 1 Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p1, vbExclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Exit Function
            End If

        End If
        If FrameTPozzoCaldoRISC.Visible Then
            If txtTPozzoCaldo_Riscaldamento.Text <> "calcolato" Then
                If CDbl(txtTPozzoCaldo_Riscaldamento.TextBox.Value) < 20 Then
                    MsgBox(My.Resources.La_temperatura_di_progetto_sul, vbExclamation, My.Resources.Attenzione)
                    txtTPozzoCaldo_Riscaldamento.Focus()
                    Exit Function
                End If
                If CDbl(txtTPozzoCaldo_Riscaldamento.TextBox.Value) > 100 Then
                    MsgBox(My.Resources.La_temperatura_di_progetto_sul0, vbExclamation, My.Resources.Attenzione)
                    txtTPozzoCaldo_Riscaldamento.Focus()
                    Exit Function
                End If
            End If
        End If
        If FrameTPozzoCaldoACS.Visible Then
            If CDbl(txtTPozzoCaldo_ACS.TextBox.Value) < 18 Then
                MsgBox(My.Resources.La_temperatura_di_progetto_sul1, vbExclamation, My.Resources.Attenzione)
                txtTPozzoCaldo_ACS.Focus()
                Exit Function
            End If
            If CDbl(txtTPozzoCaldo_ACS.TextBox.Value) > 100 Then
                MsgBox(My.Resources.La_temperatura_di_progetto_sul2, vbExclamation, My.Resources.Attenzione)
                txtTPozzoCaldo_ACS.Focus()
                Exit Function
            End If
        End If

        controlliCampi = True
    End Function


    ''' <summary>
    ''' Saves the generator XML under GUID_XML and the reversible one only when a second GUID is
    ''' given. Errors are swallowed and True is returned in every case.
    ''' </summary>
    Public Function RegistraXML(GUID_XML As String, Optional GUID_XMLRev As String = "") As Boolean
        On Error Resume Next
        istanzaGeneratore.SalvaXML(GUID_XML)
        If GUID_XMLRev <> "" Then
            istanzaGeneratoreRev.SalvaXML(GUID_XMLRev)
        End If
        Return True
    End Function


    ''' <summary>
    ''' Saving happens in three steps (this control, the heat pump control, the intervention data);
    ''' the first that fails stops the rest, so earlier steps may already have written to the
    ''' generator.
    ''' </summary>
    Public Function RegistraGeneratore() As Boolean
        RegistraGeneratore = False
        If Not Registra() Then
            Exit Function
        End If
        If Not CtrPompaDiCalore1.Registra("") Then
            Exit Function
        End If


        If Not CtrGEN_DatiIntervento1.RegistraGeneratore Then
            Exit Function
        End If

        ' After a successful save both this control and the heat pump control take the saved
        ' values as their new baseline.
        FlipModificato(False)
        CtrPompaDiCalore1.FlipModificato(False)

        RegistraGeneratore = True
    End Function


    ''' <summary>
    ''' Shows the cooling temperature labels from the reversible unit and fills outside and inside
    ''' defaults by source/sink pair: outside 35 for an air source side and 30 for water, inside 19
    ''' for an air user side and 7 for water.
    ''' </summary>
    Public Sub AggiornaTesto_LabelTemperature()

        On Error Resume Next
        lblTEsterna.Text = istanzaGeneratoreRev.RAFF_Stampa_Label_TEsterna
        lblTInterna.Text = istanzaGeneratoreRev.RAFF_Stampa_Label_TInterna
        ' These defaults overwrite any value in the boxes; MostraGeneratore_QuestaForm puts stored
        ' values back afterwards when they are positive.
        If istanzaGeneratoreRev.RAFF_bool_ARIA_ARIA Then
            txtTest.TextBox.Value = 35
            txtTint.TextBox.Value = 19
        ElseIf istanzaGeneratoreRev.RAFF_bool_ARIA_ACQUA Then
            txtTest.TextBox.Value = 35
            txtTint.TextBox.Value = 7
        ElseIf istanzaGeneratoreRev.RAFF_bool_ACQUA_ARIA Then
            txtTest.TextBox.Value = 30
            txtTint.TextBox.Value = 19
        ElseIf istanzaGeneratoreRev.RAFF_bool_ACQUA_ACQUA Then
            txtTest.TextBox.Value = 30
            txtTint.TextBox.Value = 7
        End If
        ' The box panel is placed 5 pixels right of the wider label, e.g. label ends at 120 and
        ' 150 give Left 155.
        PanelTemp2.Left = Math.Max(lblTEsterna.Left + lblTEsterna.Width, lblTInterna.Left + lblTInterna.Width) + 5

    End Sub


    ''' <summary>
    ''' Called by Init only for a reversible unit, since it reads the reversible instance directly.
    ''' </summary>
    Private Sub MostraGeneratore_QuestaForm()
        On Error Resume Next

        AggiornaTesto_LabelTemperature()
        ' Stored values of zero or below keep the defaults just set by
        ' AggiornaTesto_LabelTemperature.
        If istanzaGeneratoreRev.RAFF_Tint > 0 Then
            txtTint.TextBox.Value = istanzaGeneratoreRev.RAFF_Tint
        End If
        If istanzaGeneratoreRev.RAFF_Test > 0 Then
            txtTest.TextBox.Value = istanzaGeneratoreRev.RAFF_Test
        End If
        chkTEsternaFissa.Checked = istanzaGeneratoreRev.RAFF_bool_Test_Fissa
    End Sub

    Private Sub chkTEsternaFissa_CheckedChanged(sender As Object, e As EventArgs) Handles chkTEsternaFissa.CheckedChanged
        On Error Resume Next
        ' The outside temperature can be typed only when it is declared fixed.
        txtTest.Enabled = chkTEsternaFissa.Checked
    End Sub


    ''' <summary>
    ''' Keeps the mean test temperature label as the average of supply and return, e.g. 45 and 35
    ''' give "40.0"; it also runs when Mostra fills the boxes.
    ''' </summary>
    Private Sub txtTMandataRitornoProgetto_TextChanged(sender As Object, e As EventArgs) Handles txtTRitornoProgetto.TextChanged, txtTMandataProgetto.TextChanged
        On Error Resume Next
        If Not IsNumeric(txtTRitornoProgetto.Text) Then Exit Sub


        lblTMediaProva.Text = Format((CDbl(txtTMandataProgetto.TextBox.Value) + CDbl(txtTRitornoProgetto.TextBox.Value)) / 2, "0.0")
    End Sub

    Private Sub ButtonArchivioSalva_Click(sender As Object, e As EventArgs) Handles ButtonArchivioSalva.Click
        ' Saves the current generator to the project and then stores it as a new archive entry.
        Archivio_AggiungiGeneratoreCorrente()

    End Sub

    ''' <summary>
    ''' Opens the heat pump archive filtered for this plant and, on confirmation, copies the chosen
    ''' entry into the current generator(s).
    ''' </summary>
    Private Sub ButtonArchivio_Click(sender As Object, e As EventArgs) Handles ButtonArchivio.Click
        On Error Resume Next
        Dim tmpCentrale As cl_CentraleTermica = TERMOLOG.Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive(TERMOLOG.Archivi.ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(istanzaGeneratore.GUID_appartenenza)

        'L'initialisation avec un fluide glycolé peut se produire uniquement lorsque l'eau glycolée est autorisée dans la centrale.
        Dim intFluidoPrimario As Integer = -1
        ' Hydronic systems and plants without an air handling unit restrict the archive to water;
        ' only an air handling plant in a non-hydronic system leaves the filter at -1.
        If tipoCentrale = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico Then
            intFluidoPrimario = Archivi.Elementi.Generatore.E_FLUIDO.ACQUA
        Else
            If Not tmpCentrale.boolUTA Then
                intFluidoPrimario = Archivi.Elementi.Generatore.E_FLUIDO.ACQUA
            End If
        End If

        'Si l'on se trouve dans un échangeur de pompes à chaleur, l'archive est un échangeur de P-calo
        Dim blnInizializzaEchangeur As Boolean = CtrPompaDiCalore1.pdcTerreno

        Using FrmArchivio As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE, intFluidoPrimario, True, blnInizializzaEchangeur, tmpCentrale, False)
            FrmArchivio.StoSelezionandoGeneratore = True
            FrmArchivio.ShowDialog()
            ' A nonzero selection id counts as a confirmed choice.
            If FrmArchivio.idSelezione Then
                ' The status window is shown and painted through DoEvents before the import, which
                ' runs on the UI thread.
                Using frm As New Strumenti.frmStatus
                    frm.Stato = "Importazione in corso..."
                    frm.AnnullaAbilitato = False
                    frm.Show()
                    Application.DoEvents()
                    If Not Archivio_TrasferisciSelezioneUtente(FrmArchivio.idSelezione) Then
                        MsgBox(My.Resources.Il_generatore_che_hai_selezion, vbInformation, My.Resources.Attenzione)
                    End If
                    frm.Dispose()
                End Using
            End If
        End Using

        ' Brings the design temperature panel back into view after the dialogs close.
        ScrollControlIntoView(ExpandablePanelTempProgetto)
    End Sub
#Region "ridondant duplicate code"


    ''' <summary>
    ''' Opens the archive limited to cooling-only units and applies the selection to the reversible
    ''' instance only.
    ''' </summary>
    Private Sub btnArchivioGeneratori_Click(sender As Object, e As EventArgs) Handles btnArchivioGeneratori.Click
        On Error Resume Next
        Dim tmpCentrale As cl_CentraleTermica = TERMOLOG.Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive(TERMOLOG.Archivi.ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(istanzaGeneratore.GUID_appartenenza)

        'L'initialisation avec un fluide glycolé peut se produire uniquement lorsque l'eau glycolée est autorisée dans la centrale.
        Dim intFluidoPrimario As Integer = -1
        ' Here the water filter follows the child's fluid rather than the plant system type used
        ' by ButtonArchivio_Click.
        If CtrPompaDiCalore1.Fluido = clPompaDiCalore.E_FluidoPompa.x_acqua Then
            intFluidoPrimario = Archivi.Elementi.Generatore.E_FLUIDO.ACQUA
        Else
            If Not tmpCentrale.boolUTA Then
                intFluidoPrimario = Archivi.Elementi.Generatore.E_FLUIDO.ACQUA
            End If
        End If

        Using FrmArchivio As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE, intFluidoPrimario, True, False, tmpCentrale, False)
            FrmArchivio.StoSelezionandoGeneratore = True
            FrmArchivio.SoloRaffrescamento = True
            FrmArchivio.ShowDialog()
            If FrmArchivio.idSelezione Then
                SelezionaGeneratoreDaArchivio(FrmArchivio.idSelezione)
            End If
        End Using
        ScrollControlIntoView(ExpandablePanelTemperatureRAFF)
    End Sub


    ''' <summary>
    ''' Raised by the heat pump control when the storage changes, so both sink temperatures are
    ''' refilled from the new storage.
    ''' </summary>
    Private Sub CtrPompa_Accumulo_Cambiato()
        On Error Resume Next
        Call SettaTPozzoCaldo_RISC()
        Call SettaTPozzoCaldo_ACS()
    End Sub


    ''' <summary>
    ''' Loads archive entry id into the current generator(s) and refreshes the heat pump control. It
    ''' returns False for an id of zero or below, for a non-heat-pump entry, for empty heat pump XML
    ''' or for a pump type that differs from the current one.
    ''' </summary>
    Private Function Archivio_TrasferisciSelezioneUtente(id As Integer) As Boolean
        On Error Resume Next
        If id <= 0 Then
            Return False
        End If


        Dim db As String = TERMOLOG.Strumenti.Programma.Nome_db()

        Dim tmpGeneratore As New Archivi.Elementi.Generatore
        tmpGeneratore.RetrieveFromId(db, id)
        If tmpGeneratore.SistemaGenerazione <> Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE Then
            Return False
        End If


        If String.IsNullOrEmpty(tmpGeneratore.PompaCalore) Then
            Return False
        End If

        ' A temporary instance is built only to parse the stored XML and compare its pump type
        ' with the current generator.
        Dim tmppdc As New Archivi.clPompaDiCalore(PFolderTemp, "", Archivi.clPompaDiCalore.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        tmppdc.FromXMLNew(tmpGeneratore.PompaCalore)

        If istanzaGeneratore.TipoPompa <> tmppdc.TipoPompa Then
            Return False
        End If
        ' donnes nécessaires
        Dim nomeGeneratore As String = istanzaGeneratore.NomeGeneratore
        Dim categoria As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE = istanzaGeneratore.categoria
        Dim guidAppartenenza As String = istanzaGeneratore.GUID_appartenenza
        Dim servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = istanzaGeneratore.Servizio

        ' With a reversible unit the reversible instance is always replaced, while the main
        ' instance is replaced only when the stored entry is not a cooling-only unit.
        If Not IsNothing(istanzaGeneratoreRev) Then
            'le nouveau générateur remplace seulement le symétrique de la pompe à chaleur reversible, si l'utilisateur sélectionne un générateur
            'spécifique pour le raffraichissement
            If tmpGeneratore.Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RAFFRESCAMENTO Then
                istanzaGeneratore.FromXMLNew(tmpGeneratore.PompaCalore)

                'do not modify
                istanzaGeneratore.categoria = categoria
                istanzaGeneratore.GUID_appartenenza = guidAppartenenza
                istanzaGeneratore.Servizio = servizio
                istanzaGeneratore.Marca = tmpGeneratore.Marca
                istanzaGeneratore.Modello = tmpGeneratore.Nome
                istanzaGeneratore.Descrizione = tmpGeneratore.Descrizione
            End If
            istanzaGeneratoreRev.FromXMLNew(tmpGeneratore.PompaCalore)

            'do not modify
            istanzaGeneratoreRev.categoria = categoria
            istanzaGeneratoreRev.GUID_appartenenza = guidAppartenenza
            istanzaGeneratoreRev.Servizio = servizio
            istanzaGeneratoreRev.Marca = tmpGeneratore.Marca
            istanzaGeneratoreRev.Modello = tmpGeneratore.Nome
            istanzaGeneratoreRev.Descrizione = tmpGeneratore.Descrizione
        Else
            istanzaGeneratore.FromXMLNew(tmpGeneratore.PompaCalore)

            'do not modify
            istanzaGeneratore.categoria = categoria
            istanzaGeneratore.GUID_appartenenza = guidAppartenenza
            istanzaGeneratore.Servizio = servizio
            istanzaGeneratore.Marca = tmpGeneratore.Marca
            istanzaGeneratore.Modello = tmpGeneratore.Nome
            istanzaGeneratore.Descrizione = tmpGeneratore.Descrizione
        End If


        ' The child is redisplayed from the updated instance; the fuel combo text is read before
        ' CambiaTipoPompa and written back after it, so the chosen fuel survives the pump type
        ' refresh.
        CtrPompaDiCalore1.Mostra()

        Dim TipoCombustibile As String = CtrPompaDiCalore1.cmbTipoCombustibile.Text

        CtrPompaDiCalore1.CambiaTipoPompa()

        CtrPompaDiCalore1.cmbTipoCombustibile.Text = TipoCombustibile

        Return True
    End Function

    ''' <summary>
    ''' Replaces only the reversible instance with the archive entry id, keeping its category,
    ''' owning GUID and service; an entry with empty heat pump XML changes nothing. It expects a
    ''' reversible instance to be present.
    ''' </summary>
    Public Sub SelezionaGeneratoreDaArchivio(id As Integer)
        On Error Resume Next
        Dim db As String = TERMOLOG.Strumenti.Programma.Nome_db()

        Dim tmpGeneratore As New Archivi.Elementi.Generatore
        tmpGeneratore.RetrieveFromId(db, id)
        If tmpGeneratore.PompaCalore <> "" Then

            'le nouveau générateur remplace seulement le symétrique de la pompe à chaleur reversible, si l'utilisateur sélectionne un générateur
            'spécifique pour le raffraichissement
            ' donnes à mantenir
            Dim nomeGeneratore As String = istanzaGeneratoreRev.NomeGeneratore
            Dim categoria As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE = istanzaGeneratoreRev.categoria
            Dim guidAppartenenza As String = istanzaGeneratoreRev.GUID_appartenenza
            Dim servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = istanzaGeneratoreRev.Servizio

            istanzaGeneratoreRev.FromXMLNew(tmpGeneratore.PompaCalore)

            'do not modify
            istanzaGeneratoreRev.categoria = categoria
            istanzaGeneratoreRev.GUID_appartenenza = guidAppartenenza
            istanzaGeneratoreRev.Servizio = servizio
            istanzaGeneratoreRev.Marca = tmpGeneratore.Marca
            istanzaGeneratoreRev.Modello = tmpGeneratore.Nome
            istanzaGeneratoreRev.Descrizione = tmpGeneratore.Descrizione

            CtrPompaDiCalore1.Mostra()

            Dim TipoCombustibile As String = CtrPompaDiCalore1.cmbTipoCombustibile.Text

            CtrPompaDiCalore1.CambiaTipoPompa()

            CtrPompaDiCalore1.cmbTipoCombustibile.Text = TipoCombustibile

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Builds an archive record from the current generator after saving it through
    ''' RegistraGeneratore; if the save fails nothing is stored.
    ''' </summary>
    Private Sub Archivio_AggiungiGeneratoreCorrente()
        On Error Resume Next
        If Not RegistraGeneratore() Then
            Exit Sub
        End If
        Dim tmpGeneratore As New Archivi.Elementi.Generatore
        tmpGeneratore.Marca = CtrPompaDiCalore1.CtrGEN_DatiAggiuntiviDocumenti1.txtMarca.Text
        tmpGeneratore.Nome = CtrPompaDiCalore1.CtrGEN_DatiAggiuntiviDocumenti1.txtModello.Text
        tmpGeneratore.Marca = CtrPompaDiCalore1.CtrGEN_DatiAggiuntiviDocumenti1.txtMarca.Text
        tmpGeneratore.Nome = CtrPompaDiCalore1.CtrGEN_DatiAggiuntiviDocumenti1.txtModello.Text
        tmpGeneratore.Descrizione = CtrPompaDiCalore1.CtrGEN_DatiAggiuntiviDocumenti1.txtDescrizione.Text

        ' Water fluid maps to a water hot sink, any other fluid to air; the source side is taken
        ' as is from the child.
        tmpGeneratore.Pompa_PozzoCaldo = CInt(IIf(CtrPompaDiCalore1.Fluido = clPompaDiCalore.E_FluidoPompa.x_acqua, Archivi.Elementi.Generatore.E_POMPA_POZZOCALDO.ACQUA, Archivi.Elementi.Generatore.E_POMPA_POZZOCALDO.ARIA))
        tmpGeneratore.Pompa_Pozzofreddo = CtrPompaDiCalore1.Sorgente

        tmpGeneratore.SistemaGenerazione = Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE

        ' The first entry of the operation combo is treated as absorption, any other as
        ' compression.
        If CtrPompaDiCalore1.cmbFunzionamentoPompa.SelectedIndex = 0 Then
            tmpGeneratore.PompaCalore_Tipo = Archivi.Elementi.Generatore.E_TIPO_POMPA_CALORE.ASSORBIMENTO
        Else
            tmpGeneratore.PompaCalore_Tipo = Archivi.Elementi.Generatore.E_TIPO_POMPA_CALORE.COMPRESSIONE
        End If
        ' The fuel is picked by substring of the combo text; any text without "gasolio" or
        ' "metano", empty included, is stored as GPL.
        If CtrPompaDiCalore1.cmbTipoCombustibile.Text.ToLower().Contains("gasolio") Then
            tmpGeneratore.Combustibile = Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GASOLIO
        ElseIf CtrPompaDiCalore1.cmbTipoCombustibile.Text.ToLower().Contains("metano") Then
            tmpGeneratore.Combustibile = Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.METANO
        Else
            tmpGeneratore.Combustibile = Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GPL
        End If

        ' The archive power is the nominal power read from the child's generator with both flags
        ' off.
        tmpGeneratore.Dati100.Potenza1 = CtrPompaDiCalore1.istanzaGeneratore.Pn(False, False)
        ' Use is set only for heating and heating plus hot water services; any other service
        ' leaves the record's default use.
        Select Case istanzaGeneratore.Servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                If Not IsNothing(istanzaGeneratoreRev) Then
                    tmpGeneratore.Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO
                Else
                    tmpGeneratore.Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO
                End If

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                If Not IsNothing(istanzaGeneratoreRev) Then
                    tmpGeneratore.Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS
                Else
                    tmpGeneratore.Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_ACS
                End If
        End Select

        ' The cooling data of the reversible unit are copied onto the main instance, so the single
        ' XML stored in the archive also carries them; this also changes the project's main
        ' generator.
        If Not IsNothing(istanzaGeneratoreRev) Then
            istanzaGeneratore.RAFF_D_1_1 = istanzaGeneratoreRev.RAFF_D_1_1
            istanzaGeneratore.RAFF_D_1_2 = istanzaGeneratoreRev.RAFF_D_1_2
            istanzaGeneratore.RAFF_D_1_2_L = istanzaGeneratoreRev.RAFF_D_1_2_L
            istanzaGeneratore.RAFF_D_1_3 = istanzaGeneratoreRev.RAFF_D_1_3
            istanzaGeneratore.RAFF_D_1_3_Perc = istanzaGeneratoreRev.RAFF_D_1_3_Perc
            istanzaGeneratore.RAFF_D_1_4 = istanzaGeneratoreRev.RAFF_D_1_4
            istanzaGeneratore.RAFF_D_1_4_Perc = istanzaGeneratoreRev.RAFF_D_1_4_Perc
            istanzaGeneratore.RAFF_D_2_1 = istanzaGeneratoreRev.RAFF_D_2_1
            istanzaGeneratore.RAFF_D_2_2 = istanzaGeneratoreRev.RAFF_D_2_2
            istanzaGeneratore.RAFF_D_2_2_L = istanzaGeneratoreRev.RAFF_D_2_2_L
            istanzaGeneratore.RAFF_D_2_3 = istanzaGeneratoreRev.RAFF_D_2_3
            istanzaGeneratore.RAFF_D_2_3_Perc = istanzaGeneratoreRev.RAFF_D_2_3_Perc
            istanzaGeneratore.RAFF_D_2_4 = istanzaGeneratoreRev.RAFF_D_2_4
            istanzaGeneratore.RAFF_D_2_4_Perc = istanzaGeneratoreRev.RAFF_D_2_4_Perc
            istanzaGeneratore.RAFF_D_2_4_Fatt = istanzaGeneratoreRev.RAFF_D_2_4_Fatt
            istanzaGeneratore.RAFF_D_2_5 = istanzaGeneratoreRev.RAFF_D_2_5
            istanzaGeneratore.RAFF_D_2_5_Perc = istanzaGeneratoreRev.RAFF_D_2_5_Perc
            istanzaGeneratore.RAFF_D_2_6 = istanzaGeneratoreRev.RAFF_D_2_6
            istanzaGeneratore.RAFF_D_3_1 = istanzaGeneratoreRev.RAFF_D_3_1
            istanzaGeneratore.RAFF_D_3_1_Teta = istanzaGeneratoreRev.RAFF_D_3_1_Teta
            istanzaGeneratore.RAFF_D_3_1_Fatt = istanzaGeneratoreRev.RAFF_D_3_1_Fatt
            istanzaGeneratore.RAFF_D_3_2 = istanzaGeneratoreRev.RAFF_D_3_2
            istanzaGeneratore.RAFF_D_3_2_Perc = istanzaGeneratoreRev.RAFF_D_3_2_Perc
            istanzaGeneratore.RAFF_D_3_3 = istanzaGeneratoreRev.RAFF_D_3_3
            istanzaGeneratore.RAFF_D_3_3_Perc = istanzaGeneratoreRev.RAFF_D_3_3_Perc
            istanzaGeneratore.RAFF_D_3_4 = istanzaGeneratoreRev.RAFF_D_3_4
            istanzaGeneratore.RAFF_D_3_4_L = istanzaGeneratoreRev.RAFF_D_3_4_L
            istanzaGeneratore.RAFF_D_4_1 = istanzaGeneratoreRev.RAFF_D_4_1
            istanzaGeneratore.RAFF_D_4_1_Teta = istanzaGeneratoreRev.RAFF_D_4_1_Teta
            istanzaGeneratore.RAFF_D_4_1_Fatt = istanzaGeneratoreRev.RAFF_D_4_1_Fatt
            istanzaGeneratore.RAFF_D_4_2 = istanzaGeneratoreRev.RAFF_D_4_2
            istanzaGeneratore.RAFF_D_4_2_Perc = istanzaGeneratoreRev.RAFF_D_4_2_Perc
            istanzaGeneratore.RAFF_D_4_3 = istanzaGeneratoreRev.RAFF_D_4_3
            istanzaGeneratore.RAFF_D_4_3_Teta = istanzaGeneratoreRev.RAFF_D_4_3_Teta
            istanzaGeneratore.RAFF_D_4_3_Fatt = istanzaGeneratoreRev.RAFF_D_4_3_Fatt
            istanzaGeneratore.RAFF_D_4_4 = istanzaGeneratoreRev.RAFF_D_4_4
            istanzaGeneratore.RAFF_D_4_4_Perc = istanzaGeneratoreRev.RAFF_D_4_4_Perc
            istanzaGeneratore.RAFF_D_4_5 = istanzaGeneratoreRev.RAFF_D_4_5
            istanzaGeneratore.RAFF_FCEER = istanzaGeneratoreRev.RAFF_FCEER
            istanzaGeneratore.RAFF_EER = istanzaGeneratoreRev.RAFF_EER
            istanzaGeneratore.RAFF_T1EER = istanzaGeneratoreRev.RAFF_T1EER
            istanzaGeneratore.RAFF_T2EER = istanzaGeneratoreRev.RAFF_T2EER
            istanzaGeneratore.RAFF_PotNom = istanzaGeneratoreRev.RAFF_PotNom
            istanzaGeneratore.RAFF_GUE = istanzaGeneratoreRev.RAFF_GUE
            istanzaGeneratore.RAFF_Cd = istanzaGeneratoreRev.RAFF_Cd
            istanzaGeneratore.RAFF_Imponi_Cd = istanzaGeneratoreRev.RAFF_Imponi_Cd
            istanzaGeneratore.RAFF_Funzionamento = istanzaGeneratoreRev.RAFF_Funzionamento
        End If

        tmpGeneratore.PompaCalore = istanzaGeneratore.GetXMLNew()

        ' A positive id means the record was written; the archive editor for that entry is then
        ' opened.
        Dim id As Integer = tmpGeneratore.WriteOnDB(TERMOLOG.Strumenti.Programma.Nome_db(), 0, False, False)
        If id > 0 Then
            Using frm As New ArchiviUI.frmArchivio_PompaDiCalore(PFolderTemp, id, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, True, clPompaDiCalore.E_FonteEnergia.AriaEsterna)
                frm.ShowDialog()
            End Using
        End If

    End Sub


    ''' <summary>
    ''' When expanded, the panel is sized to its title plus the bottom of PanelFiller, e.g. 40 + 300
    ''' gives 340.
    ''' </summary>
    Private Sub ExpandablePanelTempProgetto_ExpandedChanged(sender As Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelTempProgetto.ExpandedChanged
        On Error Resume Next
        If ExpandablePanelTempProgetto.Expanded Then
            ExpandablePanelTempProgetto.Height = ExpandablePanelTempProgetto.TitleHeight + PanelFiller.Bottom
        End If
    End Sub


End Class
