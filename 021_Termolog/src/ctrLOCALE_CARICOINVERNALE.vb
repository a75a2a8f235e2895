' A Windows Forms user control that edits the winter-load data of one room: design temperature,
' minimum ventilation, infiltration parameters and the air flows coming from adjacent unheated
' zones or solar greenhouses. NewLoad first stores the heated zone and builds the flow grid; then
' Mostra_LocaleAttivo copies a room object into the controls, and Registra copies the controls
' back when something changed. Combo selections propose default values from fixed tables, some of
' them depending on the zone's construction type or screening class. A DataChangeListener plus the
' pModificato flag decide whether there is anything to save.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Constant
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra
Imports Syncfusion.Windows.Forms.PropertyGrid
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms

Public Class ctrLOCALE_CARICOINVERNALE
    ''' <summary>
    ''' Set directly by the grid handlers, whose edits the listener may not see; Modificato ORs it
    ''' with the listener state.
    ''' </summary>
    Dim pModificato As Boolean
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    ''' <summary>
    ''' True when either the listener saw a change or a grid handler raised pModificato. Setting
    ''' False also resets the listener, so values just loaded by Mostra do not count as user edits.
    ''' </summary>
    Public Property Modificato() As Boolean
        Get
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
        Set(ByVal Value As Boolean)
            pModificato = Value
            'forza il listener a risettare la notifica di cambiamento su tutti i controlli
            If Value = False Then dataListener.ResetListener()
        End Set
    End Property

#Region "punta locale attivo "
    ''' <summary>
    ''' Heated zone given to NewLoad. Only the n50 and e proposals read it; while it is Nothing they
    ''' propose nothing.
    ''' </summary>
    Dim ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300
    Dim Owner As Control
#End Region

