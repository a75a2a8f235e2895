' Sets up and resets a user control for editing a property unit's data: owners, cadastral
' identifiers, thousandths shares, metering services, window data and an optional SuperBonus
' section. initForm fills every lookup list, tooltip and panel once, between
' dataListener.SospendiListener and dataListener.AttivaListener, and wires change events from the
' owners and beneficiaries sub-controls. New_Load then resets the change flags, applies settings
' that depend on the global prog object (highlighting, SuperBonus panel, region) and calls Mostra
' last. Modificato combines the listener, the local pModificato flag and the flags of the
' sub-controls. initDatiCatastali can rebuild the cadastral and floor lists and always blanks the
' cadastral fields.
Imports System.Linq
Imports System.Net.Mail
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clGlobal
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports RensaTra.HelperUserControl
Imports TERMOLOG.Archivi.Save
Imports TXTextControl
Imports System.Web
Imports System.Web.Services

Partial Public Class ctrUI
    Inherits System.Windows.Forms.UserControl


#Region "DICHIARAZIONE VARIABILI"



#End Region

    Public ReadOnly Property Modificato As Boolean
        Get
            ' True as soon as any source reports a change; OrElse stops at the first True. The
            ' beneficiaries' flag counts only when prog.SuperBonus is True, so with SuperBonus
            ' off, edits in CtrBeneficiari1 never make the unit count as modified.
            Return (dataListener.IsDataChanged OrElse pModificato) OrElse Me.CtrSopralluoghi1.Modificato OrElse Me.CtrInterventi1.Modificato OrElse (prog.SuperBonus And CtrBeneficiari1.Modificato)
        End Get
    End Property

    ''' <summary>
    ''' Prepares the control for showing a unit. Both change sources held here are cleared, while
    ''' CtrSopralluoghi1, CtrInterventi1 and CtrBeneficiari1 keep their own flags.
    ''' </summary>
    Public Sub New_Load()
        ' Any failing statement is skipped and execution moves on, so one bad step never keeps
        ' Mostra from being reached.
        On Error Resume Next

        Me.ButtonX1.Visible = True

        ' Resetting the listener and pModificato together lets Modificato read False right after
        ' loading, unless a sub-control still reports a change.
        dataListener.ResetListener()

        pModificato = False

        ' Each lookup field gets the subject type it should suggest. The technician field uses the
        ' generic type.
        txtProprietario.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Proprietario
        txtTecnicoBlower.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Generico
        txtAmministratore.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Amministratore
        txtResponsabile.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Responsabile

        ' Owner, sheet, parcel and subaltern fields are highlighted only when
        ' prog.SoloCERTIFICAZIONE is True.
        txtProprietario.Highlighted = prog.SoloCERTIFICAZIONE
        ' CtrProprietari1 is checked for Nothing before its inner highlight control is touched.
        If Not IsNothing(CtrProprietari1) Then
            CtrProprietari1.LogicalHighlighted1.Highlighted = prog.SoloCERTIFICAZIONE
        End If

        Me.ExpandablePanelSuperBonus.Visible = prog.SuperBonus

        'Aggiunta Chiamata controlli sopralluoghi chiamati allo 06 e'obbligatorio il Foglio,Particella
        txtFoglio.Highlighted = prog.SoloCERTIFICAZIONE
        txtParticella.Highlighted = prog.SoloCERTIFICAZIONE
        txtSubalt.Highlighted = prog.SoloCERTIFICAZIONE

        ' The linked-cadastral-data button is shown for every region except Liguria.
        btnGraffati.Visible = (prog.istanzaComune.IDRegione <> Comune.E_ID_REGIONE.Liguria)

        ' Runs after all flag-dependent settings above, so it sees the final visibility and
        ' highlight state.
        Mostra()

    End Sub

    ''' <summary>
    ''' Clears only the listener. pModificato and the sub-controls' flags are left as they are, so
    ''' Modificato can still return True afterwards.
    ''' </summary>
    Public Sub FlipModificato()

        dataListener.ResetListener()

    End Sub


