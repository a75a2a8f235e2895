''' <summary>
''' Edits one air duct record in a modal dialog. The constructor stores the duct, the building, the
''' project, the temp folder and the sibling duct collection. It then fills the combos, adapts the
''' layout to heating or cooling and to simplified or analytic distribution, and copies the duct
''' into the controls. While the user edits, change handlers call each other to keep derived values
''' current: base and height, or flow and velocity, give the inner diameter; inner diameter and
''' thickness give the outer diameter; that change recomputes U. OK validates the inputs and, when
''' every check passes, writes the controls back into the same duct object; a dirty flag decides
''' whether Cancel asks for confirmation.
''' </summary>
Public Class frm_TuboAria
  Inherits RensaTra.LogicalForm
  ''' <summary>
  ''' Any key other than Escape counts as an edit, so even navigation keys mark the form as
  ''' modified.
  ''' </summary>
  Private Sub frm_Tubo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode <> Keys.Escape Then pModificato = True
  End Sub
  Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    ' The description keeps whatever punctuation is typed; only the other fields get the separator
    ' replacement below.
    If txtDescrizione.Focused Then Exit Sub
    ' Character codes 46 and 44 are '.' and ','; either one is rewritten to the program's decimal
    ' separator, so both keys type the same character.
    If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
      If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then e.KeyChar = CChar(Strumenti.Programma.Sep_Dec)
    End If
  End Sub
  ''' <summary>
  ''' Dirty flag. The key and change handlers set it, the Shown handler clears it after the
  ''' constructor's loading has fired those handlers, and the Cancel button reads it.
  ''' </summary>
  Private pModificato As Boolean
  ''' <summary>
  ''' True in simplified distribution mode: the analytic panels are hidden, the flow/velocity helper
  ''' panel stays hidden, and heating U comes from the interpolation table instead of the thermal
  ''' resistance formula.
  ''' </summary>
  Private boolDistribuzioneSemplificata As Boolean
  Private Edificio As Archivi.Edificio.Edificio
  Private tuboARIA As Archivi.clTubazione_Aria
  ''' <summary>
  ''' Used together with folderTemp to read the project's unheated zones for the combo and its
  ''' heated zones for the zone list.
  ''' </summary>
  Private progettoCorrente As Archivi.clProgetto
  Private folderTemp As String = ""
  ''' <summary>
  ''' Sibling air ducts: they supply the entries of the distribution channel list and the lookup
  ''' that blocks a second primary principal duct.
  ''' </summary>
  Private collTubiAria As Archivi.clCollezioneTubazioni_Aria
  ''' <summary>
  ''' True only while the constructor fills the controls.
  ''' </summary>
  Private StoCaricando As Boolean

  ''' <summary>
  ''' Exposes the edited duct; SalvaTubo writes into this same instance, so after OK the caller
  ''' reads the new values here.
  ''' </summary>
  Public Property IlTuboARIA() As Archivi.clTubazione_Aria
    Get
      Return Me.tuboARIA
    End Get
    Set(ByVal value As Archivi.clTubazione_Aria)
      Me.tuboARIA = value
    End Set
  End Property

