' Edits one panel object (`oggetto`) of plant `pImpianto`, linking it to a room on the current
' level, an opaque structure from the database, checked adduction items and pitch values, and
' derives thermal resistances from the structure's layers. `New_Load` disables the control and
' starts a background worker that loads the available archive objects. On completion,
' `MostraElementi` and `Mostra` fill every control from `oggetto` while `pEsci` is True, then the
' graphics child is attached and the control is re-enabled. After that, change handlers write
' values back one at a time or through `Registra`, and `Calcola` recomputes `Rs`, `Rp`, `LambdaM`,
' `Sm` and `Sp`. The host is reached through events raised synchronously, and the control rereads
' its lists, or the injected `IdIniettato` and `ProfonditàIniettata`, as soon as each `RaiseEvent`
' returns.
Imports devDept.Geometry
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
Public Class ctrPannello
    ''' <summary>
    ''' Starts True so handlers ignore the events fired while the designer and `Mostra` fill the
    ''' controls. `Mostra` clears it at its end, and `AggiornaElemento` sets it around its own
    ''' refill.
    ''' </summary>
    Private pEsci As Boolean = True
    Public Event drawArea(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Undo(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ViewStrutture(ByVal sender As Object, ByVal e As EventArgsImpianti)
    Public Event ViewLocali(ByVal sender As Object, ByVal e As EventArgsImpianti)
    Public Event ViewTubiInSezione(ByVal sender As Object, ByVal e As EventArgsImpianti)
    ''' <summary>
    ''' Filled on the worker thread in `DoWork` and read on the UI thread only after completion or
    ''' in the synchronous reload of `Button2`.
    ''' </summary>
    Dim lista As New clListaOggettiDisponibili

    Public Property Modificato As Boolean
    Public Property oggetto As clPannello
    Public Property pImpianto As clImpianto2
    Public Property pGUIDLivelloCorrente As String
    ''' <summary>
    ''' Set only by `CaricaOpaca`. `Calcola` does nothing while it is Nothing, and `Registra`
    ''' derives `Soffitto` from it.
    ''' </summary>
    Public Property StrutturaOpaca As Opaca
    ''' <summary>
    ''' Read right after `ViewElementoArchivio` is raised, so a handler can set it before control
    ''' returns. A positive value is adopted as the archive id.
    ''' </summary>
    Public Property IdIniettato As Integer
    ''' <summary>
    ''' Read right after `ViewTubiInSezione` is raised. A positive value replaces the depth and
    ''' triggers `Calcola`.
    ''' </summary>
    Public Property ProfonditàIniettata As Double
    Public Property Esecutivo As Boolean

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim _frm As New frmResaPannello
        _frm.Pannello = oggetto
        _frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The button is shown only when `Esecutivo` is True (see `New_Load`).
    ''' </summary>
    Private Sub btnDisegnaAreaPannello_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisegnaAreaPannello.Click
        On Error Resume Next
        ModificaPercorsoTubo()
    End Sub

    ''' <summary>
    ''' Unchecking makes the area text box editable and focuses it. Checking reloads the area from
    ''' the selected room through `AreaLocale`.
    ''' </summary>
    Private Sub chkAreaBloccata_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAreaBloccata.CheckedChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        txtAreaUtileLocale.ReadOnly = chkAreaBloccata.Checked
        oggetto.AreaUtileLocaleBloccata = chkAreaBloccata.Checked
        If Not oggetto.AreaUtileLocaleBloccata Then
            txtAreaUtileLocale.Focus()
        Else
            AreaLocale()
        End If
    End Sub

    ''' <summary>
    ''' Applied only while the area is unlocked and the text parses as a number. Other text leaves
    ''' `AreaUtileLocale` unchanged.
    ''' </summary>
    Private Sub txtAreaUtileLocale_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAreaUtileLocale.TextChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        If Not Me.chkAreaBloccata.Checked AndAlso IsNumeric(txtAreaUtileLocale.Text) Then
            oggetto.AreaUtileLocale = CDbl(txtAreaUtileLocale.Text)
            AreaPannello()
        End If
    End Sub

    Private Sub txtArea_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAreaUtileLocale.KeyPress, txtArea.KeyPress
        ' The key is dropped whenever the helper returns True, judged from the typed char, the
        ' current text and the program's decimal separator.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, sender.Text, Trim(Programma.Sep_Dec))
    End Sub

    ''' <summary>
    ''' Gestisce l'inserimento del pannello in una sezione impianto
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        On Error Resume Next
        Dim pIDCollettore As Integer
        ' With no selection, the cast fails, and `On Error Resume Next` leaves the id at 0, so
        ' nothing is raised.
        pIDCollettore = CType(cmbStruttura.SelectedItem, Tuple(Of Integer, String)).Item1
        If pIDCollettore > 0 Then
            Dim _passo As Single

            ' The computed pitch times 10 is preferred. The imposed pitch is used when imposition
            ' is on or the computed one is 0, and 75 is the last fallback. Example: computed 0 and
            ' imposed 10 give 100; both 0 give 75.
            _passo = oggetto.PassoDiCalcolo * 10
            If _passo = 0 OrElse oggetto.ImponiPasso Then
                _passo = oggetto.PassoImposto * 10
            End If
            If _passo = 0 Then
                _passo = 75
            End If
            ' An outer diameter of 0 falls back to 12 before it is passed to the host.
            Dim _def = oggetto.De
            If _def = 0 Then
                _def = 12
            End If
            ' The handler may set `ProfonditàIniettata`. If it does, the depth control and the
            ' derived values are refreshed.
            RaiseEvent ViewTubiInSezione(Me, New EventArgsImpianti(pIDCollettore, CDbl(txtProf.Value), _def, _passo))
            If ProfonditàIniettata > 0 Then
                txtProf.Value = CDec(ProfonditàIniettata)
                Calcola()
            End If
        End If
    End Sub

    Private Sub ListViewAdduzioni_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListViewAdduzioni.ItemChecked
        ' Checks applied in `Mostra` raise this event for each item, and the `pEsci` guard keeps
        ' them from triggering a save.
        If pEsci Then Exit Sub
        Registra()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Opens the structure menu anchored at the button's bottom-left corner.
        ContextMenuStrip1.Show(Button3.PointToScreen(New Point(0, Button3.Height)))
    End Sub

    ''' <summary>
    ''' Carica la lista degli oggetti disponibili in secondo piano
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs on a worker thread and touches only `lista`, not any control.
        lista.Clear()
        lista.CaricaOggettiDisponibili(TERMOLOG.Archivi.clClasseBase.E_TIPO_OGGETTO.PANNELLO)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        ' `MostraElementi` must fill the archive combo before `Mostra` selects `oggetto.IdDB` in
        ' it.
        MostraElementi()
        Mostra()

        'Grafica
        If ctrGrafica Is Nothing Then
            ' The graphics child is created once, on the first load, and receives the current
            ' `oggetto` on every load.
            ctrGrafica = New ctrGraficaImpianti()
            ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()
        End If
        ctrGrafica.oggetto = oggetto
        ctrGrafica.New_Load()
        ' Re-enables the control that `New_Load` disabled.
        Me.Enabled = True

    End Sub

    Private Sub Button2_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The handler may edit the archive and set `IdIniettato`. The list is then reloaded
        ' synchronously, so new entries appear.
        RaiseEvent ViewElementoArchivio(Me, New EventArgsImpianti(0, 9))
        lista.Clear()
        lista.CaricaOggettiDisponibili(TERMOLOG.Archivi.clClasseBase.E_TIPO_OGGETTO.PANNELLO)
        MostraElementi()
        If IdIniettato > 0 Then oggetto.IdDB = IdIniettato
        ' The combo must show the element before `AggiornaElemento`, which reads its id from the
        ' combo selection.
        ctrAdduzione.MostraElemento(oggetto.IdDB, cmbElementoArchivio)
        If IdIniettato > 0 Then
            AggiornaElemento()
        End If
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        ' Lets the host edit rooms, then rebuilds the combo, which reselects the room matching
        ' `GUID_Locale`.
        RaiseEvent ViewLocali(Me, New EventArgsImpianti(0))
        MostraLocali()
        If cmbLocaliPannello.SelectedItem IsNot Nothing Then
            ' The area is taken from the room even when it is unlocked. `Campo1` holds
            ' `Str(area)`, and `Val` reads it back with a period separator in any culture, so 23.5
            ' becomes " 23.5" and then 23.5.
            oggetto.AreaUtileLocale = Val(CType(cmbLocaliPannello.SelectedItem, clElementoCombo).Campo1)
            oggetto.GUID_Locale = CType(cmbLocaliPannello.SelectedItem, clElementoCombo).GUID
            ToolTip1.SetToolTip(cmbLocaliPannello, cmbLocaliPannello.Text)
        End If
    End Sub

    Private Sub txtInfittisciArea_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInfittisciArea.ValueChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        ' `AreaLocale` then redisplays the panel area reduced by this value.
        oggetto.AreaInf = txtInfittisciArea.Value
        AreaLocale()
    End Sub

    Private Sub txtPassoImposto_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassoImposto.SelectionChangeCommitted
        On Error Resume Next
        If pEsci Then Exit Sub
        oggetto.PassoImposto = txtPassoImposto.Text
        ' The plant-wide pitch is the imposed pitch divided by 100, so 10 becomes 0.1.
        ClGlobal.impi.Passo = oggetto.PassoImposto / 100
    End Sub

    Private Sub chkImponiPasso_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImponiPasso.CheckedChanged
        On Error Resume Next
        ' Visibility is set before the `pEsci` check, so loading also shows or hides the
        ' imposed-pitch controls.
        txtPassoImposto.Visible = chkImponiPasso.Checked
        Label4.Visible = chkImponiPasso.Checked
        Button6.Visible = chkImponiPasso.Checked
        If pEsci Then Exit Sub
        Registra()
    End Sub

    Private Sub mnuModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModifica.Click
        On Error Resume Next
        Dim _idpav As Integer
        ' The selected structure id goes to the host for editing. The list is then reloaded and
        ' the same id reselected.
        _idpav = CType(cmbStruttura.SelectedItem, Tuple(Of Integer, String)).Item1
        RaiseEvent ViewStrutture(Me, New EventArgsImpianti(_idpav))
        MostraStrutture()
        MostrainCombo(_idpav)
    End Sub


    Private Sub mnuNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNuovo.Click
        On Error Resume Next
        Dim _idBefore As Integer
        Dim _idAfter As Integer
        ' A new structure is detected by comparing the next or last id before and after the host's
        ' creation dialog. If the user cancels, the ids match and nothing changes.
        _idBefore = clCollezioneOpache.GetNextOrLastID(Programma.Nome_db, True)
        RaiseEvent ViewStrutture(Me, New EventArgsImpianti(-1))
        _idAfter = clCollezioneOpache.GetNextOrLastID(Programma.Nome_db, True)
        If _idAfter <> _idBefore Then
            oggetto.idPaVSofCop = _idAfter
            MostraStrutture()
            MostrainCombo(_idAfter)
        End If
    End Sub

    Private Sub mnuVis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVis.Click
        On Error Resume Next
        Dim _idpav As Integer
        ' View-only mode (id 0). The previous selection is restored after the list reload.
        _idpav = CType(cmbStruttura.SelectedItem, Tuple(Of Integer, String)).Item1
        RaiseEvent ViewStrutture(Me, New EventArgsImpianti(0))
        MostraStrutture()
        MostrainCombo(_idpav)
    End Sub

    ''' <summary>
    ''' The pitch fallback is 30. The edge padding comes from the room's snap distance divided by
    ''' 100, taken from the building room first, or else from the plant room only if it has one set.
    ''' Example: snap 50 gives padding 0.5.
    ''' </summary>
    Private Sub ModificaPercorsoTubo()
        On Error Resume Next
        Dim _Passo As Double
        Dim _Padding As Double
        If oggetto.ImponiPasso Then
            _Passo = oggetto.PassoImposto
        Else
            _Passo = oggetto.PassoDiCalcolo
        End If
        If _Passo <= 0 Then _Passo = 30
        Dim _Padding_impianto As Double = 0
        Dim _locale As ElementiGrafici.Struttura
        Dim _localeImpianto As clLocaleImpianti
        _locale = Nothing
        _localeImpianto = Nothing
        If oggetto.GUID_Locale <> "" Then
            _locale = ClGlobal.edificio.GetLocale(oggetto.GUID_Locale)
            If _locale IsNot Nothing Then
                _Padding_impianto = _locale.DistanzaSnap / 100.0
            Else
                _localeImpianto = pImpianto.collLocali.Find(oggetto.GUID_Locale)
                If _localeImpianto IsNot Nothing AndAlso _localeImpianto.HaDistanzaSnap Then
                    _Padding_impianto = _localeImpianto.DistanzaSnap / 100.0
                End If
            End If
        End If

        Dim frm As New frmPannello
        frm.Passi = oggetto.Passi
        frm.Passo = _Passo
        ' Other panels on the same drawing level are passed to the dialog.
        Dim _PannelliLocale = pImpianto.collOggetti.GetPannelli(False, oggetto.istanzaDisegno.Livello)
        frm.Pannelli = _PannelliLocale
        frm.Pannello = oggetto
        frm.DistanzaBordo = _Padding_impianto
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Undo is raised before any change, so the host can capture the prior state.
            RaiseEvent Undo(Me, New EventArgs)
            ' The dialog works in the stored pitch units, and tube generation uses them divided by
            ' 100. Example: 15 becomes 0.15.
            _Passo = frm.Passo / 100.0
            _Padding = frm.DistanzaBordo
            If _locale IsNot Nothing Then
                ' The padding is written back to whichever room supplied it, scaled by 100.
                _locale.DistanzaSnap = _Padding * 100.0
            End If
            If _localeImpianto IsNot Nothing Then
                _localeImpianto.DistanzaSnap = _Padding * 100.0
            End If
            If oggetto.ImponiPasso Then
                oggetto.PassoImposto = frm.Passo
            Else
                oggetto.PassoDiCalcolo = frm.Passo
            End If
            ' The wizard values and type are stored so the link-label handlers can regenerate the
            ' same path.
            oggetto.WizardPasso = _Passo
            oggetto.WizardPadding = _Padding
            ' Existing tubes are cleared so the new path replaces them rather than adding to them.
            oggetto.Tubi.Clear()
            If frm.Spirale Then
                oggetto.CreaSpirale(oggetto.istanzaDisegno.getPoligonoPannello(), _Passo, _Padding)
                oggetto.WizardTipo = clPannello.E_TIPO_PANNELLO.SPIRALE
            Else
                oggetto.CreaSerpentina(oggetto.istanzaDisegno.getPoligonoPannello(), _Passo, _Padding)
                oggetto.WizardTipo = clPannello.E_TIPO_PANNELLO.SERPENTINA
            End If
            RaiseEvent Aggiorna(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Both text boxes share this handler, so each keystroke writes both code and description.
    ''' </summary>
    Private Sub txtCodice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodice.TextChanged, txtDescrizione.TextChanged
        If pEsci Then Exit Sub
        oggetto.codice = txtCodice.Text
        oggetto.Descrizione = txtDescrizione.Text
    End Sub


    Private Sub cmbElementoArchivio_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbElementoArchivio.SelectionChangeCommitted
        AggiornaElemento()
    End Sub

    ''' <summary>
    ''' `CaricaOpaca` must run first, because `Calcola` and the `Soffitto` flag in `Registra` read
    ''' `StrutturaOpaca`.
    ''' </summary>
    Private Sub cmbStruttura_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStruttura.SelectionChangeCommitted
        On Error Resume Next
        CaricaOpaca()
        Calcola()
        Registra()
    End Sub


    Private Sub numPercCaricoPannello_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPercCaricoPannello.ValueChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        oggetto.Percentuale = numPercCaricoPannello.Value
    End Sub

    ''' <summary>
    ''' Shared by three controls, so any change writes all three values. Only a depth change
    ''' recomputes, since `Calcola` depends on `txtProf`.
    ''' </summary>
    Private Sub numMaggiorazionePannello_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numMaggiorazionePannello.ValueChanged, txtProf.ValueChanged, cmbTMax.ValueChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        oggetto.Maggiorazione = numMaggiorazionePannello.Value
        oggetto.TMax = cmbTMax.Value
        oggetto.Profondità = txtProf.Value
        If sender Is txtProf Then Calcola()
    End Sub

    Private Sub chkInfittisciArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInfittisciArea.CheckedChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        ' Shows the densification controls, and `AreaLocale` recomputes the area minus `AreaInf`.
        oggetto.Infittisci = chkInfittisciArea.Checked
        txtInfittisciArea.Visible = chkInfittisciArea.Checked
        cmbPasso.Visible = chkInfittisciArea.Checked
        Label44.Visible = chkInfittisciArea.Checked
        Label45.Visible = chkInfittisciArea.Checked
        Label46.Visible = chkInfittisciArea.Checked
        Label47.Visible = chkInfittisciArea.Checked
        AreaLocale()
    End Sub

    Private Sub cmbPasso_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPasso.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        oggetto.PassoInf = cmbPasso.Text
    End Sub

    Private Sub cmbLocaliPannello_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLocaliPannello.SelectionChangeCommitted
        On Error Resume Next
        AreaLocale()
        ToolTip1.SetToolTip(cmbLocaliPannello, cmbLocaliPannello.Text)
    End Sub

    ''' <summary>
    ''' When locked, the area comes from the selected room's `Campo1`, and the room GUID is always
    ''' taken from the selection. Writing the text fires `txtAreaUtileLocale_TextChanged`, which
    ''' ignores it while locked.
    ''' </summary>
    Private Sub AreaLocale()
        On Error Resume Next
        If cmbLocaliPannello.SelectedItem IsNot Nothing Then
            If chkAreaBloccata.Checked Then
                oggetto.AreaUtileLocale = Val(CType(cmbLocaliPannello.SelectedItem, clElementoCombo).Campo1)
            End If
            oggetto.GUID_Locale = CType(cmbLocaliPannello.SelectedItem, clElementoCombo).GUID
        End If
        txtAreaUtileLocale.Text = oggetto.AreaUtileLocale.ToString("N2")
        AreaPannello()
    End Sub

    ''' <summary>
    ''' Only the displayed value is set here, and `Registra` later copies it into `AreaPannello`.
    ''' </summary>
    Private Sub AreaPannello()
        Dim _area As Double
        If oggetto.DisegnoComePannello Then
            ' A polygon drawn as the panel uses its absolute area, so the vertex orientation sign
            ' does not matter.
            _area = Math.Abs(oggetto.istanzaDisegno.getPoligonoPannello.GetArea)
        Else
            _area = oggetto.AreaUtileLocale
            ' The load percentage applies only if the room has panels, and densification then
            ' subtracts its area. Example: 20 m², 80 % and 2 m² give 14.
            If ClGlobal.impi.collOggetti.ContaPannelli(oggetto.GUID_Locale) <> 0 Then _area = _area * (oggetto.Percentuale / 100.0)
            If oggetto.Infittisci Then _area = _area - oggetto.AreaInf
        End If
        txtArea.Text = _area.ToString("N2")
    End Sub

    Private Sub InitForm()
        On Error Resume Next
        LinkLabelSerpentina.Visible = False
        LinkLabelSpirale.Visible = False
        LinkLabel1.Visible = False
        LinkLabel2.Visible = False
    End Sub

    ''' <summary>
    ''' The control stays disabled until the worker completes. If the worker is already busy, it is
    ''' not restarted, and its running completion fills the controls.
    ''' </summary>
    Public Sub New_Load(ByVal _executivo As Boolean)
        On Error Resume Next
        Me.Enabled = False
        Esecutivo = _executivo

        If Not Me.BackgroundWorker1.IsBusy Then
            Me.BackgroundWorker1.RunWorkerAsync()
        End If
        btnDisegnaAreaPannello.Visible = Esecutivo
    End Sub


    Private Sub Mostra()
        On Error Resume Next
        Dim _idpav As Integer

        ' All fills below run with handlers muted, so partly loaded values are not written back.
        pEsci = True
        PanelInfittimento.Visible = Not oggetto.DisegnoComePannello
        MostraStrutture()
        MostraLocali()

        ' A maximum temperature that is not positive shows as 29.
        cmbTMax.Value = 29
        If oggetto.Tmax > 0 Then
            cmbTMax.Value = oggetto.Tmax.ToString
        End If

        numPercCaricoPannello.Value = CInt(oggetto.Percentuale)
        numMaggiorazionePannello.Value = CInt(oggetto.Maggiorazione)
        txtProf.Value = oggetto.Profondità.ToString("N3")

        chkInfittisciArea.Checked = oggetto.Infittisci
        txtInfittisciArea.Value = oggetto.AreaInf.ToString("N2")

        txtCodice.Text = oggetto.codice
        txtDescrizione.Text = oggetto.Descrizione

        ' The pitch lists must exist before `txtPassoImposto.Text` and `cmbPasso` are set from
        ' `oggetto`.
        MostraPassi()

        ctrAdduzione.MostraElemento(oggetto.IdDB, cmbElementoArchivio)

        'DEPRECATO
        txtPassoImposto.SelectedIndex = -1
        txtPassoImposto.Text = oggetto.PassoImposto
        ' If the saved pitch matches no list item, the index stays -1 and the first item is
        ' chosen.
        If txtPassoImposto.SelectedIndex = -1 Then
            txtPassoImposto.SelectedIndex = 0
        End If
        'FINE DEPRECATO
        chkImponiPasso.Checked = oggetto.ImponiPasso

        chkAreaBloccata.Checked = oggetto.AreaUtileLocaleBloccata
        txtAreaUtileLocale.ReadOnly = chkAreaBloccata.Checked
        AreaLocale()

        ' Items are rebuilt first, then checked where their GUID tag matches a linked adduction.
        MostraAdduzioni()
        For Each _adduzioneCollegata In oggetto.CollAdduzioni
            For Each _lvi As ListViewItem In ListViewAdduzioni.Items
                If _lvi.Tag = _adduzioneCollegata.GUID Then
                    _lvi.Checked = True
                End If
            Next
        Next
        ListViewAdduzioni.EndUpdate()

        ' A saved structure id is reselected, loaded and used to compute the derived values.
        If oggetto.idPaVSofCop > 0 Then
            _idpav = oggetto.idPaVSofCop
            MostrainCombo(_idpav)
            CaricaOpaca()
            Calcola()
        End If

        pEsci = False
    End Sub

    Private Sub CaricaOpaca()
        On Error Resume Next
        Dim _idpav As Integer
        ' With no selection, the failed cast leaves the id at 0 under `On Error Resume Next`.
        _idpav = CType(cmbStruttura.SelectedItem, Tuple(Of Integer, String)).Item1

        oggetto.idPaVSofCop = _idpav
        clCalcoliImpianto.TrasferisciPavimento(oggetto, ClGlobal.folderTemp)
        StrutturaOpaca = New Opaca
        StrutturaOpaca.RetrieveFromId(Programma.Nome_db, _idpav, False, Nothing)
    End Sub

    ''' <summary>
    ''' Linear search by id. With no match, the current selection is kept. Setting `SelectedIndex`
    ''' in code does not raise `SelectionChangeCommitted`, so nothing is loaded or saved here.
    ''' </summary>
    Private Sub MostrainCombo(ByVal id As Integer)
        On Error Resume Next
        cmbStruttura.BeginUpdate()
        For i = 0 To cmbStruttura.Items.Count - 1
            If id = CType(cmbStruttura.Items(i), Tuple(Of Integer, String)).Item1 Then
                cmbStruttura.SelectedIndex = i
                Exit For
            End If
        Next
        cmbStruttura.EndUpdate()
    End Sub


    Private Sub MostraPassi()
        On Error Resume Next
        Dim _passi() As String
        Dim _s As Integer
        Dim _sepDec As String


        txtPassoImposto.BeginUpdate()
        txtPassoImposto.Items.Clear()
        cmbPasso.BeginUpdate()
        cmbPasso.Items.Clear()

        ' `Passi` is a `;`-separated list. Each entry's decimal mark is converted to the program's
        ' separator, so "7,5;10" with "." gives 7.5 and 10.
        _passi = Split(Me.oggetto.Passi, ";")

        _sepDec = Strumenti.Programma.Sep_Dec
        For _s = 0 To UBound(_passi)
            If _sepDec = "." Then
                If InStr(_passi(_s), ",") > 0 Then _passi(_s) = Replace(_passi(_s), ",", ".")
            ElseIf _sepDec = "," Then
                If InStr(_passi(_s), ".") > 0 Then _passi(_s) = Replace(_passi(_s), ".", ",")
            End If
            cmbPasso.Items.Add(_passi(_s))

            txtPassoImposto.Items.Add(_passi(_s))
        Next
        ' The first pitch is selected by default, and a non-zero `PassoInf` then replaces the
        ' shown text.
        If cmbPasso.Items.Count > 0 Then cmbPasso.SelectedIndex = 0

        'Prelevo il passo del pannello locale
        If oggetto.PassoInf <> 0 Then
            cmbPasso.Text = oggetto.PassoInf.ToString
        End If
        cmbPasso.EndUpdate()
        txtPassoImposto.EndUpdate()

    End Sub

    Private Sub MostraAdduzioni()
        On Error Resume Next
        Dim _LVI As ListViewItem
        Dim _LVIs As List(Of ListViewItem)
        Dim _adduzione As clAdduzione
        With Me.ListViewAdduzioni
            ' Columns are built once. The first column's width is the list width minus the two
            ' 50-px columns, the scrollbar and a margin.
            If .Columns.Count = 0 Then
                .Columns.Clear()
                With ListViewAdduzioni
                    .GridLines = True
                    .CheckBoxes = True
                    .View = View.Details
                    .FullRowSelect = True
                    .BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                    .GridLines = True
                    .Columns.Add("Adduzione", .Width - 100 - SystemInformation.VerticalScrollBarWidth - 16)
                    .Columns.Add("L[m]", 50, HorizontalAlignment.Right)
                    .Columns.Add("P[cm]", 50, HorizontalAlignment.Right)
                    .HeaderStyle = ColumnHeaderStyle.Nonclickable
                End With
            End If
            .Items.Clear()
            _LVIs = New List(Of ListViewItem)
            ' Only adduction objects of the plant are listed, each tagged with its GUID for
            ' matching in `Mostra` and `Registra`.
            For Each _elemento As clClasseBase In pImpianto.collOggetti
                If _elemento.isAdduzione Then
                    _adduzione = CType(_elemento, clAdduzione)
                    _LVI = New ListViewItem
                    _LVI.Tag = _adduzione.GUID
                    ' An empty description, or one equal to "adduzione" in any case, is omitted
                    ' from the label.
                    If _adduzione.Descrizione <> "" AndAlso Not _adduzione.Descrizione.ToLower = "adduzione" Then
                        _LVI.Text = _adduzione.Descrizione & " - " & _adduzione.Marca & " - " & _adduzione.Modello
                    Else
                        _LVI.Text = _adduzione.Marca & " - " & _adduzione.Modello
                    End If

                    _LVI.SubItems.Add(_elemento.istanzaCalcolo.LunghezzaDiCalcolo.ToString("#,##0.00"))
                    _LVI.SubItems.Add(_adduzione.Passo.ToString("#,##0"))
                    _LVI.ToolTipText = _LVI.Text
                    _LVIs.Add(_LVI)
                End If
            Next
            ' Added in one batch after the loop.
            .Items.AddRange(_LVIs.ToArray)
            .Columns(0).Width = .Width - 100 - SystemInformation.VerticalScrollBarWidth - 2
        End With
    End Sub

    Private Sub MostraStrutture()
        On Error Resume Next
        Dim _MyArray As List(Of Tuple(Of Integer, String))
        ' Each item is an id/name tuple, and `DisplayMember` shows the name. Clearing drops the
        ' selection, so callers reselect by id.
        _MyArray = Elementi.clCollezioneOpache.GetPavSofCop(Programma.Nome_db)
        cmbStruttura.BeginUpdate()
        cmbStruttura.Items.Clear()
        cmbStruttura.Items.AddRange(_MyArray.ToArray)
        cmbStruttura.DisplayMember = "Item2"
        cmbStruttura.EndUpdate()
    End Sub

    Private Sub MostraLocali()
        On Error Resume Next
        Dim _C As clElementoCombo
        Dim _cTrovato As New clElementoCombo
        cmbLocaliPannello.BeginUpdate()
        cmbLocaliPannello.Items.Clear()

        'Vengono mostrati i locali dell'impianto
        If pImpianto.collLocali IsNot Nothing Then
            For Each _locale As clLocaleImpianti In pImpianto.collLocali
                ' Only rooms on the current level are listed. `Campo1` keeps the area for the lock
                ' logic.
                If _locale.GUIDLivello = pGUIDLivelloCorrente Then
                    _C = New clElementoCombo
                    _C.Text = String.Format("{0} - {1} - A={2} m²", _locale.NomeLocale, _locale.NomeZona, _locale.Area)
                    _C.GUID = _locale.GUID
                    _C.Campo1 = Str(_locale.Area)
                    If _C.GUID = oggetto.GUID_Locale Then
                        _cTrovato = _C
                    End If
                    cmbLocaliPannello.Items.Add(_C)
                End If
            Next
            cmbLocaliPannello.SelectedItem = _cTrovato
        End If
        cmbLocaliPannello.DisplayMember = "Text"
        cmbLocaliPannello.EndUpdate()
        _cTrovato = Nothing
    End Sub