#Region "GESTIONE FORM"

    ''' <summary>
    ''' Funzione di inizializzazione del Form.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initForm()
        ' Because errors are resumed, the final AttivaListener call is still reached even if an
        ' earlier setup step throws.
        On Error Resume Next

        ' Every programmatic fill below happens while the listener is suspended. The listener is
        ' reactivated only as the last step of this method.
        dataListener.SospendiListener()


        Me.ButtonX2.Image = Archivi.My.Resources.snapSI_16

        'Tooltip della toolbar
        Tooltip.Tooltip_Crea(Me.txtNome, My.Resources.NOME, My.Resources.Nome_dell_unità_immobiliare, "", False)
        ' The tooltip title and body come from localized resources. The empty third argument and
        ' False are passed the same way for every control.
        Tooltip.Tooltip_Crea(Me.Button1, My.Resources.COLORE, My.Resources.Colore_dell_unità_immobiliare_, "", False)
        Tooltip.Tooltip_Crea(Me.btnGraffati, My.Resources.DATI_CATASTALI_GRAFFATI, My.Resources.Inserisci_particelle_e_o_subal, "", False)
        Me.btnGraffati.Image = Archivi.My.Resources.AttachmentHS

        ' Each help icon looks up its text by key in Programma.File_Tooltip, with images taken
        ' from Programma.Folder_ImmaginiHelp. The unit and counter thousandths icons share the
        ' same key.
        Me.txtSubalt.SetMsgTip(Programma.File_Tooltip, "000021_Zone_Uisubalterno", Programma.Folder_ImmaginiHelp)
        Me.pctHelpSezUrb.SetMsgTip(Programma.File_Tooltip, "000138_Zone_SezUrbana_RL", Programma.Folder_ImmaginiHelp)
        Me.pctHelpCatCatastale.SetMsgTip(Programma.File_Tooltip, "000020_Zone_Uicategoriacatastale", Programma.Folder_ImmaginiHelp)
        Me.PictureBoxEdificio.SetMsgTip(Programma.File_Tooltip, "000024_Zone_Uiedificio", Programma.Folder_ImmaginiHelp)
        Me.PictureBoxInfissiFinestre.SetMsgTip(Programma.File_Tooltip, "000023_Zone_Uicaratteristiche", Programma.Folder_ImmaginiHelp)
        Me.pctHelpMillesimiUI.SetMsgTip(Programma.File_Tooltip, "000022_Zone_Uimillesimi", Programma.Folder_ImmaginiHelp)
        Me.pctHelpMillesimiTrasporto.SetMsgTip(Programma.File_Tooltip, "000025_Zone_Uimillesimiascensore", Programma.Folder_ImmaginiHelp)
        Me.pctHelpMillesimiCont.SetMsgTip(Programma.File_Tooltip, "000022_Zone_Uimillesimi", Programma.Folder_ImmaginiHelp)

        Me.pctHelpBlower.SetMsgTip(Programma.File_Tooltip, "000107_Zone_blowertest", Programma.Folder_ImmaginiHelp)

        Me.pctHelpIRPEF.SetMsgTip(Programma.File_Tooltip, "000174_Zone_IRPEF", Programma.Folder_ImmaginiHelp)
        Me.pctHelpStrumentale.SetMsgTip(Programma.File_Tooltip, "000177_Zone_Strumentale", Programma.Folder_ImmaginiHelp)
        Me.pctHelpSuperbonus.SetMsgTip(Programma.File_Tooltip, "000175_Zone_UnitaSuperbonus", Programma.Folder_ImmaginiHelp)
        Me.pctHelpPertinenze.SetMsgTip(Programma.File_Tooltip, "000176_Zone_Pertinenze", Programma.Folder_ImmaginiHelp)

        ' txtMillAsc is initialised with 1.0 where the other thousandths fields use 1000. The
        ' remaining two arguments are the same for all five fields.
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtMill, 1000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtMillAsc, 1.0, 2, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtMillCont, 1000.0, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtMillInv, 1000.0, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtMillImp, 1000.0, 2, 0)

        ' BeginUpdate/EndUpdate stop each combo from redrawing once per added item.
        Me.cmbServizio_H.BeginUpdate()
        Me.cmbServizio_W.BeginUpdate()
        Me.cmbServizio_C.BeginUpdate()

        ' Index 0 is the no-metering entry in each list, and each combo selects it by default. The
        ' heating and water lists have three entries, while the third list has two.
        Me.cmbServizio_H.Items.AddRange(New String() {My.Resources.Nessuna_contabilizzazione, My.Resources.Contatore_di_calore, My.Resources.Ripartitori})
        Me.cmbServizio_H.SelectedIndex = 0
        Me.cmbServizio_W.Items.AddRange(New String() {My.Resources.Nessuna_contabilizzazione, My.Resources.Contatore_di_calore, My.Resources.Contatore_volumetrico})
        Me.cmbServizio_W.SelectedIndex = 0
        Me.cmbServizio_C.Items.AddRange(New String() {My.Resources.Nessuna_contabilizzazione, My.Resources.Contatore_di_calore})
        Me.cmbServizio_C.SelectedIndex = 0


        Me.cmbServizio_H.EndUpdate()
        Me.cmbServizio_W.EndUpdate()
        Me.cmbServizio_C.EndUpdate()


        ' COMBO DATI CATASTALI 

        Me.initDatiCatastali(True)

        ' Layout is suspended so that the five panels are rearranged in a single pass at
        ' ResumeLayout.
        Me.SuspendLayout()

        ' The second argument is True for three panels, False for ExpandablePanelCont, and follows
        ' prog.SoloCERTIFICAZIONE for ExpandablePanelDoc.
        RibbonControl.initExpandable(Me.ExpandablePanelSuperBonus, True, False, True)
        RibbonControl.initExpandable(Me.ExpandablePanelUI, True, False, True)
        RibbonControl.initExpandable(Me.ExpandablePanelCont, False, False, True)
        RibbonControl.initExpandable(Me.ExpandablePanelCatastali, True, False, True)
        RibbonControl.initExpandable(Me.ExpandablePanelDoc, prog.SoloCERTIFICAZIONE, False, True)



        Me.ResumeLayout()


        ' Items are cleared first, so a repeated call does not duplicate entries. Each entry is
        ' the display string that the matching DaEnumAString function returns for an enum value,
        ' and list order equals the order of these Add calls.
        Me.cmbTelaio_APE_Legge90.BeginUpdate()
        Me.cmbTelaio_APE_Legge90.Items.Clear()
        Me.cmbTelaio_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Telaio_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90.VETRO_METALLICO_SENZA_TAGLIO_TERMICO))
        Me.cmbTelaio_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Telaio_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90.LEGNO_O_PVC))
        Me.cmbTelaio_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Telaio_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90.LEGNO_METALLO))
        Me.cmbTelaio_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Telaio_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90.METALLO_CON_TAGLIO_TERMICO))

        Me.cmbTelaio_APE_Legge90.EndUpdate()


        Me.cmbVetro_APE_Legge90.BeginUpdate()

        Me.cmbVetro_APE_Legge90.Items.Clear()
        Me.cmbVetro_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Vetro_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90.SEMPLICE))
        Me.cmbVetro_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Vetro_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90.DOPPIO))
        Me.cmbVetro_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Vetro_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90.ALTRO))
        Me.cmbVetro_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Vetro_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90.PRIVO_DI_VETRO))

        Me.cmbVetro_APE_Legge90.EndUpdate()

        Me.cmbOmbreggiatura_APE_Legge90.BeginUpdate()

        Me.cmbOmbreggiatura_APE_Legge90.Items.Clear()
        Me.cmbOmbreggiatura_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Ombreggiatura_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.TENDE_ESTERNE_CON_INTERCAPEDINE_VENTILATA))
        Me.cmbOmbreggiatura_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Ombreggiatura_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.TENDE_ESTERNE_NON_A_CONTATTO_CON_VETRO))
        Me.cmbOmbreggiatura_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Ombreggiatura_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.TENDE_INTERNE))
        Me.cmbOmbreggiatura_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Ombreggiatura_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.TENDE_ESTERNE_A_CONTATTO_CON_VETRI))
        Me.cmbOmbreggiatura_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Ombreggiatura_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.TENDE_ESTERNE_A_PARZIALE_OSCURAMENTO))
        Me.cmbOmbreggiatura_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Ombreggiatura_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.TENDE_ESTERNE_AD_ELEVATO_OSCURAMENTO))
        Me.cmbOmbreggiatura_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Ombreggiatura_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.ASSENTE))
        Me.cmbOmbreggiatura_APE_Legge90.Items.Add(cl_Dati_Aggiuntivi.Ombreggiatura_APE_Legge90_DaEnumAString(cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.ALTRO))

        Me.cmbOmbreggiatura_APE_Legge90.EndUpdate()

        ' modoProprietari is set before the sub-control's own New_Load runs.
        Me.CtrProprietari1.modoProprietari = True
        Me.CtrProprietari1.New_Load()

        ' Owners and beneficiaries both raise Ev_Modificato into the same handler. Every run of
        ' initForm adds another subscription.
        AddHandler CtrProprietari1.Ev_Modificato, AddressOf proprietarioModificato
        AddHandler CtrBeneficiari1.Ev_Modificato, AddressOf proprietarioModificato

        dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' With reloadCombo True, the category and floor lists are rebuilt from scratch. In every case
    ''' the cadastral fields are then emptied, so passing False only clears the current values.
    ''' </summary>
    Private Sub initDatiCatastali(reloadCombo As Boolean)
        ' Errors are resumed here too, so a failure while filling the lists still lets the field
        ' reset at the end run.
        On Error Resume Next

        If reloadCombo Then

            ' The drop-down is made as wide as the combo itself.
            Me.cmbCatCatastale.DropDownWidth = Me.cmbCatCatastale.Width
            Me.cmbCatCatastale.BeginUpdate()
            Me.cmbCatCatastale.Items.Clear()
            ' Builds the 53 cadastral category codes (groups A to F) and adds them in one AddRange
            ' call.
            Dim ListOfCombo As New System.Collections.Generic.List(Of String)
            ListOfCombo.Add("A/1")
            ListOfCombo.Add("A/2")
            ListOfCombo.Add("A/3")
            ListOfCombo.Add("A/4")
            ListOfCombo.Add("A/5")
            ListOfCombo.Add("A/6")
            ListOfCombo.Add("A/7")
            ListOfCombo.Add("A/8")
            ListOfCombo.Add("A/9")
            ListOfCombo.Add("A/10")
            ListOfCombo.Add("A/11")
            ListOfCombo.Add("A/12")
            ListOfCombo.Add("B/1")
            ListOfCombo.Add("B/2")
            ListOfCombo.Add("B/3")
            ListOfCombo.Add("B/4")
            ListOfCombo.Add("B/5")
            ListOfCombo.Add("B/6")
            ListOfCombo.Add("B/7")
            ListOfCombo.Add("B/8")
            ListOfCombo.Add("C/1")
            ListOfCombo.Add("C/2")
            ListOfCombo.Add("C/3")
            ListOfCombo.Add("C/4")
            ListOfCombo.Add("C/5")
            ListOfCombo.Add("C/6")
            ListOfCombo.Add("C/7")
            ListOfCombo.Add("D/1")
            ListOfCombo.Add("D/2")
            ListOfCombo.Add("D/3")
            ListOfCombo.Add("D/4")
            ListOfCombo.Add("D/5")
            ListOfCombo.Add("D/6")
            ListOfCombo.Add("D/7")
            ListOfCombo.Add("D/8")
            ListOfCombo.Add("D/9")
            ListOfCombo.Add("D/10")
            ListOfCombo.Add("D/11")
            ListOfCombo.Add("E/1")
            ListOfCombo.Add("E/2")
            ListOfCombo.Add("E/3")
            ListOfCombo.Add("E/4")
            ListOfCombo.Add("E/5")
            ListOfCombo.Add("E/6")
            ListOfCombo.Add("E/7")
            ListOfCombo.Add("E/8")
            ListOfCombo.Add("E/9")
            ListOfCombo.Add("F/1")
            ListOfCombo.Add("F/2")
            ListOfCombo.Add("F/3")
            ListOfCombo.Add("F/4")
            ListOfCombo.Add("F/5")
            ListOfCombo.Add("F/6")
            Me.cmbCatCatastale.Items.AddRange(ListOfCombo.ToArray)


            Me.cmbCatCatastale.EndUpdate()

            Me.cmbPiano.BeginUpdate()
            Me.cmbPiani.BeginUpdate()


            Me.cmbPiano.Items.Clear()
            Me.cmbPiani.Items.Clear()
            ' cmbPiano gets the four letter/zero entries followed by 1 to 10, for 14 items.
            ' cmbPiani gets only 1 to 10, for 10 items.
            Me.cmbPiano.Items.Add("T")
            Me.cmbPiano.Items.Add("S")
            Me.cmbPiano.Items.Add("R")
            Me.cmbPiano.Items.Add("0")

            Dim ListOfPiani As New System.Collections.Generic.List(Of String)
            ' CStr turns 1..10 into "1".."10". The same array is added to both floor combos.
            For i As Integer = 1 To 10
                ListOfPiani.Add(CStr(i))
            Next
            Me.cmbPiano.Items.AddRange(ListOfPiani.ToArray)
            Me.cmbPiani.Items.AddRange(ListOfPiani.ToArray)
            Me.cmbPiano.EndUpdate()
            Me.cmbPiani.EndUpdate()

        End If


        ' Text fields are blanked and SelectedIndex -1 leaves the combos with no selection.
        Me.txtFoglio.Text = String.Empty
        Me.txtParticella.Text = String.Empty
        Me.txtSubalt.Text = String.Empty
        Me.txtSezAmm.Text = String.Empty
        Me.txtSezUrb.Text = String.Empty
        Me.cmbCatCatastale.SelectedIndex = -1
        Me.cmbPiano.SelectedIndex = -1
        Me.cmbPiani.SelectedIndex = -1
        Me.txtScala.Text = String.Empty
        Me.txtInterno.Text = String.Empty
        ' Drops whatever linked cadastral data was stored on the button.
        Me.btnGraffati.Tag = Nothing


    End Sub


#End Region

End Class
