' Moves a window's data between this form's controls and the window instance `istanzaFinestra`,
' which keeps a first and a second set of geometry, glass, frame and solar-coefficient values. The
' `mostraDati_` methods copy one set into the controls while `mantieniValori` is True, which
' `DaFormAIstanza_e_Calcola_Ug` checks so it does not write the instance back or recompute
' mid-load. The `aggiornaIstanza_` methods copy controls into the set chosen by
' `LinkLabelPrimoSecondo_GEOMETRIA.Tag`, where 1 means the first set. `Struttura_Registra` pushes
' the displayed geometry, saves the window as new or modified, and clears the modified state.
' `InitForm` prepares the controls, calls `MostraFinestra`, then fills any values still missing
' for the displayed set. `Option Compare Text` makes string comparisons such as the
' `NomeOpaca_Vetro` checks case-insensitive.
Option Compare Text

Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Computi
Imports TERMOLOG.ArchiviUI.Libreria
Imports TERMOLOG.Strumenti

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Imports RensaTra

Partial Public Class frm_Finestra
    Inherits LogicalForm

    ''' <summary>
    ''' Copies the first or second geometry set into the controls. With On Error Resume Next, a
    ''' failing assignment such as an out-of-range SelectedIndex is skipped and the method goes on,
    ''' so `mantieniValori` is still reset at the end.
    ''' </summary>
    Private Sub mostraDati_GEOMETRIA(primo As Boolean)
        On Error Resume Next
        mantieniValori = True
        Dim gè As Archivi.Elementi.Finestra.GEOMETRIA
        If primo Then
            gè = istanzaFinestra.primoGeometria
        Else
            gè = istanzaFinestra.secondoGeometria
        End If
        txtAltezza.Text = (gè.Altezza)
        txtLarghezza.Text = (gè.Larghezza)
        cmbNDivOrizz.Text = gè.NDivOrizz
        cmbNDivVert.Text = gè.NDivVert
        txtSpessDivOrizz.Text = (gè.SpessDivOrizz)
        txtSpessDivVert.Text = (gè.SpessDivVert)
        txtSpessInf.Text = (gè.SpessInf)
        txtSpessLatDestro.Text = (gè.SpessLatDestro)
        txtSpessLatSinistro.Text = (gè.SpessLatSinistro)
        txtSpessSup.Text = (gè.SpessSup)
        ' Derived values are shown with two decimals and group separators; the total is the glass
        ' area plus the frame area, so Ag 1.2 and Af 0.3 display as 1.50.
        txtAreaVetro.Text = Format(gè.Ag, "#,##0.00")
        txtAreaTelaio.Text = Format(gè.Af, "#,##0.00")
        txtLunghSupVetrata.Text = Format(gè.lg, "#,##0.00")
        txtAreaTotale.Text = Format(gè.Ag + gè.Af, "#,##0.00")
        txtProfonditaTelaio.Text = Format(gè.profondita_telaio, "#,##0.00")
        ' Tag "A" marks the combo while its index is set from stored data, and it is cleared right
        ' after the side count is loaded.
        cmbTipoGeometria.Tag = "A"
        cmbTipoGeometria.SelectedIndex = gè.Tipo
        ' A side count below the control's Minimum is not assigned, so the control keeps its
        ' previous value instead of receiving an out-of-range number.
        If gè.numLati >= txtNumLati.Minimum Then txtNumLati.Value = gè.numLati
        cmbTipoGeometria.Tag = ""
        txtAltezza2.Text = gè.Altezza2.ToString()
        txtLarghezza2.Text = gè.Larghezza2.ToString()
        Geometria_NascondiControlli()
        chkSopraluce.Checked = gè.SopraLuce
        chkSottoluce.Checked = gè.Sottoluce
        cmbFormaSopraluce.SelectedIndex = gè.formaSopraluce
        chkSopraluceOpaco.Checked = gè.SopraluceOpaco
        chkSottoluceOpaco.Checked = gè.SottoluceOpaco
        txtAltezzaSopraluce.Text = gè.AltezzaSopraluce
        txtAltezzaSottoluce.Text = gè.AltezzaSottoluce
        txtLambdaSopraluce.Text = Format(gè.LambdaSopraluce, "#,##0.00")
        txtLambdaSottoluce.Text = Format(gè.LambdaSottoluce, "#,##0.00")
        ' Stored thicknesses are multiplied by 100 for display, so a stored 0.05 shows as 5.
        txtSpessoreSopraluce.Text = gè.SpessoreSopraluce * 100
        txtSpessoreSottoluce.Text = gè.SpessoreSottoluce * 100

        ' The geometry title and the first/second switch link are shown only when `cmbTipo` has
        ' index 1.
        lblTitolo_GEOMETRIA.Visible = (Me.cmbTipo.SelectedIndex = 1)
        LinkLabelPrimoSecondo_GEOMETRIA.Visible = (Me.cmbTipo.SelectedIndex = 1)

        ' Called with the same `primo` flag used to pick the data, before `mantieniValori` is
        ' cleared.
        settaTagPrimoSecondo(primo)
        mantieniValori = False
    End Sub

    ''' <summary>
    ''' Copies the chosen set's glass and frame data into the controls, under the same
    ''' `mantieniValori` guard as the geometry loader.
    ''' </summary>
    Private Sub mostraDati_VETRO_TELAIO(primo As Boolean)
        On Error Resume Next
        mantieniValori = True
        Dim gè As Archivi.Elementi.Finestra.VETRO
        If primo Then
            gè = istanzaFinestra.primoVetro
        Else
            gè = istanzaFinestra.secondoVetro
        End If

        cmbProprieta_Vetro.SelectedIndex = gè.indexProprieta
        cmbMaterialeTelaio_Vetro.SelectedIndex = gè.indexMaterialeTelaio
        cmbDistanziatore_Vetro.SelectedIndex = gè.indexDistanziatore
        ' -1 is the stored marker for "no value": Psi_g, Ug and Uf all clear their control to
        ' Nothing instead of showing -1.
        If gè.psiG <> -1.0# Then
            Me.txtPsi_g.Value = gè.psiG
        Else
            Me.txtPsi_g.Value = Nothing
        End If

        ' An empty name clears the selection with index -1. Any other name is set as text, which
        ' the combo matches against its list.
        cmbNomeOpaca_Vetro.Tag = "A"
        If gè.NomeOpaca_Vetro <> ("") Then
            Me.cmbNomeOpaca_Vetro.Text = gè.NomeOpaca_Vetro
        Else
            Me.cmbNomeOpaca_Vetro.SelectedIndex = -1
        End If
        cmbNomeOpaca_Vetro.Tag = ""

        If gè.Ug <> -1.0# Then
            txtUg.Value = gè.Ug
        Else
            txtUg.Value = Nothing
        End If

        Dim datiTelaio As Archivi.Elementi.Finestra.TELAIO
        If primo Then datiTelaio = istanzaFinestra.primoTelaio Else datiTelaio = istanzaFinestra.secondoTelaio
        ' `UNI_10077` True selects index 0, and False selects index 1.
        cmbTelaio_UNI.SelectedIndex = IIf(datiTelaio.UNI_10077, 0, 1)
        cmbMaterialeTelaio_Telaio.SelectedIndex = datiTelaio.indexMateriale
        cmbTipo_Telaio.SelectedIndex = datiTelaio.indexTipo
        ' When the method is not UNI 10077 (index 1) and the material is index 3, the thickness is
        ' picked from a fixed list: 14→0, 22→1, 30→2, 36→3, 52→4. Any other thickness leaves the
        ' current selection unchanged, and other cases write the thickness as free text.
        If mantieniValori Then
            If cmbTelaio_UNI.SelectedIndex = 1 AndAlso cmbMaterialeTelaio_Telaio.SelectedIndex = 3 Then
                Select Case datiTelaio.Spessore
                    Case 14.0#
                        Me.cmbSpessore_Telaio.SelectedIndex = 0
                    Case 22.0#
                        Me.cmbSpessore_Telaio.SelectedIndex = 1
                    Case 30.0#
                        Me.cmbSpessore_Telaio.SelectedIndex = 2
                    Case 36.0#
                        Me.cmbSpessore_Telaio.SelectedIndex = 3
                    Case 52.0#
                        Me.cmbSpessore_Telaio.SelectedIndex = 4
                End Select
            Else
                cmbSpessore_Telaio.Text = datiTelaio.Spessore
            End If
        Else

            ' This branch tests the frame read back from the controls by `DaFormAIstanza_TELAIO`,
            ' not the stored one, and applies the same mapping when the method is not UNI 10077
            ' and the material is `METALLO`.
            If DaFormAIstanza_TELAIO.UNI_10077 = False AndAlso DaFormAIstanza_TELAIO.indexMateriale = Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO Then
                Select Case datiTelaio.Spessore
                    Case 14.0#
                        Me.cmbSpessore_Telaio.SelectedIndex = 0
                    Case 22.0#
                        Me.cmbSpessore_Telaio.SelectedIndex = 1
                    Case 30.0#
                        Me.cmbSpessore_Telaio.SelectedIndex = 2
                    Case 36.0#
                        Me.cmbSpessore_Telaio.SelectedIndex = 3
                    Case 52.0#
                        Me.cmbSpessore_Telaio.SelectedIndex = 4
                End Select
            Else
                cmbSpessore_Telaio.Text = datiTelaio.Spessore
            End If
        End If

        If Not datiTelaio.Uf = -1 Then
            txtUf.Value = datiTelaio.Uf
        Else
            txtUf.Value = Nothing
        End If

        settaTagPrimoSecondo(primo)
        mantieniValori = False
    End Sub

    ''' <summary>
    ''' Unless a load is in progress or the user has ticked that they entered the values, writes
    ''' glass and frame into the displayed set and recomputes Ug. In every case it then shows that
    ''' set's Ug (-1 becomes empty) and refreshes the transmittance check. It does nothing when no
    ''' instance exists.
    ''' </summary>
    Private Sub DaFormAIstanza_e_Calcola_Ug(primo As Boolean)
        On Error Resume Next
        If istanzaFinestra Is Nothing Then Exit Sub
        If Not mantieniValori And Not chkIndicatiDallUtente_VetroTelaio.Checked Then
            aggiornaIstanza_VETRO_TELAIO()
            istanzaFinestra.Calcola_Ug(primo)
        End If

        If primo Then
            If istanzaFinestra.primoVetro.Ug <> -1.0# Then
                txtUg.Value = istanzaFinestra.primoVetro.Ug
            Else
                txtUg.Value = Nothing
            End If
        Else
            If istanzaFinestra.secondoVetro.Ug <> -1.0# Then
                txtUg.Value = istanzaFinestra.secondoVetro.Ug
            Else
                txtUg.Value = Nothing
            End If
        End If

        CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub

    ''' <summary>
    ''' A Tag equal to 1 writes the first geometry set. Any other numeric Tag writes the second set.
    ''' </summary>
    Private Sub aggiornaIstanza_GEOMETRIA(forza As Boolean)
        On Error Resume Next
        If CDbl(LinkLabelPrimoSecondo_GEOMETRIA.Tag) = 1 Then
            istanzaFinestra.primoGeometria = DaFormAIstanza_GEOMETRIA(forza)
        Else
            istanzaFinestra.secondoGeometria = DaFormAIstanza_GEOMETRIA(forza)
        End If
    End Sub

    ''' <summary>
    ''' Glass and frame are always written to the same set, so the two stay paired for the later Ug
    ''' calculation.
    ''' </summary>
    Private Sub aggiornaIstanza_VETRO_TELAIO()
        On Error Resume Next
        If CDbl(LinkLabelPrimoSecondo_GEOMETRIA.Tag) = 1 Then
            istanzaFinestra.primoVetro = DaFormAIstanza_VETRO()
            istanzaFinestra.primoTelaio = DaFormAIstanza_TELAIO()
        Else
            istanzaFinestra.secondoVetro = DaFormAIstanza_VETRO()
            istanzaFinestra.secondoTelaio = DaFormAIstanza_TELAIO()
        End If
    End Sub

    ''' <summary>
    ''' Same first/second routing as the geometry and glass writers, applied to the solar
    ''' transmission coefficients.
    ''' </summary>
    Private Sub aggiornaIstanza_COEFF_TRASM_SOLARE()
        On Error Resume Next
        If CDbl(LinkLabelPrimoSecondo_GEOMETRIA.Tag) = 1 Then
            istanzaFinestra.primoCoeffTrasmSolare = DaFormAIstanza_COEFF_TRASM_SOLARE()
        Else
            istanzaFinestra.secondoCoeffTrasmSolare = DaFormAIstanza_COEFF_TRASM_SOLARE()
        End If
    End Sub

    Private Function Struttura_Registra() As Boolean
        On Error Resume Next
        ' The displayed geometry is stored and recomputed before any save path, including the demo
        ' exit below.
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            ' Returning Nothing from a Boolean function yields False, so callers see the demo case
            ' as not saved and nothing is written.
            Return Nothing
        End If

        ' An ID of 0 means the window has never been stored, so it is created; otherwise the
        ' existing record is modified.
        If IDStruttura = 0 Then
            If Not NuovaFinestra() Then
                Return False
            End If
        Else
            If Not ModificaFinestra() Then
                Return False
            Else
                ' After a successful modify, only project work (not archive work) with the
                ' structure already used in the heat-loss list refreshes that table with the
                ' changed window.
                If Not LavoroSuArchivio And StrutturaUtilizzataNelleDispersioni Then
                    frmTermolog.DISPERSIONI_AggiornaTabellaConStrutturaModificata(oggettoDispersioni, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra, IDStruttura, False)
                End If
            End If
        End If

        ' When working on the archive under the `isLogical` build, each glass's named opaque
        ' element is uploaded first (only if a name is set), then the window itself.
        If LavoroSuArchivio Then
            If Programma.isLogical Then
                If istanzaFinestra.primoVetro.NomeOpaca_Vetro <> "" Then
                    ctrCloud.SincronizzaElemento_UpLoad(Archivi.Elementi.clCollezioneOpache.RetrieveElemento(istanzaFinestra.primoVetro.NomeOpaca_Vetro))
                End If
                If istanzaFinestra.secondoVetro.NomeOpaca_Vetro <> "" Then
                    ctrCloud.SincronizzaElemento_UpLoad(Archivi.Elementi.clCollezioneOpache.RetrieveElemento(istanzaFinestra.secondoVetro.NomeOpaca_Vetro))
                End If
                ctrCloud.SincronizzaElemento_UpLoad(istanzaFinestra)
            End If
        End If

        ' These flags are reset only on the success paths; every False return leaves the form
        ' marked as modified.
        HoRegistrato_Cancellato_Qualcosa = True
        pModificato = False
        dataListener.ResetListener()
        Return True
    End Function

    ''' <summary>
    ''' Prepares buttons, tooltips and combo lists, shows the current window, then computes g_gl_n,
    ''' Psi_g and Uf for the displayed set and loads the shading control. It ends by clearing the
    ''' modified flag.
    ''' </summary>
    Public Sub InitForm()
        On Error Resume Next

        InitButton(btnNuovo, My.Resources.Nuovo_serramento, Archivi.My.Resources.nuovo_24, My.Resources.serr_NuovoSerramento)
        InitButton(cmdRegistra, My.Resources.Salva, Archivi.My.Resources.salva, My.Resources.serr_SalvaSerramento)
        InitButton(butElimina, My.Resources.Elimina0, Archivi.My.Resources.elimina_24, My.Resources.serr_EliminaSerramento)
        InitButton(butDuplica, My.Resources.Duplica, Archivi.My.Resources.duplica_24, My.Resources.serr_DuplicaSerramento)
        InitButton(btnCondividi, My.Resources.Condividi, Archivi.My.Resources.salva_condividi24, My.Resources.Condividi_la_struttura_nella_c)
        InitButton(btnCENED2, My.Resources.Calcola_CENED_2_0, Archivi.My.Resources.cened_24, My.Resources.Calcola_la_struttura_con_la_pr)
        InitButton(butStampa, My.Resources.Relazione_di_calcolo, Archivi.My.Resources.stampa_relazione, My.Resources.Produci_una_relazione_di_calco)
        InitButton(btnDocumenti, My.Resources.Documenti, Archivi.My.Resources.dati_24, "Mostra/nasconde i documenti associati alla struttura")


        Tooltip_CreaSuper(SuperTooltip, txtPercorso, "Percorso del serramento (ad esempio 'Stato di fatto\Doppio vetro'", immagine:=Nothing)

        ' The CENED button is shown only in the `isLogical` build, and the share button only when
        ' working on the archive.
        btnCENED2.Visible = Programma.isLogical
        btnCondividi.Visible = LavoroSuArchivio

        btnDinamico.Image = (Archivi.My.Resources.risultati_16)
        butElimina.Enabled = False
        butStampa.Enabled = False

        btnImportaDa.Image = Archivi.My.Resources.importa_16
        btnEliminaCopertina.Image = Archivi.My.Resources.elimina_16
        btnNuova_copertina.Image = Archivi.My.Resources.apri_16
        btnModifica_Copertina.Image = Archivi.My.Resources.modifica_16

        btnScheduleNew.Image = Archivi.My.Resources.nuovo_
        btnScheduleDuplica.Image = Archivi.My.Resources.duplica_16
        btnScheduleElimina.Image = Archivi.My.Resources.elimina_16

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


        RiempiComboConVerso(cmbDisperdeVerso, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra, Archivi.clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE, False, False)

        RiempiComboAnno(cmbAnno)
        RiempiComboConLimitiNormativeEUtente(cmbLimiti, LimitiENormative.TESTI_LimitiNormativeELimitiUtente)

        ' Coating items are added in a fixed order, so a list position corresponds to this order
        ' of enum values. BeginUpdate/EndUpdate avoid redrawing for each added item.
        Me.cmbRivestimentoVertro.BeginUpdate()
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.ABSORBING_ELECTROCHROMIC))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.DOUBLE_SILVER))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.ABSORBING_GRAY_OR_GREEN))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.SINGLE_SILVER))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.SNO2))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.ANTIREFLECTION))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.CLEAR_GLASS))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.A_SI_SIO2))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.TITANIUM_OXIDE))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.TITANIUM_NITRIDE))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.STAINLESS_STEEL))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.TIN_SS))
        cmbRivestimentoVertro.Items.Add(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Archivi.Elementi.Finestra.E_TIPO_RIVESTIMENTO_VETRO.A_SI))
        Me.cmbRivestimentoVertro.EndUpdate()

        ' The MiTE category list is filled only when a global program object exists. Each item
        ' shows the category name, and the category is stored as its value.
        If ClGlobal.prog IsNot Nothing Then

            Me.cmbMite.DisplayMember = "Text"
            Me.cmbMite.ValueMember = "Id"
            Me.cmbMite.MaxDropDownItems = 10
            Me.cmbMite.DropDownWidth = 750
            Me.cmbMite.BeginUpdate()
            cmbMite.Items.Clear()
            For Each cat As Archivi.BonusFiscali.clCategoriaMiTE In ClGlobal.prog.CategorieDecretoMiTE.CategoriePerIntervento(Sostituzione.E_TIPO_SOSTITUZIONES.NESSUNO, Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, Sostituzione.E_SOTTOTIPO.NonAssegnato, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.NC, False)
                cmbMite.Items.Add(New clElementoCombo(cat.Nome, cat.Categoria, String.Empty))
            Next
            Me.cmbMite.EndUpdate()
        End If
        Me.TabControl1.SelectedIndex = 0


        InitListRo()
        Me.txtUw.Enabled = True
        Me.txtUw_corretta.Enabled = True
        Me.txtUw.BackColor = Color.White
        Me.txtUw_corretta.BackColor = Color.White
        Me.txtUw.TextBox.BackColor = Color.White
        Me.txtUw_corretta.TextBox.BackColor = Color.White
        Me.txtUw_Primo.BackColor = Color.White
        Me.txtUw_Secondo.BackColor = Color.White

        ' The usage percentage starts at 100 before the window data is shown.
        txtUso_Perc.Value = 100

        riempicomboElementiTrasparenti()
        ' Default emissivity 0.837, shown with three decimals.
        txtEpsilon.Text = Format(0.837, "#,##0.000")

        lblCoeffTrasmVetro.Visible = Not progettoCorrente.SoloCERTIFICAZIONE
        txtTauTrasm.Visible = Not progettoCorrente.SoloCERTIFICAZIONE
        btnCoeffTrasmVetro.Visible = Not progettoCorrente.SoloCERTIFICAZIONE

        ' The schedule set is loaded before `MostraFinestra`, so it is available while the window
        ' data is displayed.
        pSchedTot = getScheduling()

        MostraFinestra()

        ' Only when loading the window left g_gl_n blank is it computed and shown for the
        ' displayed set, chosen by Tag = 1.
        If txtg_gl_n.Text = "" Then
            istanzaFinestra.Calcola_g_gl_n(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1)
            txtg_gl_n.Text = IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, istanzaFinestra.primoCoeffTrasmSolare.g_gl_n, istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n)
        End If

        ' Psi_g and Uf are recomputed for the displayed set after its data has been loaded.
        istanzaFinestra.Calcola_Psi_g(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1)

        istanzaFinestra.Calcola_Uf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1)

        InizializzaSchedule()

        ' Both date pickers are limited to the single calendar year set here, so start and end
        ' always fall in the same year.
        Me.dataStart.MinDate = New Date(2010, 1, 1)
        Me.dataStart.MaxDate = New Date(2010, 12, 31)
        Me.dataEnd.MinDate = New Date(2010, 1, 1)
        Me.dataEnd.MaxDate = New Date(2010, 12, 31)

        ' Blank Ug and g_gl_n become 0, so the shading control never receives empty values when it
        ' loads.
        If txtUg.Value Is Nothing Then txtUg.Value = 0
        If txtg_gl_n.Text = "" Then txtg_gl_n.Text = 0
        CtrFinestraSchermature1.New_Load(cmbTipoSchermaturaSolare.SelectedIndex, LAST_testoSchermatureMobili, txtUg.Value, txtg_gl_n.Text)

        lblTitolo_GEOMETRIA.Visible = (Me.cmbTipo.SelectedIndex = 1)
        LinkLabelPrimoSecondo_GEOMETRIA.Visible = (Me.cmbTipo.SelectedIndex = 1)
        ' Cleared last, after all the control changes made during initialisation, so the form
        ' opens as unmodified.
        pModificato = False
    End Sub

End Class
