' Edits one municipality ("comune") record and the climate data that go with it. The constructor
' loads the record from the report database and the diagnosi from the current project, then sets
' up the input controls and the tabs. Mostra copies the record into the controls.
' ReadCampiFromControllo copies the controls back and also saves the tailored monthly data to the
' diagnosi and the hourly engine to its file. Registra writes the record to the report database,
' and also to the program archive when the archive has no municipality of that name. The form's
' state is shared by these methods: comune, diagnosi, MotoreOrario, the database names and the
' change listener.
Imports RensaTra.Controlli
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Strumenti

Namespace Comune
Partial Public Class frm_Comune
  Inherits RensaTra.LogicalForm


#Region " Variabili private "

  Private WithEvents CtrMotoreOrario_DatiClimatici2 As MotoreOrario.ctrMotoreOrario_DatiClimatici
  ''' <summary>
  ''' Standard monthly climate data: WriteCampiToControllo loads them from comune and
  ''' ReadCampiFromControllo registers them back into comune.
  ''' </summary>
  Private WithEvents CtrComune_DatiClimatici1 As ctrDatiClimaticiMensili
  ''' <summary>
  ''' Tailored monthly data, registered into the diagnosi rather than into comune;
  ''' ReadCampiFromControllo handles it only when it is not Nothing.
  ''' </summary>
  Private WithEvents CtrComune_DatiClimatici2 As ctrDatiClimaticiMensili

  ''' <summary>
  ''' Watches three panels for user edits; it is suspended while the code fills the controls, so
  ''' those assignments do not count as changes, and reset after a successful save.
  ''' </summary>
  Private WithEvents dataListener As DataChangeListener

  ''' <summary>
  ''' Can be Nothing; every read or save of it in this file checks for that first.
  ''' </summary>
  Public Property MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016

  Private WithEvents WorkerOrario As System.ComponentModel.BackgroundWorker

#End Region

#Region " Proprieta' e variabili private "

  Private foldertemp As String = ""
  Private nomeDB As String = ""
  Private nomeDB_Archivio As String = ""

  ''' <summary>
  ''' Copied from comune.Calcolato_2013 when the record is shown, and written back unchanged when it
  ''' is read.
  ''' </summary>
  Private p_DatiClimaticiPresenti_2013 As Boolean = False
  ''' <summary>
  ''' Set together with p_ZonaGeo_UltimoCalcolo, and only when the loaded record has computed
  ''' climate data.
  ''' </summary>
  Private p_Stazione_UltimoCalcolo As String = ""

  Private p_ZonaGeo_UltimoCalcolo As String = ""
  Private p_RicalcolaMotoreOrario As Boolean = True
  Private p_DatiOrariImportati As Boolean = False

  ''' <summary>
  ''' True when the Italy box is ticked or the typed nation starts with "ital" in any case, so
  ''' "Italia" and "ITALY" both count.
  ''' </summary>
  Private ReadOnly Property IsItaliano() As Boolean
    Get
      Return chkItalia.Checked OrElse txtNazione.Text.ToLower.StartsWith("ital")
    End Get
  End Property
  Private ReadOnly Property IsLombardia() As Boolean
    Get
      ' Lombardy only counts for an Italian municipality; the same region id on a foreign record
      ' gives False.
      Return (IsItaliano = True AndAlso cmbRegione.SelectedValue = Archivi.Elementi.Comune.E_ID_REGIONE.LOMBARDIA)
    End Get
  End Property


  Private ReadOnly Property XML_DatiClimaticiStandard As String
    Get
      Return ClGlobal.File_ClimaMotoreH
    End Get
  End Property
  ''' <summary>
  ''' Path of the tailored hourly file; ReadCampiFromControllo deletes it when tailored hourly data
  ''' are switched off.
  ''' </summary>
  Private ReadOnly Property XML_DatiClimaticiTailored As String
    Get
      Return ClGlobal.File_ClimaTailoredMotoreH
    End Get
  End Property

#End Region
#Region " Metodi New "
#Region " Metodi New/Load "

  Public Sub New(ByVal _NomeComune As String)

    ' With Resume Next, a failing step is skipped and construction goes on; loading comune and
    ' diagnosi is excluded, so a failure there is raised to the caller.
    On Error Resume Next

    InitializeComponent()

    foldertemp = ClGlobal.folderTemp
    progettoCorrente = ClGlobal.prog

    ' Must run before RetrieveFromDb, because the load reads from nomeDB.
    Setta_nomeDB()

    On Error GoTo 0
    comune = New Archivi.Elementi.Comune
    comune.RetrieveFromDb(_NomeComune, nomeDB, Nothing)

    diagnosi = New DIAGNOSI.clDiagnosi
    diagnosi.Inizializza(progettoCorrente)
    diagnosi.Carica(GeNometDiagnosi)
    On Error Resume Next
    ' All three panels are registered and the listener is then suspended; it stays quiet until
    ' Mostra turns it back on in its Finally block.
    dataListener = New DataChangeListener
    dataListener.RegistraControllo(ExpandablePanelAnagrafica)
    dataListener.RegistraControllo(ExpandablePanelDatiProgetto)
    dataListener.RegistraControllo(ExpandablePanelDatiClimatici_Origine)
    dataListener.SospendiListener()

    ' Runs after the load because it reads comune.ID and the project flags.
    InitForm()

  End Sub

  Private Sub Setta_nomeDB()

    ' Report database in the temp folder; the archive database is the program's own and is only
    ' used by Registra.
    nomeDB = Programma.Nome_dbRelazioneCorrente(foldertemp)
    nomeDB_Archivio = Programma.Nome_db

  End Sub

  ''' <summary>
  ''' Focus goes to the nation box first; for an Italian record, or when the nation cannot be
  ''' edited, it moves on to the municipality name.
  ''' </summary>
  Public Overloads Sub Focus()

    MyBase.Focus()
    txtNazione.Focus()
    If chkItalia.Checked OrElse txtNazione.Enabled = False Then
      txtComune.Focus()
    End If


  End Sub

  Private Sub InitForm()

    On Error Resume Next

    cmdRegistra.Image = My.Resources.salva
    cmdStampa.Image = My.Resources.stampa_
    btnAggiorna.Image = My.Resources.aggiorna_24


    initExpandable(ExpandablePanelAnagrafica)
    initExpandable(ExpandablePanelDatiProgetto)
    initExpandable(ExpandablePanelDatiClimatici_Origine)
    initExpandable(ExpandablePanelMensili)
    initExpandable(ExpandablePanelOrari)


    initExpandable(ExpandablePaneldatiClimaticiMensili_Tailored)
    initExpandable(ExpandablePaneldatiClimaticiOrari_Tailored)
    ' The name is the record's own; a municipality the report does not hold yet is named here, as it is entered.
    txtComune.ReadOnly = (comune.ID > 0)
    txtComune.ButtonCustom.Visible = True
    txtComune.ButtonCustom.Image = My.Resources.localizza_16
    txtComune.ButtonCustom.Tooltip = "Visualizza il comune sulla mappa"

    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTimezone, 14, 2, -12)
    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtAltezza, 8000, 0, 0)

    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtLat_g, 90, 0, -90)
    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtLat_m, 60, 0, 0)
    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtLat_s, 60, 4, 0)

    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtLon_g, 180, 0, -180)
    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtLon_m, 60, 0, 0)
    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtLon_s, 60, 4, 0)

    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtLat, 90, 6, -90)
    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtLon, 180, 6, -180)


    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTrif, 1000, 1, -1000)
    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTMax, 1000, 1, 0)
    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtDeltaTMax, 1000, 1, 0)
    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtVelocitaVento, 1000, 2, 0)

    tipStazioneProvincia.SetMsgTip(Programma.File_Tooltip, "000210_Dati_climatici_CENED", Programma.Folder_ImmaginiHelp)

    CaricaCombo()

    DatiClimatici_CreaControlli(False, False)

    ProgressOrari.Size = New System.Drawing.Size(200, 200)
    ProgressOrari.ProgressColor = CostantiColori.VERDE_BRILLANTE
    ProgressOrari.ProgressBarType = DevComponents.DotNetBar.eCircularProgressType.Dot
    ProgressOrari.AnimationSpeed = 80
    ProgressOrari.Value = 100
    ProgressOrari.IsRunning = False
    tblOrari.Visible = False

    ' A certification-only project loses all three climate tabs. Otherwise, the hourly tabs need
    ' the dynamic-engine licence, the tailored hourly tab also needs a dynamic project, and the
    ' tailored tabs need the diagnosi licence. The Contains checks keep the tailored hourly tab
    ' from being removed a second time.
    If progettoCorrente.SoloCERTIFICAZIONE Then
      chkItalia.Enabled = False
      TabControlMAIN.TabPages.Remove(TabPageDatiClimaticiOrariStandard)
      TabControlMAIN.TabPages.Remove(TabPageDatiClimaticiTailored)
      TabControlMAIN.TabPages.Remove(TabPageDatiClimaticiOrariTailored)
    Else
      If Not Strumenti.AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) Then
        TabControlMAIN.TabPages.Remove(TabPageDatiClimaticiOrariStandard)
        TabControlMAIN.TabPages.Remove(TabPageDatiClimaticiOrariTailored)
      End If
      If Not progettoCorrente.isDinamico Then
        If TabControlMAIN.TabPages.Contains(TabPageDatiClimaticiOrariTailored) Then
          TabControlMAIN.TabPages.Remove(TabPageDatiClimaticiOrariTailored)
        End If
      End If
      If Not Strumenti.AbilitazioneCache.Cache.AbilitatoDiagnosi(True) Then
        TabControlMAIN.TabPages.Remove(TabPageDatiClimaticiTailored)
        If TabControlMAIN.TabPages.Contains(TabPageDatiClimaticiOrariTailored) Then
          TabControlMAIN.TabPages.Remove(TabPageDatiClimaticiOrariTailored)
        End If
      End If
    End If

  End Sub

  Private Sub initExpandable(controllo As DevComponents.DotNetBar.ExpandablePanel)

    ' Panels are shown fixed: no expand button, and clicking the title does nothing.
    Strumenti.RibbonControl.initExpandable(controllo, True, False, True)
    controllo.ExpandButtonVisible = False
    controllo.ExpandOnTitleClick = False

  End Sub


#End Region


#End Region 'fine sezione di New


#Region " Proprieta' affacciata sul dB "

  ''' <summary>
  ''' The Finally block turns the listener back on even when filling the controls throws.
  ''' </summary>
  Private Sub Mostra()

    Try

      dataListener.SospendiListener()

      WriteCampiToControllo()

    Finally
      dataListener.AttivaListener()
    End Try

  End Sub

  Private Sub WriteCampiToControllo()

    ' A field that cannot be shown is skipped, and the fields after it are still shown.
    On Error Resume Next

    ' Derived from the stored nation, so a record saved as "Italia" reopens with the Italy box
    ' ticked.
    chkItalia.Checked = comune.Nazione.ToLower.StartsWith("ital")
    txtNazione.Text = comune.Nazione

    txtTimezone.Value = comune.TimeZone
    txtComune.Text = comune.Nome
    cmbRegione.SelectedValue = CInt(comune.IDRegione)
    ' The province list is reloaded for the record's region before a province is selected, so the
    ' province value can be found in the combo.
    CaricaComboProvince(comune.IDRegione)
    cmbProvincia.SelectedValue = comune.IDProvincia
    ' The same box holds the Istat code for an Italian record and the WMO code for a foreign one.
    txtIstat.Text = IIf(comune.Italiano, comune.Istat, comune.WMO)
    txtCatCatastale.Text = comune.CategoriaCatastale
    txtCAP.Text = comune.CAP
    cmbZonaGeo.Text = comune.ZonaGeografica
    txtAltezza.Value = comune.Altezza

    ' Coordinate format comes from the general options; ReadCampiFromControllo saves the current
    ' choice back into them.
    cmbCoord.SelectedIndex = IIf(Programma.opzioniGenerali.Comune.CoordinateSessagesimali, 0, 1)
    txtLat_g.Value = comune.LatitudineG
    txtLat_m.Value = comune.LatitudineM
    txtLat_s.Value = comune.LatitudineS

    txtLon_g.Value = comune.LongitudineG
    txtLon_m.Value = comune.LongitudineM
    txtLon_s.Value = comune.LongitudineS

    txtLat.Value = comune.Latitudine_sessagesimale
    txtLon.Value = comune.Longitudine_sessagesimale

    txtTrif.Value = comune.TRif
    txtTMax.Value = comune.TMax_Estiva_2013
    txtDeltaTMax.Value = comune.DeltaTMax_2013
    txtVelocitaVento.Value = comune.Velvento_2013
    cmbDirezioneVento.SelectedValue = CInt(comune.DirVento_2013)
    cmbZonaVento.SelectedIndex = comune.ZonaVento_2013
    cmbZonaClimatica.SelectedValue = comune.ZonaClimatica_INDICE
    txtGradiGiorno.Value = comune.GradiGiorno

    ' The combo shows the province station when province data are used, otherwise the
    ' municipality's own station.
    If comune.DatiClimaticiProvincia = False Then
      cmbStazione.SelectedValue = comune.IDStazione
    Else
      cmbStazione.SelectedValue = comune.IDStazioneProvincia
    End If
    chkStazioneProvincia.Checked = comune.DatiClimaticiProvincia


    CtrComune_DatiClimatici1.New_Load(comune)

    chkTailoredMensili.Checked = diagnosi.ModificaDatiClimatici
    If Me.MotoreOrario IsNot Nothing Then
      chkTailoredOrario.Checked = Me.MotoreOrario.ModificaDatiClimatici
    End If


    p_DatiClimaticiPresenti_2013 = comune.Calcolato_2013
    If comune.Calcolato_2013 Then
      p_Stazione_UltimoCalcolo = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(comune.Stazione.Nome)
      p_ZonaGeo_UltimoCalcolo = comune.ZonaGeografica
    End If

    ' Runs after the fields are filled, because IsItaliano and IsLombardia read chkItalia,
    ' txtNazione and cmbRegione.
    AbilitazioneStraniero(IsItaliano, IsLombardia)

    ' Controllo se le caratteristiche sono state dinamicamente modificate
    SeNonPresenti_RicalcolaDatiClimatici_Silente()

  End Sub


  Private Sub ReadCampiFromControllo()

    ' The name is normalised before storing: checked by controlloStringaDaRegistrare, then passed
    ' through ToUpperFirstLetter.
    Dim nomecomune As String = ControlliStringhe.ToUpperFirstLetter(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text.Trim, False))
    comune.Nome = nomecomune

    ' An Italian record always gets nation "Italia" and time zone 1. A foreign one keeps the typed
    ' nation and time zone, region NonAssegnata and province 111.
    If IsItaliano Then
      comune.Nazione = "Italia"
      comune.TimeZone = 1
      comune.IDRegione = CType(cmbRegione.SelectedValue, Archivi.Elementi.Comune.E_ID_REGIONE)
      comune.IDProvincia = CInt(cmbProvincia.SelectedValue)
    Else
      comune.Nazione = ControlliStringhe.ToUpperFirstLetter(ControlliStringhe.controlloStringaDaRegistrare(txtNazione.Text, False))
      comune.TimeZone = txtTimezone.Value
      comune.IDRegione = CInt(Archivi.Elementi.Comune.E_ID_REGIONE.NonAssegnata)
      comune.IDProvincia = 111
    End If

    comune.Istat = txtIstat.Text

    ' For a foreign record the code box is the WMO code: a non-numeric entry such as "ABC" becomes
    ' "1", and the same value goes to both Istat and WMO.
    If Not IsItaliano Then
      If Not IsNumeric(comune.Istat) Then
        comune.Istat = "1"
      End If
      comune.WMO = comune.Istat

    End If

    comune.CategoriaCatastale = txtCatCatastale.Text
    comune.CAP = txtCAP.Text

    comune.ZonaGeografica = cmbZonaGeo.Text
    comune.Altezza = txtAltezza.Value

    ' The coordinate format option is saved to the options on every read, not only when the record
    ' is saved.
    Strumenti.Programma.opzioniGenerali.Comune.CoordinateSessagesimali = (cmbCoord.SelectedIndex = 0)
    Strumenti.OpzioniNew.Salva()
    comune.LatitudineG = txtLat_g.Value
    comune.LatitudineM = txtLat_m.Value
    comune.LatitudineS = txtLat_s.Value

    comune.LongitudineG = txtLon_g.Value
    comune.LongitudineM = txtLon_m.Value
    comune.LongitudineS = txtLon_s.Value

    comune.TRif = txtTrif.Value
    comune.TMax_Estiva_2013 = txtTMax.Value
    comune.DeltaTMax_2013 = txtDeltaTMax.Value
    comune.Velvento_2013 = txtVelocitaVento.Value
    comune.DirVento_2013 = CInt(cmbDirezioneVento.SelectedValue)
    comune.ZonaVento_2013 = cmbZonaVento.SelectedIndex

    ' A foreign record gets zone index 0, station 1 and no province data, whatever the combos
    ' show.
    If IsItaliano Then
      comune.ZonaClimatica_INDICE = CInt(cmbZonaClimatica.SelectedValue)
      comune.IDStazione = CInt(cmbStazione.SelectedValue)
      comune.DatiClimaticiProvincia = chkStazioneProvincia.Checked
    Else
      comune.ZonaClimatica_INDICE = 0
      comune.IDStazione = 1
      comune.DatiClimaticiProvincia = False
    End If

    ' Period bounds are the label's text joined by "/" to the current year.
    comune.DataInizio = lblDal.Text & "/" & Now.Year
    comune.DataFine = lblAl.Text & "/" & Now.Year

    ' The day count is kept in the label's Tag, so the Tag must hold a number for CInt.
    comune.N_GG_Riscaldamento = CInt(lblPeriodoDiRiscaldamento.Tag)
    comune.GradiGiorno = txtGradiGiorno.Value

    CtrComune_DatiClimatici1.Registra(comune)
    ' When tailored monthly data are off, they are first reset to the standard values. The flag
    ' and the control's data then go into the diagnosi, which is saved and aligned in the temp
    ' folder.
    If CtrComune_DatiClimatici2 IsNot Nothing Then
      If chkTailoredMensili.Checked = False Then
        DatiClimaticiTailored_ResettaStandard(False, True)
      End If
      diagnosi.ModificaDatiClimatici = chkTailoredMensili.Checked
      CtrComune_DatiClimatici2.Registra(diagnosi)
      diagnosi.Salva(GeNometDiagnosi)
      clDiagnosi.AllineaDatiClimatici(diagnosi, foldertemp)
    End If

    ' When tailored hourly data are off, they are reset to standard and the tailored XML file is
    ' removed.
    If CtrMotoreOrario_DatiClimatici2 IsNot Nothing Then
      Me.MotoreOrario.ModificaDatiClimatici = chkTailoredOrario.Checked
      If chkTailoredOrario.Checked = False Then
        DatiClimaticiTailored_ResettaStandard(True, False)
        If IO.File.Exists(XML_DatiClimaticiTailored) Then
          IO.File.Delete(XML_DatiClimaticiTailored)
        End If
      End If
    End If


    ' Restores the computed-data flag saved when the record was shown.
    comune.Calcolato_2013 = p_DatiClimaticiPresenti_2013
    If Me.MotoreOrario IsNot Nothing Then
      Me.MotoreOrario.Salva(ClGlobal.File_MotoreH)
    End If

  End Sub

