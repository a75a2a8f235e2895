' Manages the form for editing a window (glazing) structure, from its one-time setup at load
' through resetting and saving it. InitForm configures the toolbar, tooltips, combos, the
' frame-density list and default values, then computes g_gl_n, Psi_g and Uf on istanzaFinestra for
' the pane chosen by primoSecondo and builds an automatic schedule if none exists.
' Struttura_Registra copies the form data into istanzaFinestra, inserts or updates the record,
' refreshes project dispersions or uploads to the cloud, and finally clears pModificato.
' pulisciform restores defaults, and the two AbilitaDisabilita methods switch fields between
' computed and user-entered. Most methods use On Error Resume Next, so a failing statement is
' skipped and execution carries on.
Option Compare Text

Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Strumenti
Imports System
Imports System.Math
Imports System.Drawing
Imports RensaTra
Imports TERMOLOG.Archivi.Calcolo
Imports TERMOLOG.Archivi


Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Registra Nuova struttura
    ''' </summary>
    Private Function Struttura_Registra() As Boolean

        ' With Resume Next a statement that raises an error is skipped, so saving carries on past
        ' a failed step instead of stopping.
        On Error Resume Next

        'sulla base delle informazioni dell'utente, ricavo le informazioni generiche
        DaFormAIstanza_e_Calcola_Geometria(primoSecondo)

        ' In demo mode only the demo message is shown and nothing is saved; control reaches End
        ' Function without a Return, so the function yields its default value, False.
        If TERMOLOG.Strumenti.Programma.VersioneDEMO Then
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
        Else
            ' An IDStruttura of 0 means the window has no stored record yet, so it is inserted;
            ' any other value updates the existing record. Either call returning False aborts the
            ' save before the flags below are reset.
            If IDStruttura = 0 Then
                If Not NuovaFinestra() Then Return False
            Else
                If Not ModificaFinestra() Then Return False

                ' Not binds tighter than And, so the dispersion table is refreshed only when
                ' editing inside a project (not the archive) and this window is already used in
                ' the dispersions.
                If Not LavoroSuArchivio And StrutturaUtilizzataNelleDispersioni Then
                    frmTermolog.DISPERSIONI_AggiornaTabellaConStrutturaModificata(oggettoDispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, IDStruttura, False)
                End If

            End If

            ' Cloud upload happens only for archive work and only in the Logical edition.
            If LavoroSuArchivio Then
                'sincornizzzo col cloud
                If Programma.isLogical() Then
                    ' Each pane may reference an opaque element by name. An empty name means there
                    ' is none to upload, so only referenced elements are sent before the window
                    ' itself.
                    If istanzaFinestra.primoVetro.NomeOpaca_Vetro <> "" Then
                        ctrCloud.SincronizzaElemento_UpLoad(Archivi.Elementi.clCollezioneOpache.RetrieveElemento(istanzaFinestra.primoVetro.NomeOpaca_Vetro))
                    End If
                    If istanzaFinestra.secondoVetro.NomeOpaca_Vetro <> "" Then
                        ctrCloud.SincronizzaElemento_UpLoad(Archivi.Elementi.clCollezioneOpache.RetrieveElemento(istanzaFinestra.secondoVetro.NomeOpaca_Vetro))
                    End If
                    ctrCloud.SincronizzaElemento_UpLoad(istanzaFinestra)
                End If
            End If

            ' These lines run only after a successful insert or update. They record that something
            ' changed and clear the modified state and listener, so the form stops reporting
            ' unsaved edits.
            HoRegistrato_Cancellato_Qualcosa = True
            pModificato = False
            dataListener.ResetListener()

            Return True
        End If
    End Function

    ''' <summary>
    ''' Must run once, when the form loads. pModificato is reset at the very end, after every
    ''' default value below has been written into the controls.
    ''' </summary>
    Public Sub InitForm()
        'SI INIZIALIZZA SOLO QUANDO SI CARICA LA FORM

        On Error Resume Next

        ' Each button gets its icon but an empty caption. The short resource text becomes the
        ' super-tooltip heading and the longer text its body.
        InitButton(btnNuovo, My.Resources.Nuovo_serramento, ARCHIVI.My.Resources.nuovo_24, My.Resources.serr_NuovoSerramento)
        InitButton(cmdRegistra, My.Resources.Salva, ARCHIVI.My.Resources.salva, My.Resources.serr_SalvaSerramento)
        InitButton(butElimina, My.Resources.Elimina0, ARCHIVI.My.Resources.elimina_24, My.Resources.serr_EliminaSerramento)
        InitButton(butDuplica, My.Resources.Duplica, ARCHIVI.My.Resources.duplica_24, My.Resources.serr_DuplicaSerramento)
        InitButton(btnCondividi, My.Resources.Condividi, ARCHIVI.My.Resources.salva_condividi24, My.Resources.Condividi_la_struttura_nella_c)
        InitButton(btnCENED2, My.Resources.Calcola_CENED_2_0, ARCHIVI.My.Resources.cened_24, My.Resources.Calcola_la_struttura_con_la_pr)
        InitButton(butStampa, My.Resources.Relazione_di_calcolo, ARCHIVI.My.Resources.stampa_relazione, My.Resources.Produci_una_relazione_di_calco)
        InitButton(btnDocumenti, My.Resources.Documenti, ARCHIVI.My.Resources.dati_24, "Mostra/nasconde i documenti associati alla struttura")

        'SuperTooltip
        Tooltip.Tooltip_CreaSuper(SuperTooltip, txtPercorso, "Percorso del serramento (ad esempio 'Stato di fatto\Doppio vetro'", immagine:=Nothing)

        ' The CENED calculation button appears only in the Logical edition, and sharing only when
        ' working on the archive.
        btnCENED2.Visible = TERMOLOG.Strumenti.Programma.isLogical()
        btnCondividi.Visible = LavoroSuArchivio

        btnDinamico.Image = ARCHIVI.My.Resources.risultati_16

        ' Delete and print start disabled. pulisciform also disables them, together with
        ' Duplicate.
        butElimina.Enabled = False
        butStampa.Enabled = False

        btnImportaDa.Image = ARCHIVI.My.Resources.importa_16

        btnEliminaCopertina.Image = ARCHIVI.My.Resources.elimina_16
        btnNuova_copertina.Image = ARCHIVI.My.Resources.apri_16
        btnModifica_Copertina.Image = ARCHIVI.My.Resources.modifica_16

        btnScheduleNew.Image = ARCHIVI.My.Resources.nuovo_
        btnScheduleModifica.Image = ARCHIVI.My.Resources.modifica_16
        btnScheduleDuplica.Image = ARCHIVI.My.Resources.duplica_16
        btnScheduleElimina.Image = ARCHIVI.My.Resources.elimina_16


        btnEliminaCopertina.ToolTipText = My.Resources.Elimina_l_immagine_associata
        btnNuova_copertina.ToolTipText = My.Resources.Seleziona_un_immagine_da_assoc
        btnModifica_Copertina.ToolTipText = My.Resources.Modifica_l_immagine_associata

        ButRettangolo.Tooltip = My.Resources.serr_Rettangolo
        ButTrapezioSimm.Tooltip = My.Resources.serr_TrapezioSimmetrico
        ButTrapezio.Tooltip = My.Resources.serr_Trapezio
        ButTriangolo.Tooltip = My.Resources.serr_Triangolo
        ButPoligono.Tooltip = My.Resources.serr_Poligono
        ButCerchio.Tooltip = My.Resources.serr_Cerchio
        ButOvale.Tooltip = My.Resources.serr_Ovale
        ButEllisse.Tooltip = My.Resources.serr_Ellisse
        ButArcoATuttoSesto.Tooltip = My.Resources.serr_ArcoATuttoSesto
        ButArcoSestoAcuto.Tooltip = My.Resources.serr_ArcoASestoAcuto
        ButArcoSestoRibassato.Tooltip = My.Resources.serr_ArcoRibassato
        ButArcoTriangolare.Tooltip = My.Resources.serr_ArcoTriangolare
        ButValoriUtente.Tooltip = My.Resources.serr_ValoriUtente

        ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE, False, False)
        ClGlobal.RiempiComboAnno(cmbAnno)
        ClGlobal.RiempiComboConLimitiNormativeEUtente(cmbLimiti, LimitiENormative.TESTI_LimitiNormativeELimitiUtente)
        ' The combo lists the display strings produced by the enum converter.
        ' BeginUpdate/EndUpdate make the list redraw once instead of once per item.
        With cmbRivestimentoVertro
            .BeginUpdate()
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.ABSORBING_ELECTROCHROMIC))
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.DOUBLE_SILVER))
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.ABSORBING_GRAY_OR_GREEN))
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.SINGLE_SILVER))
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.SNO2))
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.ANTIREFLECTION))
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.CLEAR_GLASS))
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.A_SI_SIO2))
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.TITANIUM_OXIDE))
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.TITANIUM_NITRIDE))

            'strutture mite 2017
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.STAINLESS_STEEL))
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.TIN_SS))
            .Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.A_SI))

            .EndUpdate()
        End With


        'qui aggiungo gli elementi al combo relativamente alle categorie MITE
        If Not ClGlobal.prog Is Nothing Then
            ' The MiTE combo is filled only when the global program object exists; otherwise it
            ' stays empty.
            With cmbMite
                .DisplayMember = "Text"
                .ValueMember = "Id"
                .MaxDropDownItems = 10
                .DropDownWidth = 750

                .BeginUpdate()

                .Items.Clear()
                ' Only categories for a structure-type intervention on a window, with sub-type
                ' unassigned and heating service H, are listed. Each becomes an item holding the
                ' category name and its integer code, with an empty third argument.
                For Each Categoria As Archivi.BonusFiscali.clCategoriaMiTE In ClGlobal.prog.CategorieDecretoMiTE.CategoriePerIntervento(Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, Certificazione.Sostituzione.E_SOTTOTIPO.NonAssegnato, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, False)
                    .Items.Add(New Strumenti.clElementoCombo(Categoria.Nome, CInt(Categoria.Categoria), String.Empty))
                Next

                .EndUpdate()
            End With
        End If

        'seleziono il primo Tab
        selezionaTab(0)

        ' The density reference list is built here but left hidden.
        InitListRo()

        'abilito mdzm e Uw
        txtUw.Enabled = True
        ' The Uw fields are enabled and painted white on both the outer control and its inner
        ' TextBox, so they start out looking editable.
        txtUw_corretta.Enabled = True
        txtUw.BackColor = Color.White
        txtUw_corretta.BackColor = Color.White
        txtUw.TextBox.BackColor = Color.White
        txtUw_corretta.TextBox.BackColor = Color.White
        txtUw_Primo.BackColor = Color.White
        txtUw_Secondo.BackColor = Color.White

        'percentuale entrata aria di default a 100
        txtUso_Perc.Value = 100

        'riempio i combo coi dati appropriati
        riempicomboElementiTrasparenti()

        riempiComboMateriali()

        ' Default emissivity 0.837, shown with three decimals and culture-specific grouping, e.g.
        ' "0.837" or "0,837".
        txtEpsilon.Text = Format(0.837, "#,##0.000")

        ' In certification-only projects the solar transmission coefficient is neither shown as
        ' active nor editable.
        lblCoeffTrasmVetro.Enabled = Not progettoCorrente.SoloCERTIFICAZIONE
        txtTauTrasm.Enabled = Not progettoCorrente.SoloCERTIFICAZIONE
        btnCoeffTrasmVetro.Enabled = Not progettoCorrente.SoloCERTIFICAZIONE

        pSchedTot = ClGlobal.getScheduling()

        'poszionamento form corretto (centro)
        MostraFinestra()

        ' If g_gl_n is still empty, it is computed for the selected pane and shown. primoSecondo
        ' True takes the first pane's value, False the second's. IIf evaluates both arguments, so
        ' both coefficient objects must exist.
        If txtg_gl_n.Text = "" Then
            istanzaFinestra.Calcola_g_gl_n(primoSecondo)
            txtg_gl_n.Text = IIf(primoSecondo, istanzaFinestra.primoCoeffTrasmSolare.g_gl_n, istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n)
        End If
        ' Psi_g and Uf are recalculated for the same pane every time, whether or not g_gl_n was
        ' already filled.
        istanzaFinestra.Calcola_Psi_g(primoSecondo)
        istanzaFinestra.Calcola_Uf(primoSecondo)

        'inizializza e visualizza scheduling
        InizializzaSchedule()

        ' Both schedule date pickers are limited to a single calendar year, 1 January to 31
        ' December 2010.
        frmFinestraSchedule1.dataStart.MinDate = New DateTime(2010, 1, 1)
        frmFinestraSchedule1.dataStart.MaxDate = New DateTime(2010, 12, 31)

        frmFinestraSchedule1.dataEnd.MinDate = New DateTime(2010, 1, 1)
        frmFinestraSchedule1.dataEnd.MaxDate = New DateTime(2010, 12, 31)

        ' Any value still missing after the steps above falls back to zero, so later calculations
        ' never read an empty Ug or g_gl_n.
        If txtUg.Value Is Nothing Then txtUg.Value = 0
        If txtg_gl_n.Text = "" Then txtg_gl_n.Text = 0
        decodificaTestoSchermature(LAST_testoSchermatureMobili)

        ' Cleared last because all the assignments above would otherwise count as user edits.
        pModificato = False

    End Sub

    ''' <summary>
    ''' Wraps the shared button setup. The caption is always blank, and text/testoTooltip become the
    ''' tooltip heading and body.
    ''' </summary>
    Private Sub InitButton(ByRef bottone As DevComponents.DotNetBar.ButtonItem, ByVal text As String, ByVal icona As Image, ByVal testoTooltip As String)
        On Error Resume Next
        clStrumenti.InitButton(bottone, String.Empty, icona, DevComponents.DotNetBar.eImagePosition.Top)
        Tooltip.Tooltip_CreaSuper(SuperTooltip, bottone, text, testoTooltip, Nothing)
    End Sub

    Private Sub InizializzaSchedule()
        ' And and Or here evaluate both sides. A schedule is generated only when none exists and
        ' at least one of the two "without" boxes is unchecked. For example, with count 0,
        ' closures box checked and shading box unchecked, Or gives True and the automatic schedule
        ' is built; with both checked, nothing happens.
        If pSchedTot.Count = 0 And (chkSenzaChiusureOscuranti.Checked = False Or chkSenzaSchermatureMobili.Checked = False) Then
            Schedule_Automatico()
        End If
    End Sub


    ''' <summary>
    ''' Builds the hidden two-column list of reference frame-material densities.
    ''' </summary>
    Private Sub InitListRo()
        On Error Resume Next

        With ListViewRo
            .Columns.Add("", "Materiale", 120)
            .Columns.Add("", "Ro [kg/m³]", 80)

            ' The width is fixed at 240 px, wider than the 200 px total of the two columns.
            .Width = 120 + 120
            .GridLines = True
            .View = View.Details
            .FullRowSelect = True
            .BorderStyle = BorderStyle.FixedSingle
            .GridLines = True

            .Visible = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
        End With


        ' The list is cleared before filling, so running this again does not duplicate rows.
        ListViewRo.Items.Clear()
        Dim lvi As ListViewItem


        'riempio la ListView

        lvi = ListViewRo.Items.Add(My.Resources.serr_Poliuretano)
        ' Reference densities in kg/m³: polyurethane 1200, hollow PVC profile 1400, wood 710,
        ' metal 2700.
        lvi.SubItems.Add("1200")

        lvi = ListViewRo.Items.Add(My.Resources.serr_PVC_profilo_vuoto)
        lvi.SubItems.Add("1400")

        lvi = ListViewRo.Items.Add(My.Resources.serr_Legno)
        lvi.SubItems.Add("710")

        lvi = ListViewRo.Items.Add(My.Resources.serr_Metallo)
        lvi.SubItems.Add("2700")

        ' One 20 px row per item plus one for the header: with 4 items the height is (4+1)*20 =
        ' 100 px.
        ListViewRo.Height = (ListViewRo.Items.Count + 1) * 20

    End Sub

    ''' <summary>
    ''' Restores the form to a blank window with default values. It also disables Duplicate, Delete
    ''' and Print, and resets the child controls that exist.
    ''' </summary>
    Private Sub pulisciform()
        On Error Resume Next

        txtNome.Text = ""
        txtCodice.Text = ""
        txtNote.Text = ""

        ' Default surface coefficients: external convective 15 and radiative 8, internal
        ' convective 3 and radiative 5. Numbers are assigned to Text through implicit string
        ' conversion.
        txthce.Text = 15
        txthre.Text = 8
        txthci.Text = 3
        txthri.Text = 5

        ' The default solar transmission is 0.6 and the default frame density 500, which is not
        ' one of the reference values in the density list.
        txtTauTrasm.Text = 0.6
        txtRoTelaio.Text = 500

        txtAltezza.Text = 0
        txtLarghezza.Text = 0
        txtLarghezza2.Text = 0
        cmbNDivOrizz.Text = 0
        cmbNDivVert.Text = 0
        txtSpessDivOrizz.Text = 10
        txtSpessDivVert.Text = 10
        txtSpessInf.Text = 0
        txtSpessLatDestro.Text = 0
        txtSpessLatSinistro.Text = 0
        txtSpessSup.Text = 0

        'sopraluce sottoluce
        txtAltezzaSopraluce.Text = 0
        txtAltezzaSottoluce.Text = 0
        txtSpessoreSopraluce.Text = 0
        txtSpessoreSottoluce.Text = 0
        txtLambdaSopraluce.Text = 0
        txtLambdaSottoluce.Text = 0

        butDuplica.Enabled = False
        butElimina.Enabled = False
        butStampa.Enabled = False

        ' Index 0 is selected, so both combos must already contain items when this runs.
        cmbSpessoreIntercapedine.SelectedIndex = 0
        cmbEmissivitaRs.SelectedIndex = 0
        RadioNonTrattate.Checked = True


        ' On the archive, location and limits come from the current project when one exists,
        ' otherwise from fixed defaults (Milano and the Lombardy limits text). The year is always
        ' the current one.
        If LavoroSuArchivio Then
            If progettoCorrente Is Nothing Then
                cmbComune.Text = "Milano"
                cmbLimiti.Text = My.Resources.Limiti_relativi_alla_Regione_L
            Else
                cmbComune.Text = progettoCorrente.Comune
                cmbLimiti.Text = LimitiENormative.GETTesto_DaNomeXML(progettoCorrente.Limiti)
            End If
            ' The zone index is refreshed after the municipality is set, since it depends on the
            ' municipality text.
            AggiornaIndiceZonaComune()
            cmbAnno.Text = Now.Year
        Else
            cmbComune.Text = progettoCorrente.Comune
            AggiornaIndiceZonaComune()
            cmbAnno.Text = progettoCorrente.annoDataDIA
            cmbLimiti.Text = LimitiENormative.GETTesto_DaNomeXML(progettoCorrente.Limiti)

            Label10.Visible = False
            cmbComune.Visible = False

            Label35.Visible = False
            cmbAnno.Visible = False

            Label9.Visible = False
            cmbLimiti.Visible = False
        End If

        chkTrasmittanzaSerramento.Checked = False
        chkVerificaGgl.Checked = False
        chkIntervento.Checked = False

        txtboxUprima.Enabled = False
        LabelUprima.Enabled = False
        LabelUprimaW.Enabled = False

        ' Each child control is reset only if it has been created.
        If Not ctrFinestreEstivo1 Is Nothing Then ctrFinestreEstivo1.Reset()

        If Not ctrFinestreAssociazioni1 Is Nothing Then ctrFinestreAssociazioni1.Reset()

        If Not CtrDocs1 Is Nothing Then CtrDocs1.Reset()

    End Sub


    ''' <summary>
    ''' Shows the glass/frame values (Ug, Psi_g, Uf and the g_gl_sh ratios) as user-entered or
    ''' calculated. When the check box is ticked they become editable. Only Ug, Psi_g and Uf switch
    ''' colour: white when editable, WhiteSmoke when read-only.
    ''' </summary>
    Private Sub AbilitaDisabilitaVetroTelaio()
        'si pu recuperare dal database il valore in base alla tipologia di telaio, di vetro e al corretto angolo
        'a seconda delle caratteristiche invece potrebbero essere definite dall'utente
        'Sì. So qual è la trasmittanza termica del mio vetro: lo imposto direttamente.

        On Error Resume Next

        txtUg.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked
        txtPsi_g.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked
        txtUf.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked
        txtggl_sh_SU_ggl.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked
        txtggl_sh_b.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked
        txtggl_sh_d.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked

        If chkIndicatiDallUtente_VetroTelaio.Checked Then
            txtUg.BackColor = Color.White
            txtPsi_g.BackColor = Color.White
            txtUf.BackColor = Color.White
        Else
            txtUg.BackColor = Color.WhiteSmoke
            txtPsi_g.BackColor = Color.WhiteSmoke
            txtUf.BackColor = Color.WhiteSmoke
        End If

    End Sub


    ''' <summary>
    ''' Lets the user type the final Uw values when the check box is ticked. Uw and corrected Uw are
    ''' highlighted and their inner TextBoxes unlocked. Their background stays white in both states.
    ''' </summary>
    Private Sub AbilitaDisabilitaValoriFinali()
        On Error Resume Next

        txtUw_Primo.ReadOnly = Not chkIndicatiDallUtente_ValoriFinali.Checked
        txtUw_Secondo.ReadOnly = Not chkIndicatiDallUtente_ValoriFinali.Checked

        txtUw.Highlighted = chkIndicatiDallUtente_ValoriFinali.Checked
        txtUw.TextBox.ReadOnly = Not chkIndicatiDallUtente_ValoriFinali.Checked

        txtUw_corretta.Highlighted = chkIndicatiDallUtente_ValoriFinali.Checked
        txtUw_corretta.TextBox.ReadOnly = Not chkIndicatiDallUtente_ValoriFinali.Checked

        txtUw.BackColor = Color.White
        txtUw_corretta.BackColor = Color.White
        txtUw.TextBox.BackColor = Color.White
        txtUw_corretta.TextBox.BackColor = Color.White

        ' The DisCAM option can be changed only while the final values are calculated, not
        ' user-entered.
        chkDisCAM.Enabled = Not chkIndicatiDallUtente_ValoriFinali.Checked

        If chkIndicatiDallUtente_ValoriFinali.Checked Then
        Else
        End If
    End Sub

End Class