Private Sub Registra()
    On Error Resume Next

    ' Copies every control back into `oggetto`. Under `On Error Resume Next`, a failing line, such
    ' as one with no room selected, skips only that assignment.
    oggetto.idDB = ctrGeneratore.getID(cmbElementoArchivio)
    oggetto.DisegnoComeLocale = CheckBox11.Checked
    oggetto.GUID_Locale = CType(cmbLocaliPannello.SelectedItem, Strumenti.clElementoCombo).GUID
    ' The air temperature comes from the plant room with the selected GUID.
    oggetto.Ta = pImpianto.collLocali.Find(CType(cmbLocaliPannello.SelectedItem, Strumenti.clElementoCombo).GUID).TempInterna
    If chkAreaBloccata.Checked Then
        oggetto.AreaUtileLocale = Val(CType(cmbLocaliPannello.SelectedItem, Strumenti.clElementoCombo).Campo1)
    Else
        oggetto.AreaUtileLocale = CSng(txtAreaUtileLocale.Text)
    End If
    oggetto.AreaPannello = CSng(txtArea.Text)
    oggetto.AreaUtileLocaleBloccata = chkAreaBloccata.Checked
    ToolTip1.SetToolTip(cmbLocaliPannello, cmbLocaliPannello.Text)

    oggetto.Tmax = cmbTMax.Value
    oggetto.Percentuale = CInt(numPercCaricoPannello.Value)
    oggetto.Maggiorazione = CInt(numMaggiorazionePannello.Value)
    oggetto.Profondità = txtProf.Value
    oggetto.codice = txtCodice.Text
    oggetto.Descrizione = txtDescrizione.Text
    oggetto.PassoImposto = txtPassoImposto.Text
    oggetto.ImponiPasso = chkImponiPasso.Checked

    If cmbStruttura.SelectedItem IsNot Nothing Then
        ' 0 marks that no structure is selected.
        oggetto.idPaVSofCop = DirectCast(cmbStruttura.SelectedItem, Tuple(Of Integer, String)).Item1
    Else
        oggetto.idPaVSofCop = 0
    End If

    oggetto.Pavimento = cmbStruttura.Text
    oggetto.Infittisci = chkInfittisciArea.Checked
    oggetto.AreaInf = txtInfittisciArea.Value
    If IsNumeric(cmbPasso.Text) Then
        oggetto.PassoInf = cmbPasso.Text
    End If
    If StrutturaOpaca IsNot Nothing Then
        ' `Soffitto` is True for every structure type other than a floor.
        oggetto.Soffitto = (StrutturaOpaca.TipoOpaca <> Opaca.E_TIPO.uPavimento)
    End If

    ' Linked adductions are rebuilt from the checked items, looked up by their GUID tag.
    oggetto.CollAdduzioni.Clear()
    For Each _lvi As ListViewItem In ListViewAdduzioni.Items
        If _lvi.Checked Then
            oggetto.CollAdduzioni.Add(pImpianto.collOggetti.Find(_lvi.Tag))
        End If
    Next

    ' The plant pitch is the imposed pitch divided by 100.
    pImpianto.Passo = oggetto.PassoImposto / 100.0