#Region "gestione dei tab"
    ''' <summary>
    ''' Both radio buttons share this handler, so one panel or the other is always brought to the
    ''' front, including when Mostra sets Checked.
    ''' </summary>
    Private Sub RadioVentMeccanica_Natuale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioVentMeccanica.CheckedChanged, RadioVentNaturale.CheckedChanged
        On Error Resume Next
        'naturale
        If RadioVentNaturale.Checked Then
            PanelNaturale.BringToFront()
        Else 'meccanica
            PanelMeccanica.BringToFront()
        End If

    End Sub

    Private Sub cmbGradiTenutaAria_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGradiTenutaAria.SelectedIndexChanged
        On Error Resume Next
        Aggiorna_N50()
    End Sub
    ''' <summary>
    ''' Proposes n50 from a table indexed by the zone's construction type and the chosen
    ''' airtightness grade. For example, Altra_tipologia with Alta gives 1, and the light,
    ''' discontinuous type with Bassa gives 11. Any other construction type leaves the box
    ''' unchanged.
    ''' </summary>
    Private Sub Aggiorna_N50()
        On Error Resume Next
        If ZR Is Nothing Then Exit Sub

        ' The combo's SelectedIndex is compared with enum values, so the item order added in New
        ' must match enumGradiTenutaAria.
        Select Case ZR.cmbTipoCostruzione
            Case clZonaRiscaldata_11300.enumTIPOEDIFICIO.Timp_Leggera_funzionamento_discontinuo
                Select Case cmbGradiTenutaAria.SelectedIndex
                    Case clZonaRiscaldata_11300.enumGradiTenutaAria.Alta
                        txtn50.Value = 3
                    Case clZonaRiscaldata_11300.enumGradiTenutaAria.Media_Vetri_doppi
                        txtn50.Value = 7
                    Case clZonaRiscaldata_11300.enumGradiTenutaAria.Bassa_Vetri_Singoli
                        txtn50.Value = 11
                End Select

            Case clZonaRiscaldata_11300.enumTIPOEDIFICIO.Altra_tipologia
                Select Case cmbGradiTenutaAria.SelectedIndex
                    Case clZonaRiscaldata_11300.enumGradiTenutaAria.Alta
                        txtn50.Value = 1
                    Case clZonaRiscaldata_11300.enumGradiTenutaAria.Media_Vetri_doppi
                        txtn50.Value = 4
                    Case clZonaRiscaldata_11300.enumGradiTenutaAria.Bassa_Vetri_Singoli
                        txtn50.Value = 6
                End Select
        End Select
    End Sub

    Private Sub cmbApertureEsposte_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbApertureEsposte.SelectedIndexChanged
        On Error Resume Next
        Aggiorna_e()
    End Sub
    ''' <summary>
    ''' Proposes e from the zone's screening class and the number of exposed openings. For example,
    ''' schermato with a single window surface gives 0.02, and poorly screened with more than one
    ''' gives 0.05; no openings always gives 0.
    ''' </summary>
    Private Sub Aggiorna_e()
        On Error Resume Next
        If ZR Is Nothing Then Exit Sub

        Select Case ZR.cmbClasseSchermatura
            Case clZonaRiscaldata_11300.enumClasseSchermatura.molto_schermato
                Select Case cmbApertureEsposte.SelectedIndex
                    Case clZonaRiscaldata_11300.enumApertureEsposte.Non_presenti
                        txte.Value = 0
                    Case clZonaRiscaldata_11300.enumApertureEsposte.Singola_superficie_finestrata
                        txte.Value = 0.01
                    Case clZonaRiscaldata_11300.enumApertureEsposte.Doppia_superficie_finestrata
                        txte.Value = 0.02
                End Select

            Case clZonaRiscaldata_11300.enumClasseSchermatura.schermato
                Select Case cmbApertureEsposte.SelectedIndex
                    Case clZonaRiscaldata_11300.enumApertureEsposte.Non_presenti
                        txte.Value = 0
                    Case clZonaRiscaldata_11300.enumApertureEsposte.Singola_superficie_finestrata
                        txte.Value = 0.02
                    Case clZonaRiscaldata_11300.enumApertureEsposte.Doppia_superficie_finestrata
                        txte.Value = 0.03
                End Select
            Case clZonaRiscaldata_11300.enumClasseSchermatura.Poco_o_Non_Schermato
                Select Case cmbApertureEsposte.SelectedIndex
                    Case clZonaRiscaldata_11300.enumApertureEsposte.Non_presenti
                        txte.Value = 0
                    Case clZonaRiscaldata_11300.enumApertureEsposte.Singola_superficie_finestrata
                        txte.Value = 0.03
                    Case clZonaRiscaldata_11300.enumApertureEsposte.Doppia_superficie_finestrata
                        txte.Value = 0.05
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The epsilon height factor depends only on the height band: 0–10 gives 1, &gt;10–30 gives 1.2
    ''' and &gt;30 gives 1.5. It does not need ZR.
    ''' </summary>
    Private Sub cmbHLocaleSopraTerreno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHLocaleSopraTerreno.SelectedIndexChanged
        On Error Resume Next
        Select Case cmbHLocaleSopraTerreno.SelectedIndex
            Case clLocale_11300.enumHLocaleTerreno.d0_10
                txtEpsilon.Value = 1
            Case clLocale_11300.enumHLocaleTerreno.d10_30
                txtEpsilon.Value = 1.2
            Case clLocale_11300.enumHLocaleTerreno.dOLTRE30
                txtEpsilon.Value = 1.5
        End Select
    End Sub

#End Region

#Region "cliccata picturebox dopo numero renew ariaCONFINANTI"
    ''' <summary>
    ''' Shows the reference minimum ventilation rates, built from resource strings, in an
    ''' information box.
    ''' </summary>
    Private Sub PictureBoxRicambiAria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        On Error Resume Next

        MsgBox(My.Resources.Tasso_minimo_di_ventilazione_e & vbCr & _
        My.Resources._Ambiente_abitabile_0_5 & vbCr & _
        My.Resources._Cucina_o_bagno_con_finestra_1 & vbCr & _
        My.Resources._Ufficio_1_0 & vbCr & _
        My.Resources._Sala_riunioni_o_aula_scolasti,
        MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "TERMOLOG")

    End Sub
#End Region

#Region "gestine della tipologia del locale e proposta del valore di Tprogetto_H e NminVenNat"
    ''' <summary>
    ''' Each room type sets both the design temperature and the minimum air change rate. For
    ''' example, Bagni gives 24 and 2.0, and Chiese gives 15 and 0.5. The cases compare
    ''' SelectedIndex with enumTipologiaLocale values, so they rely on that enum's numbering to pick
    ''' the intended row.
    ''' </summary>
    Private Sub cmbTipologia_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipologia.SelectedIndexChanged
        'carico invernale AGGIORNA Tprogetto_H in base alla tipologia
        On Error Resume Next
        Select Case cmbTipologia.SelectedIndex
            Case enumTipologiaLocale.Locali_di_abitazione
                txtTProgetto_H.Value = 20
                txtNMin.TextBox.Value = 0.5
            Case enumTipologiaLocale.Bagni
                txtTProgetto_H.Value = 24
                txtNMin.TextBox.Value = 2.0
            Case enumTipologiaLocale.Cucine
                txtTProgetto_H.Value = 20
                txtNMin.TextBox.Value = 1.5
            Case enumTipologiaLocale.Ufficio_singolo
                txtTProgetto_H.Value = 20
                txtNMin.TextBox.Value = 0.5

            Case enumTipologiaLocale.Musei_gallerie
                txtTProgetto_H.Value = 16
                txtNMin.TextBox.Value = 0.5
            Case enumTipologiaLocale.Uffici_a_spazio_aperto
                txtTProgetto_H.Value = 20
                txtNMin.TextBox.Value = 0.5
            Case enumTipologiaLocale.Sala_conferenze
                txtTProgetto_H.Value = 20
                txtNMin.TextBox.Value = 0.5
            Case enumTipologiaLocale.Auditorium
                txtTProgetto_H.Value = 20
                txtNMin.TextBox.Value = 0.5
            Case enumTipologiaLocale.Bar_ristorante
                txtTProgetto_H.Value = 20
                txtNMin.TextBox.Value = 0.5
            Case enumTipologiaLocale.Aule_scolastiche
                txtTProgetto_H.Value = 20
                txtNMin.TextBox.Value = 0.5
            Case enumTipologiaLocale.Scuola_materna
                txtTProgetto_H.Value = 20
                txtNMin.TextBox.Value = 0.5
            Case enumTipologiaLocale.Asilo_nido
                txtTProgetto_H.Value = 22
                txtNMin.TextBox.Value = 0.5
            Case enumTipologiaLocale.Supermercato
                txtTProgetto_H.Value = 16
                txtNMin.TextBox.Value = 0.5
            Case enumTipologiaLocale.Chiese
                txtTProgetto_H.Value = 15
                txtNMin.TextBox.Value = 0.5

        End Select
    End Sub

#End Region


#Region "Gestine caricamento e deposito dei dati"
    ''' <summary>
    ''' Copies IlLocale into the controls with the listener suspended. Setting a combo's
    ''' SelectedIndex can fire its handler and overwrite the neighbouring boxes with proposed
    ''' values, so each stored value is assigned after its combo.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        dataListener.SospendiListener()

        cmbTipologia.SelectedIndex = IlLocale.cmbTipologia
        ' Assigned after cmbTipologia so the stored temperature replaces the one proposed by
        ' cmbTipologia_SelectedIndexChanged; NMin is restored at the end for the same reason.
        txtTProgetto_H.Value = IlLocale.TProgetto_H
        RadioVentMeccanica.Checked = Not IlLocale.VentNaturale
        RadioVentNaturale.Checked = IlLocale.VentNaturale
        cmbGradiTenutaAria.SelectedIndex = IlLocale.cmbGradiTenutaAria
        ' A stored 0 is read as "not set": the box keeps whatever Aggiorna_N50 just proposed from
        ' the combo. The same rule holds for e and epsilon below.
        If IlLocale.n50 <> 0 Then
            Me.txtn50.Value = IlLocale.n50
        End If
        cmbApertureEsposte.SelectedIndex = IlLocale.cmbApertureEsposte
        If IlLocale.e <> 0 Then
            Me.txte.Value = IlLocale.e
        End If

        cmbHLocaleSopraTerreno.SelectedIndex = IlLocale.cmbHLocaleSopraTerreno
        If IlLocale.epsilon <> 0 Then
            txtEpsilon.Text = IlLocale.epsilon
        End If

        txtVprimo_su.Value = IlLocale.Vprimo_su
        txtTetaSu.Value = IlLocale.tetasu
        txtVprimo_ex.Value = IlLocale.Vprimo_ex

        ' Last, because cmbTipologia's handler also writes txtNMin.
        txtNMin.TextBox.Value = IlLocale.NMin

        ' The grid and its label appear only when the project has at least one unheated zone or
        ' solar greenhouse; with 0 + 0 only the notice label is shown.
        lblPortateAria.Visible = ClGlobal.prog.IstanzaProprieta.Conta_ZoneNonRiscaldate() + ClGlobal.prog.IstanzaProprieta.Conta_SerreSolari() > 0
        gridAltrePortateAria.Visible = ClGlobal.prog.IstanzaProprieta.Conta_ZoneNonRiscaldate() + ClGlobal.prog.IstanzaProprieta.Conta_SerreSolari() > 0
        lblAvvisoPortateAria.Visible = ClGlobal.prog.IstanzaProprieta.Conta_ZoneNonRiscaldate() + ClGlobal.prog.IstanzaProprieta.Conta_SerreSolari() <= 0

        ' Mostro Le portate d’aria provenienti dagli ambienti confinanti non riscaldati
        Dim riga As Integer
        Dim lIdZNR As Integer
        ' Room slot r (0–5) is shown in grid row r + 1, since row 0 is the header. The rows
        ' themselves were created by SettaFoglio, so NewLoad must run first.
        For riga = 0 To 5 'n° massimo di ambienti confinanti gestiti
            lIdZNR = 0
            lIdZNR = IlLocale.Id_AmbienteConfinante(riga)
            ' An id of 0 marks an empty slot, which is skipped; later slots are still shown.
            If lIdZNR = 0 Then Continue For
            ' An id with no matching zone gives "", and the row is then left as SettaFoglio
            ' cleared it.
            Dim NomeAmbienteConfinante As String = Da_IDZNR_A_NomeZNR(lIdZNR)
            If NomeAmbienteConfinante <> "" Then
                Me.gridAltrePortateAria(riga + 1, 1).Text = NomeAmbienteConfinante
                Me.gridAltrePortateAria(riga + 1, 2).CellValue = IlLocale.Ricambio_AmbienteConfinante(riga)
            End If
        Next

        ' Reactivate, then clear the flag, so only edits made after loading mark the control as
        ' changed.
        dataListener.AttivaListener()
        Modificato = False
    End Sub
    ''' <summary>
    ''' Returns True when nothing changed or no room is loaded. Otherwise the only check is a design
    ''' temperature above zero; on failure it warns, focuses the box and returns False.
    ''' </summary>
    Public Function ControlliCampi() As Boolean
        On Error Resume Next

        If Not Modificato Then Return True
        If IlLocale Is Nothing Then Return True

        Dim lText As String
        Dim res As Boolean
        lText = My.Resources.Progetto_estivo
        res = False

        If txtTProgetto_H.Value <= 0 Then
            MsgBox(My.Resources.La_temperatura_interna_di_prog, MsgBoxStyle.Information, lText)
            txtTProgetto_H.Focus()
        Else
            res = True
        End If
        Return res
    End Function

    ''' <summary>
    ''' Writes into the object passed in, which hides the IlLocale field. The Modificato check still
    ''' uses the control's own change state, so unchanged controls write nothing.
    ''' </summary>
    Public Sub Registra(ByRef IlLocale As clLocale_11300)
        On Error Resume Next
        If Not Modificato Then Exit Sub
        If IlLocale Is Nothing Then Exit Sub

        IlLocale.cmbTipologia = cmbTipologia.SelectedIndex
        IlLocale.TProgetto_H = txtTProgetto_H.Value
        IlLocale.VentNaturale = RadioVentNaturale.Checked
        IlLocale.cmbGradiTenutaAria = cmbGradiTenutaAria.SelectedIndex

        IlLocale.n50 = CDbl(txtn50.Value)

        IlLocale.cmbApertureEsposte = cmbApertureEsposte.SelectedIndex
        IlLocale.e = CDbl(txte.Value)

        IlLocale.cmbHLocaleSopraTerreno = cmbHLocaleSopraTerreno.SelectedIndex
        IlLocale.epsilon = CDbl(txtEpsilon.Value)

        IlLocale.Vprimo_su = txtVprimo_su.Value
        IlLocale.tetasu = txtTetaSu.Value
        IlLocale.Vprimo_ex = txtVprimo_ex.Value
        IlLocale.NMin = txtNMin.TextBox.Value

        ' Salvo Le portate d’aria provenienti dagli ambienti confinanti non riscaldati
        Dim riga, id_znr As Integer

        ' All six slots are zeroed first, so rows cleared in the grid also disappear from the
        ' room.
        For riga = 0 To 5 'n° massimo di ambienti confinanti gestiti
            IlLocale.Id_AmbienteConfinante(riga) = 0
            IlLocale.Ricambio_AmbienteConfinante(riga) = 0
        Next
        ' Grid row r goes to slot r - 1. A name that no zone matches leaves its slot at 0, which
        ' Mostra then skips. An empty flow cell keeps the rate at 0.
        For riga = 1 To gridAltrePortateAria.RowCount
            If gridAltrePortateAria(riga, 1).Text <> "" Then
                id_znr = Da_NomeZNR_A_IDZNR(gridAltrePortateAria(riga, 1).Text)
                If id_znr <> 0 Then
                    IlLocale.Id_AmbienteConfinante(riga - 1) = id_znr
                    If gridAltrePortateAria(riga, 2).CellValue <> Nothing Then _
                    IlLocale.Ricambio_AmbienteConfinante(riga - 1) = gridAltrePortateAria(riga, 2).CellValue
                End If
            End If
        Next

    End Sub
#End Region


#Region "new caricamento  e propiet'a"
    ''' <summary>
    ''' Must be called before Mostra_LocaleAttivo. It sets the zone used by the proposal tables,
    ''' rebuilds the grid rows and choice list, and clears the change state.
    ''' </summary>
    Public Sub NewLoad(ByVal _Owner As Control, ByVal folder As String, _
                       ByVal Ledificio As Archivi.Edificio.Edificio, _
                       ByVal _Zona As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        ZR = _Zona
        Owner = _Owner

        SettaFoglio()
        Modificato = False
    End Sub
#End Region

#Region "gestione foglio caratt portate"
    ''' <summary>
    ''' Returns the id of the first zone, searched in the project's 1-based array, whose name
    ''' matches ignoring case. It returns 0 when none matches, which is why an id of 0 means an
    ''' empty slot.
    ''' </summary>
    Private Function Da_NomeZNR_A_IDZNR(ByVal nomeZNR As String) As Integer
        Dim ZNR As clProprietaProgetto.TIPO_ZONE
        Dim i As Short

        Da_NomeZNR_A_IDZNR = 0
        For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
            ZNR = ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i)
            If ZNR.Nome.ToLower = nomeZNR.ToLower Then
                Da_NomeZNR_A_IDZNR = ZNR.id
                Exit Function
            End If
            ZNR = Nothing
        Next
    End Function

    ''' <summary>
    ''' Reverse of the lookup above: the first zone with that id gives its name, and no match gives
    ''' "". Both lookups scan every entry of gb_ZoneNon, not only the types offered in the grid.
    ''' </summary>
    Private Function Da_IDZNR_A_NomeZNR(ByVal IdZNR As Integer) As String
        Dim ZNR As clProprietaProgetto.TIPO_ZONE
        Dim i As Short

        Da_IDZNR_A_NomeZNR = ""
        For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
            ZNR = ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i)
            If ZNR.id = IdZNR Then
                Da_IDZNR_A_NomeZNR = ZNR.Nome
                Exit Function
            End If
            ZNR = Nothing
        Next
    End Function