#Region "Form load etc"
  ''' <summary>
  ''' Simplified mode always shows the same picture. Otherwise the shape index and the insulation
  ''' index pick one of four pictures, and an index of -1 loads nothing. A failing load is skipped
  ''' by On Error Resume Next.
  ''' </summary>
  Private Sub CaricaImmagine()
    On Error Resume Next
    If boolDistribuzioneSemplificata Then
      Me.PictureBox1.Load(Strumenti.Programma.Folder_Eseguibile_Immagini & "\tubo_aria2.png")
    Else
      Select Case cmbCondotta.SelectedIndex
        Case 0 'rettangolare
          Select Case cmbIsolamento.SelectedIndex
            Case 0 'isolata
              Me.PictureBox1.Load(Strumenti.Programma.Folder_Eseguibile_Immagini & "\tubo_aria4.png")
            Case 1 'prefabbricata
              Me.PictureBox1.Load(Strumenti.Programma.Folder_Eseguibile_Immagini & "\tubo_aria3.png")
          End Select
        Case 1 'circolare
          Select Case cmbIsolamento.SelectedIndex
            Case 0 'isolata
              Me.PictureBox1.Load(Strumenti.Programma.Folder_Eseguibile_Immagini & "\tubo_aria2.png")
            Case 1 'prefabbricata
              Me.PictureBox1.Load(Strumenti.Programma.Folder_Eseguibile_Immagini & "\tubo_aria1.png")
          End Select
      End Select
    End If
  End Sub

  ''' <summary>
  ''' Copies the duct into the controls, and the order matters. Setting cmbCondotta runs its
  ''' handler, which derives the diameter before base and height are loaded. The later base and
  ''' height assignments derive it again, so a rectangular duct shows the diameter derived from base
  ''' and height, not the stored one. With chkRicavaDint checked, the q and v assignments likewise
  ''' re-derive it. U is assigned last, so the stored U replaces whatever the earlier recalculations
  ''' wrote into txtU.
  ''' </summary>
  Private Sub CaricaTubo()
    On Error Resume Next
    txtDescrizione.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(tuboARIA.Descrizione)
    If tuboARIA.boolCondottaRettangolare Then
      cmbCondotta.SelectedIndex = 0
    Else
      cmbCondotta.SelectedIndex = 1
    End If
    If tuboARIA.boolCondutturaIsolata Then
      cmbIsolamento.SelectedIndex = 0
    Else
      cmbIsolamento.SelectedIndex = 1
    End If


    cmbTipologiaCondotta.Text = Archivi.clTubazione_Aria.E_Tipologia_DaEnum_aString(tuboARIA.Tipologia)
    cmbDisposizione.Text = Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(tuboARIA.Disposizione)
    cmbColorazioneCanale.Text = Archivi.clTubazione_Aria.E_Colorazione_Canale_DaEnum_aString(tuboARIA.cmbColorazioneCanale)

    'colorazione serra
    For Each infAgg As Strumenti.clElementoComboInfoAggiuntiva In cmbZNR_Serre.Items
      ' The stored unheated-zone id is matched against each item's InfoAggiuntiva; with no match,
      ' the first item preselected by CaricaCombo stays selected.
      If infAgg.InfoAggiuntiva = tuboARIA.ID_ZNR_Serra Then
        cmbZNR_Serre.SelectedItem = infAgg
        Exit For
      End If
    Next
    ' These formatted strings, with group separators and fixed decimals, are what SalvaTubo later
    ' parses back with CDbl.
    txtLunghezza.Text = Format(tuboARIA.Lunghezza, "#,##0.00")
    txtDint.Text = Format(tuboARIA.DiametroInterno, "#,##0.00000")
    Me.chkRicavaDint.Checked = tuboARIA.boolRicavaDiametroInterno
    txtq.Text = Format(tuboARIA.q, "#,##0.00")
    cmbApplicazioni.Text = Archivi.clTubazione_Aria.E_Applicazioni_DaEnum_aString(tuboARIA.cmbApplicazioni)
    txtv.Text = Format(tuboARIA.v, "#,##0.00")
    txtBase.Text = Format(tuboARIA.base, "#,##0.000")
    txtAltezza.Text = Format(tuboARIA.altezza, "#,##0.000")
    txtSpessore.Text = Format(tuboARIA.Spessore, "#,##0.000")
    txtLambdad.Text = Format(tuboARIA.LambdaD, "#,##0.000")
    ' De is loaded into a label, whose TextChanged handler recomputes U straight away; the U
    ' loaded on the next line then replaces that result.
    lblDe.Text = Format(tuboARIA.DiametroEsternoEquivalente, "#,##0.000")
    txtU.Text = Format(tuboARIA.U, "#,##0.000")

    'se tubo primario
    If tuboARIA.Appartenenza = Archivi.clTubazione_Aria.E_APPARTENENZA.Di_SI Then
      ' The principal/distribution choice and both check lists apply only to ducts belonging to an
      ' SI; SettaForm removes their tabs for secondary user ducts.
      If tuboARIA.bool_Canale_Di_SI_Principale Then
        cmbTipologiaCanalePrimario.SelectedIndex = 0
      Else
        cmbTipologiaCanalePrimario.SelectedIndex = 1
      End If
      Mostra_ZoneClimatizzate()
      Mostra_CondotteDistribuzione()
    End If
  End Sub

  ''' <summary>
  ''' Writes every control back into tuboARIA. Under On Error Resume Next, a conversion that fails,
  ''' for example on an empty numeric box, skips just that assignment and the property keeps its
  ''' previous value.
  ''' </summary>
  Private Sub SalvaTubo()
    On Error Resume Next
    tuboARIA.Descrizione = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtDescrizione.Text, False)
    ' Index 0 means rectangular here and insulated on the next line, matching the order in which
    ' CaricaCombo adds the items.
    tuboARIA.boolCondottaRettangolare = cmbCondotta.SelectedIndex = 0
    tuboARIA.boolCondutturaIsolata = cmbIsolamento.SelectedIndex = 0

    tuboARIA.Tipologia = Archivi.clTubazione_Aria.E_Tipologia_DaString_aEnum(cmbTipologiaCondotta.Text)
    tuboARIA.Disposizione = Archivi.clTubazione_Aria.E_Disposizione_DaString_aEnum(cmbDisposizione.Text)
    tuboARIA.cmbColorazioneCanale = Archivi.clTubazione_Aria.E_Colorazione_Canale_DaString_aEnum(cmbColorazioneCanale.Text)
    ' With no unheated zone selected the cast yields Nothing, the member access raises an error,
    ' and the stored id is kept.
    tuboARIA.ID_ZNR_Serra = CType(cmbZNR_Serre.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
    tuboARIA.Lunghezza = CDbl(txtLunghezza.Text)

    tuboARIA.DiametroInterno = CDbl(txtDint.Text)
    tuboARIA.boolRicavaDiametroInterno = chkRicavaDint.Checked
    tuboARIA.q = CDbl(txtq.Text)
    tuboARIA.cmbApplicazioni = Archivi.clTubazione_Aria.E_Applicazioni_DaString_aEnum(cmbApplicazioni.Text)
    tuboARIA.v = CDbl(txtv.Text)
    tuboARIA.base = CDbl(txtBase.Text)
    tuboARIA.altezza = CDbl(txtAltezza.Text)
    tuboARIA.Spessore = CDbl(txtSpessore.Text)
    tuboARIA.LambdaD = CDbl(txtLambdad.Text)
    ' The outer diameter is read back from the label that Calcola_De fills, so it is the last
    ' computed value, never direct user input.
    tuboARIA.DiametroEsternoEquivalente = CDbl(lblDe.Text)
    tuboARIA.U = CDbl(txtU.Text)

    'se tubo primario
    If tuboARIA.Appartenenza = Archivi.clTubazione_Aria.E_APPARTENENZA.Di_SI Then
      ' The link lists are rewritten only for SI ducts, and only from the checked items; unchecked
      ' entries are dropped from the duct.
      tuboARIA.bool_Canale_Di_SI_Principale = cmbTipologiaCanalePrimario.SelectedIndex = 0
      Registra_ZoneClimatizzate()
      Registra_CondotteDistribuzione()
    End If
  End Sub

  ''' <summary>
  ''' Adapts the layout to the duct's service and ownership. It runs after CaricaCombo and before
  ''' CaricaTubo, so the tabs and list views have their final form when CaricaTubo fills them.
  ''' </summary>
  Private Sub SettaForm()
    On Error Resume Next
    ' The supply/extraction choice is shown only for heating ducts.
    lblTipologia.Visible = tuboARIA.Servizio = Archivi.ClGlobal.E_SERVIZIO.H
    cmbTipologiaCondotta.Visible = tuboARIA.Servizio = Archivi.ClGlobal.E_SERVIZIO.H

    Select Case tuboARIA.Servizio
      Case Archivi.ClGlobal.E_SERVIZIO.H
        ' Heating shows U and L; cooling shows U' and D, together with the second length label.
        lblU.Text = "U"
        lblLunghezza1.Text = "L"
        lblLunghezza2.Visible = False
      Case Archivi.ClGlobal.E_SERVIZIO.C
        lblU.Text = "U'"
        lblLunghezza1.Text = "D"
        lblLunghezza2.Visible = True
    End Select

    PanelAnalitico1.Visible = Not boolDistribuzioneSemplificata
    PanelAnalitico2.Visible = Not boolDistribuzioneSemplificata
    ' PanelU is hidden only for a cooling duct in simplified mode. In that case U is neither
    ' entered, validated nor computed.
    Dim boolPanelU_visibile As Boolean = tuboARIA.Servizio = Archivi.ClGlobal.E_SERVIZIO.C And boolDistribuzioneSemplificata
    PanelU.Visible = Not boolPanelU_visibile

    lblTipologiaCanalePrimario.Visible = tuboARIA.Appartenenza = Archivi.clTubazione_Aria.E_APPARTENENZA.Di_SI
    Me.cmbTipologiaCanalePrimario.Visible = tuboARIA.Appartenenza = Archivi.clTubazione_Aria.E_APPARTENENZA.Di_SI
    ' Secondary user ducts never link to zones or distribution channels, so both tabs are removed.
    ' Other ducts get their list views prepared for Mostra_ZoneClimatizzate and
    ' Mostra_CondotteDistribuzione.
    If tuboARIA.Appartenenza = Archivi.clTubazione_Aria.E_APPARTENENZA.Di_Utenza_Secondario Then
      'tolgo le tab
      TabControl1.TabPages.Remove(Me.TabPageZoneClimatizzate)
      TabControl1.TabPages.Remove(Me.TabPageCondotteDistribuzione)
    Else
      Inizializza_ListView(ListViewZoneClimatizzate)
      Inizializza_ListView(ListViewCanali_di_distribuzione_alla_zona)
    End If
  End Sub

  ''' <summary>
  ''' Keeps exactly one of the two link tabs for an SI duct: a principal channel (index 0) links
  ''' distribution channels, and any other choice links heated zones. The Contains checks make
  ''' repeated calls harmless.
  ''' </summary>
  Private Sub VisualizzaTabPrimario()
    On Error Resume Next
    If tuboARIA.Appartenenza = Archivi.clTubazione_Aria.E_APPARTENENZA.Di_SI Then
      If cmbTipologiaCanalePrimario.SelectedIndex = 0 Then
        If Not TabControl1.TabPages.Contains(Me.TabPageCondotteDistribuzione) Then TabControl1.TabPages.Add(Me.TabPageCondotteDistribuzione)
        If TabControl1.TabPages.Contains(Me.TabPageZoneClimatizzate) Then TabControl1.TabPages.Remove(Me.TabPageZoneClimatizzate)
      Else
        If Not TabControl1.TabPages.Contains(Me.TabPageZoneClimatizzate) Then TabControl1.TabPages.Add(Me.TabPageZoneClimatizzate)
        If TabControl1.TabPages.Contains(Me.TabPageCondotteDistribuzione) Then TabControl1.TabPages.Remove(Me.TabPageCondotteDistribuzione)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Builds one header-less, full-row, checkbox column, sized to the control width minus a vertical
  ''' scroll bar so no horizontal bar appears. Items are sorted ascending by their text.
  ''' </summary>
  Private Sub Inizializza_ListView(ByRef lst As ListView)
    On Error Resume Next
    lst.View = View.Details
    lst.LabelEdit = False
    lst.AllowColumnReorder = True
    lst.CheckBoxes = True
    lst.FullRowSelect = True
    lst.GridLines = True
    lst.Sorting = System.Windows.Forms.SortOrder.Ascending
    lst.HeaderStyle = ColumnHeaderStyle.None
    lst.Columns.Clear()
    lst.Columns.Add("", lst.Width - SystemInformation.VerticalScrollBarWidth, HorizontalAlignment.Left)
  End Sub

  ''' <summary>
  ''' Rebuilds the list from scratch from the checked items; each Tag holds a duct GUID set by
  ''' Mostra_CondotteDistribuzione.
  ''' </summary>
  Private Sub Registra_CondotteDistribuzione()
    On Error Resume Next
    tuboARIA.listaGUID_Canali_di_distribuzione_alla_zona = New List(Of String)
    For Each objItem As ListViewItem In Me.ListViewCanali_di_distribuzione_alla_zona.Items
      If objItem.Checked Then tuboARIA.listaGUID_Canali_di_distribuzione_alla_zona.Add(CStr(objItem.Tag))
    Next
  End Sub
  ''' <summary>
  ''' Same rebuild for zones; each Tag holds the Integer zone id set by Mostra_ZoneClimatizzate.
  ''' </summary>
  Private Sub Registra_ZoneClimatizzate()
    On Error Resume Next
    tuboARIA.listaID_ZoneClimatizzate = New List(Of Integer)
    For Each objItem As ListViewItem In Me.ListViewZoneClimatizzate.Items
      If objItem.Checked Then tuboARIA.listaID_ZoneClimatizzate.Add(CInt(objItem.Tag))
    Next
  End Sub

  ''' <summary>
  ''' Lists every sibling duct that is not a principal SI channel, each tagged with its GUID, then
  ''' checks the items whose GUID is stored on the duct. A stored GUID with no matching item is
  ''' ignored here and is dropped at the next save.
  ''' </summary>
  Private Sub Mostra_CondotteDistribuzione()
    On Error Resume Next
    Me.ListViewCanali_di_distribuzione_alla_zona.Items.Clear()
    For Each objTubo As Archivi.clTubazione_Aria In collTubiAria
      If Not objTubo.bool_Canale_Di_SI_Principale Then
        Dim itm As New ListViewItem(objTubo.Descrizione)
        itm.Tag = objTubo.GUID
        ListViewCanali_di_distribuzione_alla_zona.Items.Add(itm)
        itm = Nothing
      End If
    Next

    For Each cGUID As String In tuboARIA.listaGUID_Canali_di_distribuzione_alla_zona
      For Each objItem As ListViewItem In Me.ListViewCanali_di_distribuzione_alla_zona.Items
        ' Tag is an Object, so this is a late-bound comparison against the GUID string.
        If objItem.Tag = cGUID Then
          objItem.Checked = True
          Exit For 'esco dal for each 
        End If
      Next
    Next
  End Sub
  Private Sub Mostra_ZoneClimatizzate()
    On Error Resume Next
    Me.ListViewZoneClimatizzate.Items.Clear()
    Dim collZoneRiscaldate As New Archivi.Edificio.clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)
    ' Zones come from the project's temporary folder through the E_FILTRO.NESSUN_FILTRO filter.
    ' Only zones for which Get_Utilizza_Un_SI_H or _C returns True for GUID_appartenenza are
    ' listed.
    collZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, "", False, False, False)
    ' The heating or cooling test is chosen by the duct's service; a duct with any other service
    ' lists no zones.
    For Each objZoneRis As Archivi.Edificio.clZonaRiscaldata_11300 In collZoneRiscaldate
      Dim boolDaMostrare As Boolean = False
      Select Case tuboARIA.Servizio
        Case Archivi.ClGlobal.E_SERVIZIO.H
          boolDaMostrare = objZoneRis.Get_Utilizza_Un_SI_H(tuboARIA.GUID_appartenenza, "STATODIFATTO")
        Case Archivi.ClGlobal.E_SERVIZIO.C
          boolDaMostrare = objZoneRis.Get_Utilizza_Un_SI_C(tuboARIA.GUID_appartenenza, "STATODIFATTO")
      End Select

      If boolDaMostrare Then
        Dim itm As New ListViewItem(objZoneRis.Descrizione)
        itm.Tag = objZoneRis.Id
        ListViewZoneClimatizzate.Items.Add(itm)
        itm = Nothing
      End If
    Next
    collZoneRiscaldate = Nothing

    ' Re-checks the zones stored on the duct; an id with no listed zone has no item and is lost at
    ' the next save.
    For Each iDZona As Integer In tuboARIA.listaID_ZoneClimatizzate
      For Each objItem As ListViewItem In Me.ListViewZoneClimatizzate.Items
        If CInt(objItem.Tag) = iDZona Then
          objItem.Checked = True
          Exit For 'esco dal for each 
        End If

      Next
    Next
  End Sub

  ''' <summary>
  ''' Fills every combo. It must run before SettaForm and CaricaTubo, because it reads
  ''' tuboARIA.Servizio and CaricaTubo selects among these items. The item order fixes the index
  ''' meanings used elsewhere: 0 is rectangular, 0 is insulated, 0 is principal channel.
  ''' </summary>
  Private Sub CaricaCombo()
    On Error Resume Next
    Me.cmbCondotta.Items.Clear()
    Me.cmbCondotta.Items.Add(My.Resources.Rettangolare)
    Me.cmbCondotta.Items.Add(My.Resources.Circolare)

    Me.cmbIsolamento.Items.Clear()
    Me.cmbIsolamento.Items.Add(My.Resources.Isolata)
    Me.cmbIsolamento.Items.Add(My.Resources.Non_isolata)

    Me.cmbTipologiaCanalePrimario.Items.Clear()
    Me.cmbTipologiaCanalePrimario.Items.Add(My.Resources.Canale_principale)
    Me.cmbTipologiaCanalePrimario.Items.Add(My.Resources.Canale_di_distribuzione_alla_z)

    Me.cmbTipologiaCondotta.Items.Clear()
    Me.cmbTipologiaCondotta.Items.Add(Archivi.clTubazione_Aria.E_Tipologia_DaEnum_aString(Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_estrazione))
    Me.cmbTipologiaCondotta.Items.Add(Archivi.clTubazione_Aria.E_Tipologia_DaEnum_aString(Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_immissione))

    Me.cmbDisposizione.Items.Clear()
    ' Heating offers two placements and cooling four. Each branch preselects the first outdoor
    ' option, which CaricaTubo then overrides with the stored placement.
    Select Case tuboARIA.Servizio
      Case Archivi.ClGlobal.E_SERVIZIO.H
        Me.cmbDisposizione.Items.Add(Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(Archivi.clTubazione_Aria.E_Disposizione.Ambiente_esterno_H))
        Me.cmbDisposizione.Items.Add(Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(Archivi.clTubazione_Aria.E_Disposizione.Locale_interno_non_climatizzato_H))
        Me.cmbDisposizione.Text = Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(Archivi.clTubazione_Aria.E_Disposizione.Ambiente_esterno_H)
      Case Archivi.ClGlobal.E_SERVIZIO.C
        Me.cmbDisposizione.Items.Add(Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(Archivi.clTubazione_Aria.E_Disposizione.Ambiente_esterno_rivestimento_canali_protetti_dal_sole_C))
        Me.cmbDisposizione.Items.Add(Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(Archivi.clTubazione_Aria.E_Disposizione.Ambiente_esterno_canali_esposti_al_sole_C))
        Me.cmbDisposizione.Items.Add(Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(Archivi.clTubazione_Aria.E_Disposizione.Locale_interno_non_climatizzato_3m_C))
        Me.cmbDisposizione.Items.Add(Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(Archivi.clTubazione_Aria.E_Disposizione.Locale_interno_non_climatizzato_6m_C))
        Me.cmbDisposizione.Text = Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(Archivi.clTubazione_Aria.E_Disposizione.Ambiente_esterno_rivestimento_canali_protetti_dal_sole_C)
    End Select
    Me.cmbZNR_Serre.Items.Clear()
    Dim infoAnagZoneNon As Strumenti.clElementoComboInfoAggiuntiva
    ' Walks the project's bordering zones from 1 to gb_numZoneNon and keeps only unheated zones
    ' and sunspaces, each as a combo item carrying its id.
    For Iz As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
      Dim zona_non_riscaldata As Archivi.clProprietaProgetto.TIPO_ZONE = progettoCorrente.IstanzaProprieta.gb_ZoneNon(Iz)
      If zona_non_riscaldata.TipoZNR = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA Or _
         zona_non_riscaldata.TipoZNR = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.SERRA_SOLARE Then
        infoAnagZoneNon = New Strumenti.clElementoComboInfoAggiuntiva
        infoAnagZoneNon.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(zona_non_riscaldata.Nome)
        infoAnagZoneNon.InfoAggiuntiva = zona_non_riscaldata.id
        cmbZNR_Serre.Items.Add(infoAnagZoneNon)
        infoAnagZoneNon = Nothing
      End If
      zona_non_riscaldata = Nothing
    Next
    Me.cmbZNR_Serre.DisplayMember = "Text"
    ' Preselects the first zone so that SalvaTubo has an item to read; with no qualifying zone,
    ' this assignment raises an error that is skipped.
    cmbZNR_Serre.SelectedIndex = 0

    Me.cmbApplicazioni.Items.Clear()
    Me.cmbApplicazioni.Items.Add(Archivi.clTubazione_Aria.E_Applicazioni_DaEnum_aString(Archivi.clTubazione_Aria.E_Applicazioni.Teatri_e_auditorium))
    Me.cmbApplicazioni.Items.Add(Archivi.clTubazione_Aria.E_Applicazioni_DaEnum_aString(Archivi.clTubazione_Aria.E_Applicazioni.Appartamenti_alberghi_e_ospedali))
    Me.cmbApplicazioni.Items.Add(Archivi.clTubazione_Aria.E_Applicazioni_DaEnum_aString(Archivi.clTubazione_Aria.E_Applicazioni.Uffici_privati_uffici_direzionali_e_biblioteche))
    Me.cmbApplicazioni.Items.Add(Archivi.clTubazione_Aria.E_Applicazioni_DaEnum_aString(Archivi.clTubazione_Aria.E_Applicazioni.Uffici_aperti_ristoranti_e_banche))
    Me.cmbApplicazioni.Items.Add(Archivi.clTubazione_Aria.E_Applicazioni_DaEnum_aString(Archivi.clTubazione_Aria.E_Applicazioni.Bar_e_magazzini))
    Me.cmbApplicazioni.Items.Add(Archivi.clTubazione_Aria.E_Applicazioni_DaEnum_aString(Archivi.clTubazione_Aria.E_Applicazioni.Industrie))

    Me.cmbColorazioneCanale.Items.Clear()
    Me.cmbColorazioneCanale.Items.Add(Archivi.clTubazione_Aria.E_Colorazione_Canale_DaEnum_aString(Archivi.clTubazione_Aria.E_Colorazione_Canale.Chiaro))
    Me.cmbColorazioneCanale.Items.Add(Archivi.clTubazione_Aria.E_Colorazione_Canale_DaEnum_aString(Archivi.clTubazione_Aria.E_Colorazione_Canale.Medio))
    Me.cmbColorazioneCanale.Items.Add(Archivi.clTubazione_Aria.E_Colorazione_Canale_DaEnum_aString(Archivi.clTubazione_Aria.E_Colorazione_Canale.Scuro))
  End Sub
  ''' <summary>
  ''' Stores the collaborators first, because CaricaCombo, SettaForm and CaricaTubo all read them,
  ''' then runs those three in that order.
  ''' </summary>
  Public Sub New(ByVal _boolDistribuzioneSemplificata As Boolean, ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _tubo As Archivi.clTubazione_Aria, ByVal _progettoCorrente As Archivi.clProgetto, ByVal folder As String, ByVal _collTubiAria As Archivi.clCollezioneTubazioni_Aria)
    On Error Resume Next
    InitializeComponent()

    Me.boolDistribuzioneSemplificata = _boolDistribuzioneSemplificata
    Me.Edificio = _Edificio
    Me.tuboARIA = _tubo
    Me.progettoCorrente = _progettoCorrente
    Me.folderTemp = folder
    Me.collTubiAria = _collTubiAria
    StoCaricando = True
    CaricaCombo()
    SettaForm()
    CaricaTubo()
    StoCaricando = False
  End Sub

  ''' <summary>
  ''' Runs the checks in order and stops at the first failure, showing a message and moving the tab
  ''' and focus to the field concerned. SalvaTubo runs only when every check passes.
  ''' </summary>
  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    On Error Resume Next
    Dim Lunghezza As Single
    If txtDescrizione.Text.Trim = "" Then
      MsgBox(My.Resources.E_necessario_inserire_la_descr, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
      Me.TabControl1.SelectedIndex = 0
      Me.txtDescrizione.Focus()
      Exit Sub
    End If

    ' A non-numeric length leaves Lunghezza at 0, so it fails the same check as a zero or negative
    ' value.
    If IsNumeric(txtLunghezza.Text) Then Lunghezza = CSng(txtLunghezza.Text)
    If Lunghezza <= 0 Then
      MsgBox(My.Resources.E_necessario_controllare_il_va, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
      Me.TabControl1.SelectedIndex = 1
      txtLunghezza.Focus()
      Exit Sub
    End If
    Dim SalvaIndice As Integer = Me.TabControl1.SelectedIndex
    SalvaIndice = Me.TabControl1.SelectedIndex
    ' The U tab is selected before PanelU.Visible is read, because a control on a page that is not
    ' shown reports Visible as False. The previous tab is restored afterwards.
    Me.TabControl1.SelectedIndex = 1
    If PanelU.Visible Then
      Dim U As Single
      If IsNumeric(txtU.Text) Then U = CSng(txtU.Text)
      If U <= 0 Then
        MsgBox(My.Resources.E_necessario_controllare_il_va0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        Me.TabControl1.SelectedIndex = 1
        txtU.Focus()
        Exit Sub
      End If
    End If
    Me.TabControl1.SelectedIndex = SalvaIndice
    If tuboARIA.Appartenenza = Archivi.clTubazione_Aria.E_APPARTENENZA.Di_SI Then
      If cmbTipologiaCanalePrimario.SelectedIndex = 0 Then
        ' For a heating principal channel, at most one supply and one extraction principal duct
        ' may exist. Get_Tubo_Primario_Principale(True) finds the supply one and (False) the
        ' extraction one; a match with a different GUID blocks saving, while re-editing that same
        ' duct passes.
        If tuboARIA.Servizio = Archivi.ClGlobal.E_SERVIZIO.H Then
          If Archivi.clTubazione_Aria.E_Tipologia_DaString_aEnum(cmbTipologiaCondotta.Text) = Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_immissione Then
            Dim condPrimPrinc As Archivi.clTubazione_Aria = collTubiAria.Get_Tubo_Primario_Principale(True)
            If Not (condPrimPrinc Is Nothing) Then
              If tuboARIA.GUID <> condPrimPrinc.GUID Then
                MsgBox(My.Resources.Attenzione_Esiste_già_una_cond, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
              End If
            End If

          ElseIf Archivi.clTubazione_Aria.E_Tipologia_DaString_aEnum(cmbTipologiaCondotta.Text) = Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_estrazione Then
            Dim condPrimSecond As Archivi.clTubazione_Aria = collTubiAria.Get_Tubo_Primario_Principale(False)
            If Not (condPrimSecond Is Nothing) Then
              If tuboARIA.GUID <> condPrimSecond.GUID Then
                MsgBox(My.Resources.Attenzione_Esiste_già_una_cond0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
              End If
            End If
          End If
        End If

        ' A principal channel must link at least one distribution channel.
        Dim boolSC As Boolean = False
        For Each objItem As ListViewItem In Me.ListViewCanali_di_distribuzione_alla_zona.Items
          If objItem.Checked Then
            boolSC = True
            Exit For
          End If
        Next
        If Not (boolSC) Then
          MsgBox(My.Resources.E_necessario_selezionare_le_co, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
          Me.TabControl1.SelectedIndex = 2
          Me.ListViewCanali_di_distribuzione_alla_zona.Focus()
          Exit Sub
        End If
      Else 'seleziona canale secondario

        ' Any other SI channel must link at least one heated zone.
        Dim boolSC As Boolean = False
        For Each objItem As ListViewItem In Me.ListViewZoneClimatizzate.Items
          If objItem.Checked Then
            boolSC = True
            Exit For
          End If
        Next
        If Not (boolSC) Then
          MsgBox(My.Resources.E_necessario_selezionare_le_zo, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
          Me.TabControl1.SelectedIndex = 2
          Me.ListViewZoneClimatizzate.Focus()
          Exit Sub
        End If
      End If

    End If

    SalvaTubo()
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  ''' <summary>
  ''' Asks before discarding only when something changed after the form was shown; answering No
  ''' keeps the dialog open.
  ''' </summary>
  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    If pModificato Then
      If MsgBox(Strumenti.Programma.Msgbox_Abbandonare, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle), My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
    End If
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  ''' <summary>
  ''' Clears the dirty flag that the handlers set while the constructor loaded the controls.
  ''' </summary>
  Private Sub frm_Tubo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    pModificato = False
    txtDescrizione.Focus()
  End Sub
#End Region

  Private Sub txtDescrizione_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescrizione.TextChanged
    pModificato = True
  End Sub

  ''' <summary>
  ''' Hides both the colour selector and the unheated-zone selector, then shows the one the
  ''' placement needs: the colour combo for ducts exposed to the sun, the zone combo for unheated
  ''' indoor rooms. The two share one label and one position, hence BringToFront. U is recomputed
  ''' because Rse is looked up from the placement.
  ''' </summary>
  Private Sub cmbDisposizione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDisposizione.SelectedIndexChanged
    On Error Resume Next
    pModificato = True
    lblZNR_Serre_ColorazioneCanale.Visible = False
    cmbZNR_Serre.Visible = False
    cmbColorazioneCanale.Visible = False
    Select Case Archivi.clTubazione_Aria.E_Disposizione_DaString_aEnum(cmbDisposizione.Text)
      Case Archivi.clTubazione_Aria.E_Disposizione.Ambiente_esterno_rivestimento_canali_protetti_dal_sole_C
      Case Archivi.clTubazione_Aria.E_Disposizione.Ambiente_esterno_H
      Case Archivi.clTubazione_Aria.E_Disposizione.Ambiente_esterno_canali_esposti_al_sole_C
        cmbColorazioneCanale.Visible = True
        cmbColorazioneCanale.BringToFront()
        lblZNR_Serre_ColorazioneCanale.Visible = True
        lblZNR_Serre_ColorazioneCanale.Text = My.Resources.Colorazione_canale
      Case Archivi.clTubazione_Aria.E_Disposizione.Locale_interno_non_climatizzato_H, Archivi.clTubazione_Aria.E_Disposizione.Locale_interno_non_climatizzato_3m_C, Archivi.clTubazione_Aria.E_Disposizione.Locale_interno_non_climatizzato_6m_C
        cmbZNR_Serre.Visible = True
        cmbZNR_Serre.BringToFront()
        lblZNR_Serre_ColorazioneCanale.Visible = True
        lblZNR_Serre_ColorazioneCanale.Text = My.Resources.Zona_non_riscaldata_o_serra_so
    End Select
    Calcola_U()
  End Sub

  Private Sub cmbZNR_Serre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZNR_Serre.SelectedIndexChanged
    pModificato = True
  End Sub

  ''' <summary>
  ''' Length feeds no calculation, so only the dirty flag is set.
  ''' </summary>
  Private Sub txtDd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLunghezza.TextChanged
    pModificato = True
  End Sub

  ''' <summary>
  ''' A new inner diameter changes both the circular outer diameter and the logarithmic term of U.
  ''' </summary>
  Private Sub txtDint_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDint.TextChanged
    pModificato = True
    Calcola_De()
    Calcola_U()
  End Sub

  ''' <summary>
  ''' The flow/velocity inputs are enabled only while the diameter is being derived; checking the
  ''' box derives it at once.
  ''' </summary>
  Private Sub chkRicavaDint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRicavaDint.CheckedChanged
    On Error Resume Next
    pModificato = True
    PanelVoglioRicavareDint.Enabled = chkRicavaDint.Checked
    Ricava_Dint()
  End Sub

  ''' <summary>
  ''' Takes the inner diameter as that of a circle whose area is q/(3600·v), that is D =
  ''' sqrt(4q/(3600·π·v)). Example: q 3600 and v 4 give sqrt(1/π) = 0.564. A blank q or v makes CDbl
  ''' fail, the error is skipped and txtDint is unchanged. Writing txtDint fires its TextChanged
  ''' handler, so De and U follow.
  ''' </summary>
  Private Sub Ricava_Dint()
    On Error Resume Next
    If chkRicavaDint.Checked Then
      txtDint.Text = Format(Math.Sqrt((4 * CDbl(txtq.Text)) / (3600 * Math.PI * CDbl(txtv.Text))), "#,##0.000")
    End If
  End Sub

  Private Sub txtq_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtq.TextChanged
    pModificato = True
    Ricava_Dint()
  End Sub

  ''' <summary>
  ''' Suggests a velocity from the application, higher for SI ducts than for secondary user ducts;
  ''' private offices give 5.00 for an SI duct and 4.00 for a secondary one. Writing txtv runs
  ''' Ricava_Dint, so the diameter follows when derivation is on.
  ''' </summary>
  Private Sub cmbApplicazioni_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbApplicazioni.SelectedIndexChanged
    On Error Resume Next
    pModificato = True
    Select Case tuboARIA.Appartenenza
      Case Archivi.clTubazione_Aria.E_APPARTENENZA.Di_SI
        Select Case Archivi.clTubazione_Aria.E_Applicazioni_DaString_aEnum(cmbApplicazioni.Text)
          Case Archivi.clTubazione_Aria.E_Applicazioni.Teatri_e_auditorium
            txtv.Text = Format(3.5, "#,##0.00")
          Case Archivi.clTubazione_Aria.E_Applicazioni.Appartamenti_alberghi_e_ospedali
            txtv.Text = Format(4, "#,##0.00")
          Case Archivi.clTubazione_Aria.E_Applicazioni.Uffici_privati_uffici_direzionali_e_biblioteche
            txtv.Text = Format(5, "#,##0.00")
          Case Archivi.clTubazione_Aria.E_Applicazioni.Uffici_aperti_ristoranti_e_banche
            txtv.Text = Format(6, "#,##0.00")
          Case Archivi.clTubazione_Aria.E_Applicazioni.Bar_e_magazzini
            txtv.Text = Format(6, "#,##0.00")
          Case Archivi.clTubazione_Aria.E_Applicazioni.Industrie
            txtv.Text = Format(6.5, "#,##0.00")
        End Select
      Case Archivi.clTubazione_Aria.E_APPARTENENZA.Di_Utenza_Secondario
        Select Case Archivi.clTubazione_Aria.E_Applicazioni_DaString_aEnum(cmbApplicazioni.Text)
          Case Archivi.clTubazione_Aria.E_Applicazioni.Teatri_e_auditorium
            txtv.Text = Format(2.5, "#,##0.00")
          Case Archivi.clTubazione_Aria.E_Applicazioni.Appartamenti_alberghi_e_ospedali
            txtv.Text = Format(3, "#,##0.00")
          Case Archivi.clTubazione_Aria.E_Applicazioni.Uffici_privati_uffici_direzionali_e_biblioteche
            txtv.Text = Format(4, "#,##0.00")
          Case Archivi.clTubazione_Aria.E_Applicazioni.Uffici_aperti_ristoranti_e_banche
            txtv.Text = Format(5, "#,##0.00")
          Case Archivi.clTubazione_Aria.E_Applicazioni.Bar_e_magazzini
            txtv.Text = Format(5, "#,##0.00")
          Case Archivi.clTubazione_Aria.E_Applicazioni.Industrie
            txtv.Text = Format(5, "#,##0.00")
        End Select

    End Select
  End Sub

  Private Sub txtv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtv.TextChanged
    pModificato = True
    Ricava_Dint()
  End Sub

  Private Sub txtLambdad_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLambdad.TextChanged
    pModificato = True
    Calcola_U()
  End Sub

  ''' <summary>
  ''' Filters keystrokes in the numeric boxes: the key is discarded whenever
  ''' txtNumbersWithDecimalOnly returns True for it and the box's current text.
  ''' </summary>
  Private Sub KeyPress_NumericTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDint.KeyPress, txtv.KeyPress, txtq.KeyPress, txtLunghezza.KeyPress, txtAltezza.KeyPress, txtBase.KeyPress, txtLambdad.KeyPress, txtSpessore.KeyPress
    e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(Strumenti.Programma.Sep_Dec))
  End Sub
  Private Sub KeyPress_NumericTextBox_NEGATIVO(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, Trim(Strumenti.Programma.Sep_Dec))
  End Sub

  ''' <summary>
  ''' Computes U only while PanelU reads as visible. Simplified heating uses the interpolation table
  ''' and analytic mode uses the insulated-cylinder formula. Simplified cooling is left at 0, but
  ''' SettaForm hides PanelU in that case, so it exits above.
  ''' </summary>
  Private Sub Calcola_U()
    On Error Resume Next

    If PanelU.Visible = False Then Exit Sub
    Dim Uc As Double
    If boolDistribuzioneSemplificata Then
      If tuboARIA.Servizio = Archivi.ClGlobal.E_SERVIZIO.H Then
        Uc = ProspettoA6_TrasmittanzeTermicheLineariDelleCondotte()
      End If
    Else
      Dim Rse As Double = Archivi.clTubazione_Aria.Rse(Archivi.clTubazione_Aria.E_Disposizione_DaString_aEnum(cmbDisposizione.Text)) 'tabella 6.10 norma uni 10351 2015

      Dim Lambdab As Double = CDbl(txtLambdad.Text)
      Dim De As Double = CDbl(lblDe.Text)
      Dim Dint As Double = CDbl(txtDint.Text)
      ' Uc = π / (ln(De/Dint)/(2λ) + Rse/De). Example: λ 0.04, De 0.34, Dint 0.30 and Rse 0.1 give
      ' 12.5·0.1252 + 0.294 = 1.859, so Uc = π/1.859 = 1.690.
      Uc = Math.PI / ((1 / (2 * Lambdab)) * Math.Log(De / Dint) + Rse / De)
    End If

    ' Whenever isNumero rejects Uc, 0.000 is shown instead.
    If Strumenti.Programma.isNumero(Uc) = False Then Uc = 0
    txtU.Text = Format(Uc, "#,##0.000")
  End Sub

  ''' <summary>
  ''' Interpolates linearly on a table of inner diameter against transmittance, clamped to 0.14
  ''' below 0.376 and 1.81 above 1.407. Example: Dint 0.5 lies between 0.461 (0.21) and 0.532
  ''' (0.27), so 0.06·0.039/0.071 + 0.21 = 0.243. An unparseable diameter leaves Dint at 0 and
  ''' returns 0.14.
  ''' </summary>
  Private Function ProspettoA6_TrasmittanzeTermicheLineariDelleCondotte() As Double
    On Error Resume Next
    Dim D_a As Double
    Dim D_b As Double
    Dim Uc As Double
    Dim U_a As Double
    Dim U_b As Double


    Dim Dint As Double = CDbl(txtDint.Text)

    Select Case Dint
      ' Select Case takes the first matching arm, so a shared bound such as 0.461 falls in the
      ' earlier range; both rows give the same value there.
      Case Is < 0.376
        Return 0.14
      Case 0.376 To 0.461
        D_a = 0.376 : U_a = 0.14
        D_b = 0.461 : U_b = 0.21
      Case 0.461 To 0.532
        D_a = 0.461 : U_a = 0.21
        D_b = 0.532 : U_b = 0.27
      Case 0.532 To 0.651
        D_a = 0.532 : U_a = 0.27
        D_b = 0.651 : U_b = 0.4
      Case 0.651 To 0.752
        D_a = 0.651 : U_a = 0.4
        D_b = 0.752 : U_b = 0.53
      Case 0.752 To 0.841
        D_a = 0.752 : U_a = 0.53
        D_b = 0.841 : U_b = 0.66
      Case 0.841 To 0.921
        D_a = 0.841 : U_a = 0.66
        D_b = 0.921 : U_b = 0.79
      Case 0.921 To 0.995
        D_a = 0.921 : U_a = 0.79
        D_b = 0.995 : U_b = 0.92
      Case 0.995 To 1.064
        D_a = 0.995 : U_a = 0.92
        D_b = 1.064 : U_b = 1.04
      Case 1.064 To 1.128
        D_a = 1.064 : U_a = 1.04
        D_b = 1.128 : U_b = 1.17
      Case 1.128 To 1.189
        D_a = 1.128 : U_a = 1.17
        D_b = 1.189 : U_b = 1.3
      Case 1.189 To 1.303
        D_a = 1.189 : U_a = 1.3
        D_b = 1.303 : U_b = 1.56
      Case 1.303 To 1.407
        D_a = 1.303 : U_a = 1.56
        D_b = 1.407 : U_b = 1.81
      Case Is > 1.407
        Return 1.81
    End Select
    Uc = (U_b - U_a) * (Dint - D_a) / (D_b - D_a) + U_a
    If Strumenti.Programma.isNumero(Uc) = False Then Uc = 0
    Return Uc
  End Function
  ''' <summary>
  ''' Only rectangular ducts derive the inner diameter, as the equivalent diameter
  ''' 1.3·(b·h)^0.625/(b+h)^0.25. Example: b 0.4 and h 0.2 give 1.3·0.2063/0.8801 = 0.30470. Writing
  ''' txtDint also fires its TextChanged handler, which recomputes De and U.
  ''' </summary>
  Private Sub Calcola_Dint()
    On Error Resume Next
    If cmbCondotta.SelectedIndex = 0 Then 'rettangolare
      Dim Dr As Double
      Dim b As Double = CDbl(txtBase.Text)
      Dim h As Double = CDbl(txtAltezza.Text)

      Dr = 1.3 * (((b * h) ^ 0.625) / ((b + h) ^ 0.25)) 'm
      If Strumenti.Programma.isNumero(Dr) = False Then Dr = 0
      txtDint.Text = Format(Dr, "#,##0.00000")
      Calcola_U()
    End If
  End Sub

  ''' <summary>
  ''' For a rectangular duct, twice the thickness is added to both base and height before the same
  ''' equivalent-diameter formula is applied. A circular duct adds twice the thickness to the inner
  ''' diameter, for example 0.30 + 2·0.02 = 0.340. The label's TextChanged handler then recomputes
  ''' U.
  ''' </summary>
  Private Sub Calcola_De()
    On Error Resume Next
    Dim Deq As Double

    If cmbCondotta.SelectedIndex = 0 Then 'rettangolare
      Dim b As Double = CDbl(txtBase.Text) + 2 * CDbl(txtSpessore.Text)
      Dim h As Double = CDbl(txtAltezza.Text) + 2 * CDbl(txtSpessore.Text)

      Deq = 1.3 * (((b * h) ^ 0.625) / ((b + h) ^ 0.25)) 'm
    Else
      Deq = CDbl(txtDint.Text) + 2 * CDbl(txtSpessore.Text)
    End If
    If Strumenti.Programma.isNumero(Deq) = False Then Deq = 0
    lblDe.Text = Format(Deq, "#,##0.000")
  End Sub

  ''' <summary>
  ''' Base and height feed both the derived inner diameter and the outer diameter, so each change
  ''' recomputes both.
  ''' </summary>
  Private Sub txtBase_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBase.TextChanged
    On Error Resume Next
    pModificato = True
    Calcola_Dint()
    Calcola_De()
  End Sub

  Private Sub txtAltezza_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltezza.TextChanged
    On Error Resume Next
    pModificato = True
    Calcola_Dint()
    Calcola_De()
  End Sub

  ''' <summary>
  ''' Thickness affects only the outer diameter; U follows through the label's change handler.
  ''' </summary>
  Private Sub txtSpessore_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpessore.TextChanged
    pModificato = True
    Calcola_De()
  End Sub

  Private Sub cmbTipologiaCondotta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipologiaCondotta.SelectedIndexChanged
    pModificato = True
  End Sub

  ''' <summary>
  ''' A U typed by hand stays until an input it depends on changes and Calcola_U overwrites it.
  ''' </summary>
  Private Sub txtU_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtU.TextChanged
    pModificato = True

  End Sub

  ''' <summary>
  ''' A rectangular duct gets a read-only inner diameter derived from base and height, and the
  ''' derive box is unchecked so that q and v stop overwriting it. A circular duct makes the
  ''' diameter editable and offers derivation only in analytic mode. Both cases then refresh De and
  ''' the picture.
  ''' </summary>
  Private Sub cmbCondotta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCondotta.SelectedIndexChanged
    On Error Resume Next
    pModificato = True
    If cmbCondotta.SelectedIndex = 0 Then 'rettangolare
      Me.txtDint.ReadOnly = True
      Me.PanelRicavaDint.Visible = False
      chkRicavaDint.Checked = False
      Me.PanelCondottaRettangolare_base_altezza.Visible = True
      Me.PanelCondottaRettangolare_base_altezza.BringToFront()
      Calcola_Dint()
    ElseIf cmbCondotta.SelectedIndex = 1 Then 'circolare.
      'sono una condotta circolare. Procedo ad impostare i controlli
      Me.txtDint.ReadOnly = False
      Me.PanelRicavaDint.Visible = Not boolDistribuzioneSemplificata
      Me.PanelRicavaDint.BringToFront()
      Me.PanelCondottaRettangolare_base_altezza.Visible = False
    End If
    Calcola_De()
    CaricaImmagine()
  End Sub

  Private Sub cmbTipologiaCanalePrimario_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipologiaCanalePrimario.SelectedIndexChanged
    On Error Resume Next
    pModificato = True
    VisualizzaTabPrimario()
  End Sub

  Private Sub cmbIsolamento_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIsolamento.SelectedIndexChanged
    On Error Resume Next
    pModificato = True
    ' Index 0 describes the insulation layer; index 1 describes the duct wall itself.
    If cmbIsolamento.SelectedIndex = 0 Then
      lblSpessore.Text = "Spessore isolante"
      lblLambdaD.Text = "Conduttività materiale isolante"
    ElseIf cmbIsolamento.SelectedIndex = 1 Then
      lblSpessore.Text = "Spessore della conduttura"
      lblLambdaD.Text = "Conduttività materiale del canale"
    End If
    CaricaImmagine()

  End Sub

  ''' <summary>
  ''' Any change of De, whether computed or loaded, refreshes U.
  ''' </summary>
  Private Sub lblDe_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDe.TextChanged
    Calcola_U()
  End Sub

  ''' <summary>
  ''' For a logically connected duct the user only gets an information message; the form still
  ''' opens.
  ''' </summary>
  Private Sub frm_TuboAria_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    On Error Resume Next
    If Not (tuboARIA Is Nothing) Then
      If tuboARIA.ConnessioneLogica Then
        MsgBox(My.Resources.Questa_tubazione_non_è_modific, MsgBoxStyle.Information, My.Resources.Attenzione)
      End If
    End If
  End Sub
End Class
