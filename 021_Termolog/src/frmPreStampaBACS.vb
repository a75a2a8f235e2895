' Lets the user review and edit the BACS declaration data of the current project, then print it as
' a Word document. The constructor fills the unit and attestation-object combos. Load copies the
' project values and istanzaBACS into the controls, then hides the panels for services the project
' marks as absent. OK writes the controls back through Registra and then calls Stampa for the unit
' chosen in cmbUI. Mostra, Registra and Stampa all use istanzaBACS, so initForm must set it before
' any of them runs, and Cancel closes without writing anything back.
Imports TERMOLOG.Computi
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.BACS

Public Class frmPreStampaBACS
    
    ''' <summary>
    ''' Set once in initForm from ClGlobal.prog.BACS; Mostra reads from it, Registra writes into it,
    ''' and Stampa hands it to the printer class.
    ''' </summary>
    Private istanzaBACS As BACS

    ''' <summary>
    ''' InitializeComponent has to come first because initForm fills and configures the controls it
    ''' creates.
    ''' </summary>
    Sub New()
        InitializeComponent()
        initForm()
    End Sub

    ''' <summary>
    ''' Entry 0 of cmbUI carries the building's GUID and every later entry carries a unit's GUID, so
    ''' Stampa prints for the whole building unless the user picks a unit.
    ''' </summary>
    Private ReadOnly Property GUIDUI() As String
        Get
            Return DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Get
    End Property

    Private Sub initForm()
        ' With Resume Next a failing step is skipped and the rest still runs, so a fault in one
        ' setting leaves the form partly set up instead of stopping the constructor.
        On Error Resume Next

        '	Imposta l'istanza del BACS
        istanzaBACS = ClGlobal.prog.BACS

        '	Imposta il tecnico certificatore
        LookupCertificatore.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        LookupCertificatore.AbilitaAggiunta = False
        LookupCertificatore.SoggettoSuggerito = clAnagrafica.E_TIPO_SOGGETTO.Certificatore

        '	Aggiunge l'UI "edificio"
        Dim uiEle As New clElementoComboInfoAggiuntiva
        ' This first entry stands for the whole building, which is why SelectedIndex 0 below
        ' selects it.
        uiEle.InfoAggiuntiva = edificio.GUID
        uiEle.Text = My.Resources.Intero_edificio
        cmbUI.Items.Add(uiEle)

        '	Aggiunge le UI presenti
        For ui As Integer = 0 To edificio.UnitàImmobiliari.Count - 1
            ' Each unit adds one entry in collection order, so with three units cmbUI holds four
            ' items: the building at index 0 and the units at 1 to 3.
            uiEle = New clElementoComboInfoAggiuntiva
            uiEle.InfoAggiuntiva = edificio.UnitàImmobiliari.Item(ui).GUID
            uiEle.Text = edificio.UnitàImmobiliari.Item(ui).Nome
            cmbUI.Items.Add(uiEle)
        Next

        ' DropDownList stops free typing, so the user can only pick one of the entries built
        ' above, each of the type GUIDUI casts to.
        cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbUI.SelectedIndex = 0

        cmbOggettoAttestato.BeginUpdate()
        cmbOggettoAttestato.Items.Clear()
        cmbOggettoAttestato.Items.Add(clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(clProgetto.E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO))
        cmbOggettoAttestato.Items.Add(clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(clProgetto.E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE))
        cmbOggettoAttestato.Items.Add(clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(clProgetto.E_OGGETTO_ATTESTATO_APE2015.GRUPPO_UNITA))
        ' Index 1 is the single-unit choice, a default that Mostra replaces with the project's
        ' stored value when the form loads.
        cmbOggettoAttestato.SelectedIndex = 1
        cmbOggettoAttestato.EndUpdate()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
       
        '	Tecnico certificatore
        LookupCertificatore.ID = ClGlobal.prog.IDTecnicoCertificatore

        ' Registra turns this text back into the enum with the inverse function, so both
        ' directions must use the same strings that initForm put in the list.
        cmbOggettoAttestato.Text = clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(ClGlobal.prog.APE2015_OggettoAttestato)

        '	Tipologia di intervento:  Nuovo edificio / Ristrutturazione edificio / Modifica BACS pre-esistente
        Select Case istanzaBACS.TipologiaIntervento
            ' Only the box matching the stored type is checked; a type outside these four leaves
            ' every box as the designer set it.
            Case BACS.E_INTERVENTO_BACS.NuovoEdificio
                chkNuovo.Checked = True
            Case BACS.E_INTERVENTO_BACS.Ristrutturazione
                chkRistrutturazione.Checked = True
            Case BACS.E_INTERVENTO_BACS.ModificaEsistente
                chkModifica.Checked = True
            Case BACS.E_INTERVENTO_BACS.Altro
                chkAltro.Checked = True
                ' InterventoAltro is loaded only for the Altro case, matching Registra, which
                ' keeps it only for that case.
                txtAltro.Text = istanzaBACS.InterventoAltro
        End Select

        txtInfoAgg.Text = istanzaBACS.NoteAggiuntive

        '   1 Controllo del riscaldamento
        txtNonApplicabiliH.Text = istanzaBACS.ImpiantoH.FunzioniNonApplicabili
        txtInstallateH.Text = istanzaBACS.ImpiantoH.FunzioniInstallate

        '   2 Controllo della mandata di acqua calda sanitaria (acs)
        txtNonApplicabiliW.Text = istanzaBACS.ImpiantoW.FunzioniNonApplicabili
        txtInstallateW.Text = istanzaBACS.ImpiantoW.FunzioniInstallate

        '   3 Controllo del raffrescamento
        txtNonApplicabiliC.Text = istanzaBACS.ImpiantoC.FunzioniNonApplicabili
        txtInstallateC.Text = istanzaBACS.ImpiantoC.FunzioniInstallate

        '   4 Controllo della ventilazione e del condizionamento d'aria
        txtNonApplicabiliV.Text = istanzaBACS.ImpiantoV.FunzioniNonApplicabili
        txtInstallateV.Text = istanzaBACS.ImpiantoV.FunzioniInstallate

        '   5 Regolazione dell'illuminazione
        txtNonApplicabiliL.Text = istanzaBACS.ImpiantoL.FunzioniNonApplicabili
        txtInstallateL.Text = istanzaBACS.ImpiantoL.FunzioniInstallate

        '   6 Controllo delle schermature solari
        txtNonApplicabiliFin.Text = istanzaBACS.ImpiantoAltro.FunzioniNonApplicabiliFin
        ' Solar shading and TBM both live in ImpiantoAltro under separate Fin and TBM properties,
        ' and MostraNascondiServizi has no flag to hide them.
        txtInstallateFin.Text = istanzaBACS.ImpiantoAltro.FunzioniInstallateFin

        '   7 Sistemi di supervisione e controllo degli edifici (TBM)
        txtNonApplicabiliTBM.Text = istanzaBACS.ImpiantoAltro.FunzioniNonApplicabiliTBM
        txtInstallateTBM.Text = istanzaBACS.ImpiantoAltro.FunzioniInstallateTBM
    End Sub

    Private Sub Registra()
        ' GoTo 0 turns off error skipping, so any error here reaches the Try in OK_Button_Click,
        ' which shows it and keeps the dialog open.
        On Error GoTo 0

        '	Tecnico certificatore
        ClGlobal.prog.IDTecnicoCertificatore = LookupCertificatore.ID

        ClGlobal.prog.APE2015_OggettoAttestato = clProgetto.DaStringAEnum_OGGETTO_ATTESTATO_APE2015(cmbOggettoAttestato.Text)

        ' Cleared first so text typed under Altro is dropped when another type is chosen. For
        ' example, if Altro was saved earlier with "x" and chkNuovo is now checked,
        ' InterventoAltro ends up empty.
        istanzaBACS.InterventoAltro = String.Empty
        '	Tipologia di intervento:  Nuovo edificio / Ristrutturazione edificio / Modifica BACS pre-esistente
        Select Case True
            ' Select Case True takes the first checked box in this order, so if both chkNuovo and
            ' chkAltro are checked the type becomes NuovoEdificio. With none checked,
            ' TipologiaIntervento keeps its previous value.
            Case chkNuovo.Checked
                istanzaBACS.TipologiaIntervento = BACS.E_INTERVENTO_BACS.NuovoEdificio
            Case chkRistrutturazione.Checked
                istanzaBACS.TipologiaIntervento = BACS.E_INTERVENTO_BACS.Ristrutturazione
            Case chkModifica.Checked
                istanzaBACS.TipologiaIntervento = BACS.E_INTERVENTO_BACS.ModificaEsistente
            Case chkAltro.Checked
                istanzaBACS.TipologiaIntervento = BACS.E_INTERVENTO_BACS.Altro
                istanzaBACS.InterventoAltro = txtAltro.Text
        End Select

        istanzaBACS.NoteAggiuntive = txtInfoAgg.Text

        '   1 Controllo del riscaldamento
        istanzaBACS.ImpiantoH.FunzioniNonApplicabili = txtNonApplicabiliH.Text
        ' Panels hidden by MostraNascondiServizi still hold the text Mostra loaded, so their
        ' values are written back unchanged.
        istanzaBACS.ImpiantoH.FunzioniInstallate = txtInstallateH.Text

        '   2 Controllo della mandata di acqua calda sanitaria (acs)
        istanzaBACS.ImpiantoW.FunzioniNonApplicabili = txtNonApplicabiliW.Text
        istanzaBACS.ImpiantoW.FunzioniInstallate = txtInstallateW.Text

        '   3 Controllo del raffrescamento
        istanzaBACS.ImpiantoC.FunzioniNonApplicabili = txtNonApplicabiliC.Text
        istanzaBACS.ImpiantoC.FunzioniInstallate = txtInstallateC.Text

        '   4 Controllo della ventilazione e del condizionamento d'aria
        istanzaBACS.ImpiantoV.FunzioniNonApplicabili = txtNonApplicabiliV.Text
        istanzaBACS.ImpiantoV.FunzioniInstallate = txtInstallateV.Text

        '   5 Regolazione dell'illuminazione
        istanzaBACS.ImpiantoL.FunzioniNonApplicabili = txtNonApplicabiliL.Text
        istanzaBACS.ImpiantoL.FunzioniInstallate = txtInstallateL.Text

        '   6 Controllo delle schermature solari
        istanzaBACS.ImpiantoAltro.FunzioniNonApplicabiliFin = txtNonApplicabiliFin.Text
        istanzaBACS.ImpiantoAltro.FunzioniInstallateFin = txtInstallateFin.Text

        '   7 Sistemi di supervisione e controllo degli edifici (TBM)
        istanzaBACS.ImpiantoAltro.FunzioniNonApplicabiliTBM = txtNonApplicabiliTBM.Text
        istanzaBACS.ImpiantoAltro.FunzioniInstallateTBM = txtInstallateTBM.Text
    End Sub

    Private Sub Stampa()
        ' Errors raised by the printer class also propagate to OK_Button_Click instead of being
        ' skipped.
        On Error GoTo 0

        ' Reperimento nome file temporaneo
        Dim f As String = IO.Path.Combine(ClGlobal.folderTemp, "Stampa_BACS.docx")
        ' f is the same path on every print. GUIDUI passes the building or unit chosen in cmbUI,
        ' while the declaration data comes from istanzaBACS rather than from the controls.
        Dim clS As New clStampaBACS(GUIDUI)
        clS.StampaAsseverazione(f, istanzaBACS)
    End Sub

    ''' <summary>
    ''' Each of these five panels is hidden when the project flags the building as lacking that
    ''' system, and shown again when the flag is off.
    ''' </summary>
    Private Sub MostraNascondiServizi()
        On Error Resume Next

        PanelH.Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013
        PanelW.Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013
        PanelC.Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013
        PanelV.Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013
        PanelL.Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013
    End Sub

    Private Sub frmPreStampaBACS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next

        ' Mostra runs before the panels are hidden, so even hidden panels hold the stored values
        ' that Registra will save back.
        Mostra()
        MostraNascondiServizi()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Saving must come before printing, because Stampa reads from istanzaBACS and not from the
        ' controls. If saving or printing fails, the error is shown and the dialog stays open.
        Try
            Registra()
            Stampa()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without calling Registra, so istanzaBACS and the project keep their earlier values.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CANCEL_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Also fires when Mostra checks chkAltro, so txtAltro is shown whenever the stored type is
    ''' Altro.
    ''' </summary>
    Private Sub chkAltro_CheckedChanged(sender As Object, e As EventArgs) Handles chkAltro.CheckedChanged
        txtAltro.Visible = chkAltro.Checked
    End Sub
End Class