#End Region
    ''' <summary>
    ''' Room currently shown. Mostra, ControlliCampi and Mostra_LocaleAttivo read it.
    ''' </summary>
    Dim IlLocale As clLocale_11300

    ''' <summary>
    ''' Loads the room, then enables or disables the openings combo and the e box according to the
    ''' room's Grafico flag.
    ''' </summary>
    Public Sub Mostra_LocaleAttivo(ByVal locale As clLocale_11300)

        On Error Resume Next
        IlLocale = locale
        Mostra()
        'locali grafici
        cmbApertureEsposte.Enabled = Not IlLocale.Grafico
        txte.Enabled = Not IlLocale.Grafico


    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        On Error Resume Next
        InitializeComponent()

        ' ATTENZIONE: il codice riportato nella procedura InitializeComponent
        ' può essere modificato con Progettazione Windows Form.
        ' Non modificarlo nella routine di modifica codice.

        'CARICO INVERNALE
        Me.cmbTipologia.Items.Clear()
        ' The insertion order fixes each item's SelectedIndex. cmbTipologia_SelectedIndexChanged
        ' and Registra depend on it matching enumTipologiaLocale.
        Me.cmbTipologia.Items.Add(My.Resources.Locali_di_abitazione)
        Me.cmbTipologia.Items.Add(My.Resources.Bagni)
        Me.cmbTipologia.Items.Add(My.Resources.Cucine)
        Me.cmbTipologia.Items.Add(My.Resources.Ufficio_singolo)

        Me.cmbTipologia.Items.Add(My.Resources.Uffici_a_spazio_aperto)
        Me.cmbTipologia.Items.Add(My.Resources.Sala_conferenze)
        Me.cmbTipologia.Items.Add(My.Resources.Auditorium)
        Me.cmbTipologia.Items.Add(My.Resources.Bar_ristorante)
        Me.cmbTipologia.Items.Add(My.Resources.Aule_scolastiche)
        Me.cmbTipologia.Items.Add(My.Resources.Scuola_materna)
        Me.cmbTipologia.Items.Add(My.Resources.Asilo_nido)
        Me.cmbTipologia.Items.Add(My.Resources.Supermercato)
        Me.cmbTipologia.Items.Add(My.Resources.Chiese)
        Me.cmbTipologia.Items.Add(My.Resources.Musei_gallerie)

        Me.cmbGradiTenutaAria.Items.Clear()
        Me.cmbGradiTenutaAria.Items.Add(My.Resources.Alta)
        Me.cmbGradiTenutaAria.Items.Add(My.Resources.Medio_Vetri_doppi)
        Me.cmbGradiTenutaAria.Items.Add(My.Resources.Basso_Vetri_singoli)

        Me.cmbApertureEsposte.Items.Clear()
        Me.cmbApertureEsposte.Items.Add("0")
        Me.cmbApertureEsposte.Items.Add("1")
        Me.cmbApertureEsposte.Items.Add(">1")

        Me.cmbHLocaleSopraTerreno.Items.Clear()
        Me.cmbHLocaleSopraTerreno.Items.Add("0 - 10")
        Me.cmbHLocaleSopraTerreno.Items.Add(">10 - 30")
        Me.cmbHLocaleSopraTerreno.Items.Add(">30")


        ' Configures the numeric boxes with the limits and precision passed here before any value
        ' is loaded into them.
        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTProgetto_H, 50.0, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtNMin.TextBox, 20, 2, 0)

        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtVprimo_su, 1000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTetaSu, 50, 1, -20)
        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtVprimo_ex, 1000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtn50, 20, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txte, 1, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtEpsilon, 2, 1, 0)

        Me.tipVentMeccanica.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000035_Zone_LocaliProgettoMeccanica", Strumenti.Programma.Folder_ImmaginiHelp)
        Me.txtNMin.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000034_Zone_LocaliProgetto", Strumenti.Programma.Folder_ImmaginiHelp)
        Me.tipInfiltrazione.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000036_Zone_LocaliProgettoInfiltrazione", Strumenti.Programma.Folder_ImmaginiHelp)

        Me.tipn50.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000144_Zone_n50", Strumenti.Programma.Folder_ImmaginiHelp)
        Me.tipEpsilon.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000145_Zone_FattoreCorrezioneAltezzaLocale", Strumenti.Programma.Folder_ImmaginiHelp)

        TERMOLOG.Strumenti.Griglia.initGriglia(Me.gridAltrePortateAria, Me.BackColor, New BrushInfo(Color.FromArgb(224, 224, 224)))

        ' Modificato dereferences the listener, so it must exist before NewLoad or Mostra run. It
        ' watches the controls inside this user control.
        Me.dataListener = New RensaTra.Controlli.DataChangeListener

        Me.dataListener.RegistraControllo(Me)
    End Sub

    ''' <summary>
    ''' Names offered in the grid's first column. CloseDropDown indexes this same collection with
    ''' the dropdown's SelectedIndex, so its order must match the choice list.
    ''' </summary>
    Private itemsZone As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection

    ''' <summary>
    ''' Rebuilds the flow grid from the project: one row per unheated zone or solar greenhouse, so
    ''' each zone can be chosen at most once. Column 1 is a combo restricted to those names, and
    ''' column 2 is a Single rate shown with three decimals.
    ''' </summary>
    Private Sub SettaFoglio()
        On Error Resume Next
        Strumenti.Griglia.PulisciGriglia(Me.gridAltrePortateAria)
        Me.gridAltrePortateAria.BeginUpdate()

        Me.gridAltrePortateAria.HideCols(0) = True 'NASCONDO LA PRIMA COLONNA PER IL NOME DELLE RIGHE
        'colonna ambiente
        Me.gridAltrePortateAria.ColCount = 2
        Me.gridAltrePortateAria(0, 1).Text = My.Resources.Ambiente_confinante
        Me.gridAltrePortateAria.ColStyles(1).CellValueType = GetType(String)

        ' The header shows the symbol and the unit, air changes per hour.
        Me.gridAltrePortateAria(0, 2).Text = "niu" & vbCr & "[1/h]"
        Me.gridAltrePortateAria.ColStyles(2).CellValueType = GetType(Single)
        Me.gridAltrePortateAria.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridAltrePortateAria.ColStyles(2).Format = "#,##0.000"
        Me.gridAltrePortateAria.ColStyles(2).StrictValueType = True

        Me.gridAltrePortateAria.ColStyles.Item(2).ValidateValue.Minimum = Double.NegativeInfinity
        Me.gridAltrePortateAria.ColStyles.Item(2).ValidateValue.Maximum = Double.PositiveInfinity
        ' The editor uses the program's decimal separator, matching the key handling in
        ' foglio_CurrentCellKeyPress.
        Me.gridAltrePortateAria.ColStyles(2).CurrencyEdit.CurrencyDecimalSeparator = Strumenti.Programma.Sep_Dec

        itemsZone.Clear()
        ' The row count is rebuilt from zero, so it equals the number of zones added to itemsZone.
        Me.gridAltrePortateAria.RowCount = 0
        For i As Short = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
            Dim ZNR As clProprietaProgetto.TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i)
            If (ZNR.TipoZNR = clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA Or ZNR.TipoZNR = clZonaConfinante.ENUM_Tipo_ZonaConfinante.SERRA_SOLARE) Then 'tutte le zone
                Me.gridAltrePortateAria.RowCount += 1
                itemsZone.Add(ZNR.Nome)
            End If
            ZNR = Nothing
        Next

        Me.gridAltrePortateAria.ColStyles.Item(1).CellType = "ComboBox"
        Me.gridAltrePortateAria.ColStyles.Item(1).ChoiceList = itemsZone
        Me.gridAltrePortateAria.ColStyles.Item(1).ExclusiveChoiceList = True
        Me.gridAltrePortateAria.ColStyles.Item(1).HorizontalAlignment = GridHorizontalAlignment.Left

        ' Splits the width 80/20 and leaves 22 pixels for the scrollbar area. For a 300-pixel grid
        ' this gives 240 and 38.
        Me.gridAltrePortateAria.ColWidths.SetSize(1, CInt(0.8 * Me.gridAltrePortateAria.Width))
        Me.gridAltrePortateAria.ColWidths.SetSize(2, CInt((0.2 * (Me.gridAltrePortateAria.Width)) - 22))

        Me.gridAltrePortateAria.EndUpdate()

    End Sub

    ''' <summary>
    ''' After a zone is picked, the selection is cleared if another row already holds the same name,
    ''' so the same zone cannot be listed twice. It also marks the control as changed.
    ''' </summary>
    Private Sub foglio_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As PopupClosedEventArgs) Handles gridAltrePortateAria.CurrentCellCloseDropDown
        On Error Resume Next

        pModificato = True
        'verifica che la combo abbia scelto zone diverse dalle altre combo
        Dim lCmbMemorizzata As Syncfusion.Windows.Forms.Grid.GridComboBoxCellRenderer
        lCmbMemorizzata = Me.gridAltrePortateAria.GetCellRenderer(Me.gridAltrePortateAria.CurrentCell.RowIndex, Me.gridAltrePortateAria.CurrentCell.ColIndex)

        Dim indice As Integer
        For indice = 1 To Me.gridAltrePortateAria.RowCount
            If indice <> Me.gridAltrePortateAria.CurrentCell.RowIndex Then
                If Me.gridAltrePortateAria(indice, 1).Text = itemsZone.Item(lCmbMemorizzata.ListBoxPart.SelectedIndex) Then
                    lCmbMemorizzata.ListBoxPart.SelectedIndex = -1
                    Exit For
                End If
            End If
        Next
    End Sub


    Private Sub Foglio_ResizingColumns(ByVal sender As Object, ByVal e As GridResizingColumnsEventArgs) Handles gridAltrePortateAria.ResizingColumns
        e.SizeIndicatorBorder = New GridBorder(GridBorderStyle.Solid, Color.FromArgb(173, 182, 197), GridBorderWeight.Thin)
    End Sub
    Private Sub Foglio_ResizingRows(ByVal sender As Object, ByVal e As GridResizingRowsEventArgs) Handles gridAltrePortateAria.ResizingRows
        e.SizeIndicatorBorder = New GridBorder(GridBorderStyle.Solid, Color.FromArgb(173, 182, 197), GridBorderWeight.Thin)
    End Sub

    ''' <summary>
    ''' For the rate column, the grid's own error text is suppressed and replaced with the program's
    ''' message.
    ''' </summary>
    Private Sub foglio_CurrentCellErrorMessage(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellErrorMessageEventArgs) Handles gridAltrePortateAria.CurrentCellErrorMessage
        If Me.gridAltrePortateAria.CurrentCell.ColIndex = 2 Then
            e.Cancel = True
            MsgBox(My.Resources.E_necessario_inserire_un_valor2, MsgBoxStyle.Information, "TERMOLOG")
        End If
    End Sub

    ''' <summary>
    ''' In the rate column, a typed "." or "," that is not the program's separator is swallowed and
    ''' the real separator is appended at the end of the text. For example, with separator ",",
    ''' typing "." after "1" yields "1,". Any keystroke also marks the control as changed.
    ''' </summary>
    Private Sub foglio_CurrentCellKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles gridAltrePortateAria.CurrentCellKeyPress
        On Error Resume Next
        pModificato = True
        Dim renderText As GridTextBoxCellRenderer
        If Me.gridAltrePortateAria.CurrentCell.ColIndex = 2 Then
            Select Case e.KeyChar
                Case Convert.ToChar(".")
                    'memorizzo il carattere inserito dall’utente
                    If Asc(e.KeyChar.ToString) <> Asc(Trim(Programma.Sep_Dec)) Then
                        e.Handled = True
                        renderText = Me.gridAltrePortateAria.CurrentCell.Renderer
                        renderText.ControlText = renderText.ControlText & Programma.Sep_Dec
                        renderText.TextBox.SelectionStart = renderText.TextBox.TextLength
                        renderText.TextBox.SelectionLength = 1
                    End If
                Case Convert.ToChar(",")
                    'memorizzo il carattere inserito dall’utente
                    If Asc(e.KeyChar.ToString) <> Asc(Trim(Programma.Sep_Dec)) Then
                        e.Handled = True
                        renderText = Me.gridAltrePortateAria.CurrentCell.Renderer
                        renderText.ControlText = renderText.ControlText & Programma.Sep_Dec
                        renderText.TextBox.SelectionStart = renderText.TextBox.TextLength
                        renderText.TextBox.SelectionLength = 1
                    End If
            End Select
        End If
    End Sub

End Class