End Sub

Private Sub Calcola()
    On Error Resume Next
    Dim _s As Integer
    Dim _r As Double
    Dim _lamdaMat As Double
    Dim _ind As Integer
    Dim _sm As Double
    Dim _sp As Double
    Dim sotto As Double
    If StrutturaOpaca Is Nothing Then Exit Sub
    ' Picks the layer next to the pipe. Wall types take the last material, stepping back one if it
    ' has `Tipo` 0. Floors start at index 0 and step forward if that one has `Tipo` 0. Other types
    ' use index 0.
    Select Case StrutturaOpaca.TipoOpaca
        Case Opaca.E_TIPO.uParetePrima, Opaca.E_TIPO.uParetePrimaScala
            _ind = StrutturaOpaca.Materiali.Count - 1
            If StrutturaOpaca.Materiali(_ind).Tipo = 0 Then _ind = _ind - 1
        Case Opaca.E_TIPO.uPavimento
            'Se il primo materiale è un tubo
            If StrutturaOpaca.Materiali(_ind).Tipo = 0 Then _ind = _ind + 1
    End Select

    ' Thickness in mm becomes metres, and resistance is thickness over conductivity. Example: 20
    ' mm and λ 1.0 give `Sp` 0.02 and `Rp` 0.02. With depth 0.05, `Sm` is 0.03.
    _sp = StrutturaOpaca.Materiali(_ind).Spessore / 1000.0
    _r = StrutturaOpaca.Materiali(_ind).Spessore / 1000.0 / StrutturaOpaca.Materiali(_ind).Lambda
    _sm = Me.txtProf.Text - _sp

    'Cerco prima il materiale DOPO in base alla profondità del pannello
    Dim _mat As List(Of Materiale) = StrutturaOpaca.SottoStrutturaDopo(1000 * Me.txtProf.Text)
    Dim _spm As Double
    If _mat.Count > 0 Then
        _lamdaMat = _mat(0).Lambda
    End If
    ' Sums the resistances of the layers below, skipping λ 0. A layer with `Tipo` 0 adds 1/λ
    ' instead of thickness/λ. Example: 50 mm at 0.035 adds about 1.43.
    For _s = 0 To _mat.Count - 1
        If _mat(_s).Lambda <> 0 Then
            If _mat(_s).Tipo Then
                _spm = _mat(_s).Spessore / 1000.0
            Else
                _spm = 1.0
            End If
            sotto += _spm / _mat(_s).Lambda
        End If
    Next

    ' The label names the first layer below the depth, which also supplies `LambdaM`.
    If _mat.Count = 0 Then
        lblmat.Text = "Seleziona una struttura..."
    Else
        lblmat.Text = String.Format("({0})", _mat(0).Nome)
    End If
    lblmat.Visible = True
    ToolTip1.SetToolTip(lblmat, lblmat.Text)


    'Risultati
    oggetto.Rs = sotto
    oggetto.Rp = _r
    oggetto.LambdaM = _lamdaMat
    oggetto.Sm = _sm 'Profondita - spessore del tubo
    oggetto.Sp = _sp 'spessore del tubo
    oggetto.Pavimento = StrutturaOpaca.Nome