#End Region 'Proprieta' affacciate sul dB 


#Region "Abilitazione variabili"

  ''' <summary>
  ''' A foreign municipality hides the Italy-only controls: region, CAP, cadastral category,
  ''' geographic and wind zone, and the climate-origin panel. It also resets region and province to
  ''' their first entry. The province-station option is shown only for Lombardy.
  ''' </summary>
  Private Sub AbilitazioneStraniero(ByVal italiano As Boolean, ByVal lombardia As Boolean)

    On Error Resume Next

    'abilita/disabilita fusorario
    lblTimezone.Visible = Not italiano
    txtTimezone.Visible = Not italiano
    If italiano Then txtTimezone.Value = 1


    'Abilita/disabilita selezione provincia
    pnlRegione.Visible = italiano
    If Not italiano Then cmbRegione.SelectedIndex = 0
    If Not italiano Then cmbProvincia.SelectedIndex = 0

    'Abilita/disabilita codice ISTAT
    lblIstat.Text = IIf(italiano, "Istat", "WMO")
    txtIstat.IsRequired = italiano

    'Abilita/disabilita CAP
    lblCAP.Visible = italiano
    txtCAP.Visible = italiano
    txtCAP.IsRequired = italiano

    'Abilita/disabilita categoria catastale
    lblCatCatastale.Visible = italiano
    txtCatCatastale.Visible = italiano

    'abilita/disabilita zona vento
    pnlZonaGeo.Visible = italiano
    btnZonaVento.Visible = italiano

    'abilita/disabilita dati climatici
    ExpandablePanelDatiClimatici_Origine.Visible = italiano

    ' The station combo is locked only for Lombardy with province data ticked; in every other case
    ' it can be changed.
    cmbStazione.Enabled = (chkStazioneProvincia.Checked = False) OrElse (lombardia = False)
    chkStazioneProvincia.Visible = lombardia
    tipStazioneProvincia.Visible = lombardia


  End Sub

#End Region

#Region "registrazione"

  ''' <summary>
  ''' Errors are logged and not raised again. The listener is then not reset, so the form still
  ''' counts as changed.
  ''' </summary>
  Private Sub Registra()

    Windows.Forms.Cursor.Current = Cursors.WaitCursor
    Try

      ReadCampiFromControllo()

      comune.WriteOnDB(nomeDB, Nothing, False)

      ' The general data choose the municipality from the program's archive (and copy it into the report from there):
      ' one the archive lacks is written there too, as a new record.
      Dim inArchivio As New Archivi.Elementi.Comune
      ' The archive is searched by name only. The ID is set to 0 so the archive copy is written as
      ' a new record, and the report's ID is put back afterwards so comune still refers to the
      ' report's row.
      If Not inArchivio.RetrieveFromDb(comune.Nome, nomeDB_Archivio, Nothing) Then
        Dim idRelazione As Integer = comune.ID
        comune.ID = 0
        comune.WriteOnDB(nomeDB_Archivio, Nothing, False)
        comune.ID = idRelazione
      End If

      ' Reached only after both writes succeed.
      dataListener.ResetListener()

    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
    Finally
      Windows.Forms.Cursor.Current = Cursors.Default
    End Try


  End Sub

#End Region


End Class
End Namespace