End Sub

    ''' <summary>
    ''' Copies pipe data from the archive element chosen in the combo, rebuilds the pitch lists and
    ''' saves. `pEsci` mutes the index-change handlers that `MostraPassi` triggers.
    ''' </summary>
    Private Sub AggiornaElemento()
        On Error Resume Next
        Dim _idElemento As Integer
        Dim elemento As New clPannello
        _idElemento = ctrGeneratore.getID(cmbElementoArchivio)
        elemento.readFromDB(_idElemento, Nothing)
        ' An unreadable element leaves `IdDB` at 0, and `oggetto` is then left untouched.
        If elemento.IdDB > 0 Then
            pEsci = True
            oggetto.idDB = _idElemento
            oggetto.Di = elemento.Di
            oggetto.De = elemento.De
            oggetto.LambDat = elemento.LambDat
            oggetto.Marca = elemento.Marca
            oggetto.Modello = elemento.Modello
            oggetto.Passi = elemento.Passi
            MostraPassi()
            Registra()
            pEsci = False
        End If
    End Sub
    Public Sub MostraElementi()
        On Error Resume Next
        ' Fills the archive combo from `lista`.
        ctrAdduzione.AggiornaElenco(lista, cmbElementoArchivio, True)
    End Sub
    ''' <summary>
    ''' Raised after tubes are regenerated, and relayed from the graphics child, so the host can
    ''' redraw.
    ''' </summary>
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    Private WithEvents ctrGrafica As ctrGraficaImpianti


    Private Sub ctrGrafica_Aggiorna(ByVal sender As Object, ByVal e As EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
    End Sub

    Public Event ViewElementoArchivio(ByVal sender As Object, ByVal e As EventArgsImpianti)
    ''' <summary>
    ''' Moves the path's start vertex. Points P0, P1, …, Pn become P1, …, Pn, P1, and the tubes are
    ''' regenerated with the stored wizard type, pitch and padding.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Dim _punto As PointF
        RaiseEvent Undo(Me, New EventArgs)
        'spostiamo 0 al posto di 1 e... riscriviamo la polilinea
        _punto = New PointF(oggetto.istanzaDisegno.PuntiPannello(1).X, oggetto.istanzaDisegno.PuntiPannello(1).Y)
        oggetto.istanzaDisegno.PuntiPannello.RemoveAt(0)
        oggetto.istanzaDisegno.PuntiPannello.Add(_punto)
        oggetto.Tubi.Clear()
        If oggetto.WizardTipo = clPannello.E_TIPO_PANNELLO.SPIRALE Then
            oggetto.CreaSpirale(oggetto.istanzaDisegno.getPoligonoPannello, oggetto.WizardPasso, oggetto.WizardPadding)
        Else
            oggetto.CreaSerpentina(oggetto.istanzaDisegno.getPoligonoPannello, oggetto.WizardPasso, oggetto.WizardPadding)
        End If
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Reversing the vertex order regenerates the tubes along the polygon in the opposite
    ''' direction.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        RaiseEvent Undo(Me, New EventArgs)
        oggetto.istanzaDisegno.PuntiPannello.Reverse()
        oggetto.Tubi.Clear()
        If oggetto.WizardTipo = clPannello.E_TIPO_PANNELLO.SPIRALE Then
            oggetto.CreaSpirale(oggetto.istanzaDisegno.getPoligonoPannello, oggetto.WizardPasso, oggetto.WizardPadding)
        Else
            oggetto.CreaSerpentina(oggetto.istanzaDisegno.getPoligonoPannello, oggetto.WizardPasso, oggetto.WizardPadding)
        End If
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    Private Sub PanelInfittimento_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelInfittimento.Paint

    End Sub
End Class
End Namespace
