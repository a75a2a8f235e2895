' Edits the climate-data side of a municipality record. It fills the lookup combos and recomputes
' the monthly values from the selected station and geographic zone whenever either changes. It
' also prepares the hourly data, which comes from an imported file, from a background calculation
' for Italian municipalities, or from a file import that is prompted for foreign ones. The fields
' p_Stazione_UltimoCalcolo, p_ZonaGeo_UltimoCalcolo and p_DatiClimaticiPresenti_2013 remember the
' last monthly calculation. p_RicalcolaMotoreOrario flags that the hourly data is stale, and
' p_DatiCalcoloOrario is the snapshot that PreparaComuneOrario must build before the hourly data
' is computed or shown. Change handlers do nothing while dataListener is suspended, so loading a
' record triggers no recalculation.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace Comune
    Partial Public Class UcEditComune
        Inherits RensaTra.SearchAndEdit.EditControlBase

#Region "Motore Orario"

#Region "Dati Climatici"
        ''' <summary>
        ''' Lazily creates either the hourly control in ExpandablePanelOrari or the monthly control
        ''' in ExpandablePanelMensili. The Is Nothing checks make repeated calls no-ops, so each
        ''' panel holds at most one instance. Code that touches CtrMotoreOrario_DatiClimatici1 must
        ''' call this with True first, as ControllaERicalcolaOrario does.
        ''' </summary>
        Private Sub DatiClimatici_CreaControlli(orario As Boolean)

            If orario Then
                If CtrMotoreOrario_DatiClimatici1 Is Nothing Then
                    CtrMotoreOrario_DatiClimatici1 = New ArchiviUI.MotoreOrario.ctrMotoreOrario_DatiClimatici()
                    CtrMotoreOrario_DatiClimatici1.Dock = DockStyle.Fill
                    ExpandablePanelOrari.Controls.Add(CtrMotoreOrario_DatiClimatici1)
                    CtrMotoreOrario_DatiClimatici1.Tailored = False
                End If
            Else
                If CtrComune_DatiClimatici1 Is Nothing Then
                    CtrComune_DatiClimatici1 = New ctrDatiClimaticiMensili()
                    CtrComune_DatiClimatici1.Dock = DockStyle.Fill
                    ExpandablePanelMensili.Controls.Add(CtrComune_DatiClimatici1)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Locks or unlocks every climate field together. The climatic-zone combo stays disabled
        ''' for non-Italian municipalities even when unlocked. If the monthly control has not been
        ''' created yet, the last assignment fails and On Error Resume Next skips it.
        ''' </summary>
        Private Sub DatiClimaticiReadOnly(bloccati As Boolean)
            On Error Resume Next

            cmbZonaClimatica.Enabled = Not bloccati AndAlso IsItaliano
            txtGradiGiorno.ReadOnly = bloccati
            txtTrif.ReadOnly = bloccati
            btnZonaVento.Enabled = Not bloccati
            cmbZonaVento.Enabled = Not bloccati
            txtVelocitaVento.ReadOnly = bloccati
            cmbDirezioneVento.Enabled = Not bloccati
            txtTMax.ReadOnly = bloccati
            txtDeltaTMax.ReadOnly = bloccati

            CtrComune_DatiClimatici1.ReadOnly = bloccati
        End Sub

#Region "UNI 10349-2016"
        ''' <summary>
        ''' Recalculates the monthly values only when the station or zone differs from the one used
        ''' last time. If values already exist, the user must confirm the overwrite. Answering No
        ''' switches to the first tab and puts the previous station and zone back. The handlers
        ''' fired by that restore then find no difference, so no second prompt appears.
        ''' </summary>
        Private Sub ControllaERicalcolaValori_2013()
            On Error Resume Next

            ' Both a station and a geographic zone are inputs of the calculation, so nothing is
            ' compared or computed until both are set.
            If cmbStazione.Text = "" Or cmbZonaGeo.SelectedIndex = -1 Then Exit Sub

            Dim ricalcola As Boolean = False

            ' The station text is normalised with the same call used when storing it after a
            ' calculation, so equal stations compare equal.
            If p_Stazione_UltimoCalcolo <> ControlliStringhe.controlloStringaDaRegistrare(Trim(cmbStazione.Text), False) Then ricalcola = True
            If p_ZonaGeo_UltimoCalcolo <> cmbZonaGeo.Text Then ricalcola = True

            If ricalcola Then
                If p_DatiClimaticiPresenti_2013 Then
                    If MsgBox(My.Resources.Resources.I_valori_attuali_dei_dati_clim, vbQuestion + vbYesNo, "TERMOLOG") = vbNo Then
                        TabControlMAIN.SelectedIndex = 0
                        ' The stored name is in the registered form, so it is converted back to
                        ' display form before being put into the combo.
                        cmbStazione.Text = ControlliStringhe.controlloStringaDaVisualizzare(Trim(p_Stazione_UltimoCalcolo))
                        cmbZonaGeo.Text = p_ZonaGeo_UltimoCalcolo
                        Exit Sub
                    End If
                End If

                CalcolaDatiClimatici_2013()
            End If
        End Sub

        ''' <summary>
        ''' Fills in monthly values without any prompt, and only when none have been calculated yet,
        ''' so existing values are never overwritten from here.
        ''' </summary>
        Public Sub SeNonPresenti_RicalcolaDatiClimatici_Silente()
            On Error Resume Next

            If p_DatiClimaticiPresenti_2013 Then Exit Sub

            CalcolaDatiClimatici_2013()

        End Sub

        ''' <summary>
        ''' Loads the selected station and derives the municipality's values from it. Wind speed is
        ''' rescaled from the station's wind zone to the selected one, and summer TMax is corrected
        ''' for altitude. The full monthly tables go into a temporary Comune, which is loaded into
        ''' the monthly control. Finally the station and zone are recorded as the inputs of this
        ''' calculation.
        ''' </summary>
        Private Sub CalcolaDatiClimatici_2013()
            On Error Resume Next

            Dim idStazione As Integer = CInt(cmbStazione.SelectedValue)
            ' CInt of a missing SelectedValue gives 0, so with no station selected the method
            ' leaves before changing any state.
            If idStazione <= 0 Then Exit Sub

            Dim myStazione As New Stazione
            myStazione.RetrieveFromDbSqlCE(idStazione)

            txtVelocitaVento.Value = TERMOLOG.Archivi.Elementi.Comune.Calcola_VelVento_DaComuneDiPartenza(myStazione.ZonaVento, cmbZonaVento.SelectedIndex, myStazione.VelVento)

            Dim myLatitudine As Single = TERMOLOG.Archivi.Elementi.Comune.calcola_Latitudine_sessagesimale(CDbl(txtLat_g.Value), CDbl(txtLat_m.Value))
            ' Altitude correction: for a station TMax of 30, a station altitude of 100 m, a
            ' municipality altitude of 400 m and a zone gradient G, the result is 30 - 300 * G, so
            ' higher municipalities get a lower TMax for a positive G.
            txtTMax.Value = myStazione.TMax_Estiva - (CInt(txtAltezza.Value) - myStazione.Altezza) * (TERMOLOG.Archivi.Elementi.Comune.Calcola_GradienteTemperatura(cmbZonaGeo.Text))

            txtDeltaTMax.Value = myStazione.DeltaTMax

            ' Only the ID is copied from the edited record. The monthly results land in this
            ' temporary object, and the edited comune is not modified here; the values reach the
            ' screen only through New_Load.
            Dim MioComune As New TERMOLOG.Archivi.Elementi.Comune
            MioComune.ID = comune.ID
            TERMOLOG.Archivi.Elementi.Comune.Calcola_DatiClimatici_2013(myStazione, MioComune, CInt(txtAltezza.Value), TERMOLOG.Archivi.Elementi.Comune.Calcola_GradienteTemperatura(cmbZonaGeo.Text))
            CtrComune_DatiClimatici1.New_Load(MioComune)
            MioComune = Nothing

            myStazione = Nothing

            ' These three assignments form the baseline that ControllaERicalcolaValori_2013 and
            ' SeNonPresenti_RicalcolaDatiClimatici_Silente test next time.
            p_DatiClimaticiPresenti_2013 = True

            p_Stazione_UltimoCalcolo = ControlliStringhe.controlloStringaDaRegistrare(Trim(cmbStazione.Text), False)
            p_ZonaGeo_UltimoCalcolo = cmbZonaGeo.Text

        End Sub
#End Region

        ''' <summary>
        ''' Ensures the hourly control exists and snapshots the form, then picks a source. Data
        ''' imported from a file is shown directly. An Italian municipality is recomputed in the
        ''' background only when flagged, otherwise its current data is shown. Any other
        ''' municipality gets an empty climate and the file-import flow.
        ''' </summary>
        Private Sub ControllaERicalcolaOrario()
            On Error Resume Next

            DatiClimatici_CreaControlli(True)

            PreparaComuneOrario()

            If comune.DatiClimaticiOrariDaFile AndAlso comune.DatiClimaticiOrari IsNot Nothing Then
                CtrMotoreOrario_DatiClimatici1.DatiClimaticiImportati = True
                ' The motor receives its own array instance, a shallow copy, so replacing its
                ' entries leaves the comune's stored array unchanged.
                MotoreOrario.climate = CType(comune.DatiClimaticiOrari.Clone, EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate())
                MostraDatiOrari()
            ElseIf IsItaliano Then
                If p_RicalcolaMotoreOrario Then
                    CalcolatiDatiOrari()
                Else
                    MostraDatiOrari()
                End If
            Else
                MotoreOrario.climate = Nothing
                MostraDatiOrari()
                ' Foreign municipalities cannot be computed from a station, so the user is sent
                ' straight to importing a climate file after the empty data is shown.
                CtrMotoreOrario_DatiClimatici1.ImportaDaFile()
            End If

        End Sub

        ''' <summary>
        ''' Builds the snapshot that the hourly calculation and the hourly control read, so they do
        ''' not depend on the form's controls. It is cleared first, so that if building it raises
        ''' and the error is skipped, no stale snapshot from a previous municipality survives.
        ''' </summary>
        Private Sub PreparaComuneOrario()
            On Error Resume Next

            p_DatiCalcoloOrario = Nothing

            Dim idStazione As Integer = CInt(cmbStazione.SelectedValue)
            Dim myStazione As New Stazione
            myStazione.RetrieveFromDbSqlCE(idStazione)

            ' Latitude and longitude are combined from their degree, minute and second fields. For
            ' Italian municipalities the time zone is fixed at 1 and txtTimezone is ignored.
            p_DatiCalcoloOrario = New ComuneCalcoloDatiOrari() With {
                .ID = comune.ID,
                .GUID = comune.GUID,
                .Nome = ControlliStringhe.ToUpperFirstLetter(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text.Trim(), False)),
                .Italiano = Me.IsItaliano,
                .Latitudine = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLat_g.Value), CInt(txtLat_m.Value), CDbl(txtLat_s.Value)),
                .Longitudine = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLon_g.Value), CInt(txtLon_m.Value), CDbl(txtLon_s.Value)),
                .Altezza = CInt(txtAltezza.Value),
                .ZonaGeografica = cmbZonaGeo.Text,
                .StazioneProvincia = myStazione.Provincia,
                .StazioneAltezza = myStazione.Altezza,
                .TimeZone = CDbl(IIf(IsItaliano, 1, CDbl(txtTimezone.Value)))
            }

        End Sub

        ''' <summary>
        ''' Starts the hourly calculation on a BackgroundWorker, created once with cancellation
        ''' enabled. CancelAsync only signals a running job and does not wait for it to stop. The
        ''' hourly control is hidden and the progress table shown; MostraDatiOrari reverses both.
        ''' </summary>
        Private Sub CalcolatiDatiOrari()
            On Error Resume Next

            If WorkerOrario Is Nothing Then
                WorkerOrario = New System.ComponentModel.BackgroundWorker
                WorkerOrario.WorkerSupportsCancellation = True
            End If
            If WorkerOrario.IsBusy Then WorkerOrario.CancelAsync()

            ' While recomputing, the data is marked as not imported and the control as not ready,
            ' so it is not treated as usable until it is shown again.
            CtrMotoreOrario_DatiClimatici1.DatiClimaticiImportati = False
            CtrMotoreOrario_DatiClimatici1.Ready = False

            CtrMotoreOrario_DatiClimatici1.Visible = False 'è meglio farlo sparire per ottimizzazione layout
            tblOrari.Visible = True

            ProgressOrari.IsRunning = True

            WorkerOrario.RunWorkerAsync()

        End Sub

        ''' <summary>
        ''' Clears the motor's climate, then asks the motor to compute it from the snapshot only,
        ''' reading no form control. Without a snapshot the climate stays Nothing.
        ''' </summary>
        Private Sub ImportaDatiOrari()
            On Error Resume Next

            MotoreOrario.climate = Nothing
            If p_DatiCalcoloOrario IsNot Nothing Then
                MotoreOrario.ImportaDatiDaTermolog(p_DatiCalcoloOrario.StazioneProvincia,
                                                    p_DatiCalcoloOrario.Latitudine,
                                                    p_DatiCalcoloOrario.Longitudine,
                                                    p_DatiCalcoloOrario.Altezza,
                                                    p_DatiCalcoloOrario.StazioneAltezza,
                                                    p_DatiCalcoloOrario.ZonaGeografica,
                                                    False)
            End If

        End Sub

        ''' <summary>
        ''' Stops the progress indicator and swaps the table back for the control. It then passes
        ''' the motor and snapshot to the control and reloads it. Clearing p_RicalcolaMotoreOrario
        ''' means ControllaERicalcolaOrario will show rather than recompute until a relevant field
        ''' changes again.
        ''' </summary>
        Private Sub MostraDatiOrari()
            On Error Resume Next

            ProgressOrari.IsRunning = False

            tblOrari.Visible = False
            CtrMotoreOrario_DatiClimatici1.Visible = True

            CtrMotoreOrario_DatiClimatici1.MotoreOrario = MotoreOrario
            CtrMotoreOrario_DatiClimatici1.Comune = p_DatiCalcoloOrario
            CtrMotoreOrario_DatiClimatici1.New_Load()

            p_RicalcolaMotoreOrario = False

        End Sub

        ''' <summary>
        ''' Applies an imported climate file to the record. The form is read into comune first, so
        ''' the final WriteCampiToControllo does not discard the user's unsaved edits. The hourly
        ''' data is always stored. The monthly values, name and coordinates are only replaced when
        ''' the record is not protected.
        ''' </summary>
        Private Sub ImportatiDatiOrari(nomeComuneImportato As TERMOLOG.Archivi.Elementi.Comune, tipoFile As ArchiviUI.MotoreOrario.frmImportaDatiClimaticiScelta.TIPO_IMPORTAZIONE_DATI_ORARI)
            On Error Resume Next

            ReadCampiFromControllo()

            comune.DatiClimaticiOrari = CType(nomeComuneImportato.DatiClimaticiOrari.Clone(), EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate())
            comune.DatiClimaticiOrariDaFile = True

            If Not comune.Protetto Then
                ' impopolamento vecchia tabella dati mensili
                If nomeComuneImportato.Calcolato_2013 Then
                    comune.Velvento_2013 = nomeComuneImportato.Velvento_2013
                    comune.DeltaTMax_2013 = nomeComuneImportato.DeltaTMax_2013
                    comune.TMax_Estiva_2013 = nomeComuneImportato.TMax_Estiva_2013
                    comune.TRif = nomeComuneImportato.TRif

                    ' Copies exactly 12 monthly entries into the existing arrays, so both source
                    ' and target must hold at least 12 elements.
                    Array.Copy(nomeComuneImportato.Temperatura_MediaMensile_2013, comune.Temperatura_MediaMensile_2013, 12)
                    Array.Copy(nomeComuneImportato.Irradiazione_Diretta_H_2013, comune.Irradiazione_Diretta_H_2013, 12)
                    Array.Copy(nomeComuneImportato.Irradiazione_Diffusa_H_2013, comune.Irradiazione_Diffusa_H_2013, 12)
                    Array.Copy(nomeComuneImportato.Pe_2013, comune.Pe_2013, 12)
                    Array.Copy(nomeComuneImportato.DeltaTheta_2013, comune.DeltaTheta_2013, 12)
                End If

                Dim importazioneCoordinate As Boolean = False
                If tipoFile = ArchiviUI.MotoreOrario.frmImportaDatiClimaticiScelta.TIPO_IMPORTAZIONE_DATI_ORARI.EPW Then
                    ' EPW name and coordinates are taken without asking in import mode, or when
                    ' the names match ignoring case under the current culture, so "milano" matches
                    ' "Milano". Otherwise the user is asked.
                    If ModalitaImportazioneDatiClimaticiOrari OrElse String.Equals(nomeComuneImportato.Nome, txtComune.Text, StringComparison.CurrentCultureIgnoreCase) Then
                        importazioneCoordinate = True
                    Else
                        Dim msg As String = $"Il file EPW che hai selezionato contiene i dati per il comune {nomeComuneImportato.Nome}, diverso da quello su cui stai lavorando {txtComune.Text}.{vbCrLf}Vuoi importare anche i dati politico/geografici come nome e coordinate?"
                        Using dlgConferma As New RensaTra.Controlli.LogicalMsgBox(msg, My.Resources.Resources.Si, My.Resources.Resources.No, 0)
                            ' Only an OK result counts as consent; closing the dialog any other
                            ' way keeps the current name and coordinates.
                            If dlgConferma.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then importazioneCoordinate = True
                        End Using
                    End If
                End If

                ' For file types other than EPW this stays False, so only EPW imports can replace
                ' name, coordinates, altitude, time zone, nation and WMO.
                If importazioneCoordinate Then
                    comune.Nome = nomeComuneImportato.Nome

                    comune.LatitudineG = nomeComuneImportato.LatitudineG
                    comune.LatitudineM = nomeComuneImportato.LatitudineM
                    comune.LatitudineS = nomeComuneImportato.LatitudineS

                    comune.LongitudineG = nomeComuneImportato.LongitudineG
                    comune.LongitudineM = nomeComuneImportato.LongitudineM
                    comune.LongitudineS = nomeComuneImportato.LongitudineS

                    comune.Altezza = nomeComuneImportato.Altezza
                    comune.TimeZone = nomeComuneImportato.TimeZone

                    comune.Nazione = nomeComuneImportato.Nazione
                    comune.WMO = nomeComuneImportato.WMO
                End If

                WriteCampiToControllo()
            End If

        End Sub
#End Region

#End Region

#Region "COMBO"

        ''' <summary>
        ''' Loads every lookup list. Provinces start with the Lombardia region's list until a region
        ''' is chosen. Each loader handles its own errors, so one failing list does not stop the
        ''' others.
        ''' </summary>
        Private Sub CaricaCombo()

            CaricaComboNazioni()

            CaricaComboRegioni()
            CaricaComboProvince(TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE.Lombardia)
            CaricaComboZonaGeografica()

            CaricaComboCoordinate()

            CaricaComboStazioni()
            CaricaComboZonaClimatica()
            CaricaComboZonaVento()
            CaricaComboDirezioneVento()

        End Sub

        ''' <summary>
        ''' Country names are offered as suggestions only; the text box still accepts any value.
        ''' </summary>
        Private Sub CaricaComboNazioni()
            On Error Resume Next
            Dim nazioni As New AutoCompleteStringCollection
            nazioni.AddRange(TERMOLOG.Archivi.Elementi.Comune.GetCountries.ToArray)
            txtNazione.AutoCompleteCustomSource = nazioni
            txtNazione.AutoCompleteMode = AutoCompleteMode.Suggest
            txtNazione.AutoCompleteSource = AutoCompleteSource.CustomSource
        End Sub

        ''' <summary>
        ''' Unbinds the combo before rebinding so the old table's members do not clash with the new
        ''' one. If no table comes back, the combo is left empty and unbound.
        ''' </summary>
        Private Sub CaricaComboProvince(idRegione As TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE)
            On Error Resume Next
            cmbProvincia.DataSource = Nothing
            cmbProvincia.ValueMember = ""
            cmbProvincia.DisplayMember = ""

            Dim tb As DataTable = TERMOLOG.Archivi.Elementi.Comune.GetTabellaProvince(idRegione)
            If tb Is Nothing Then Exit Sub

            cmbProvincia.DropDownStyle = ComboBoxStyle.DropDownList
            cmbProvincia.DataSource = tb
            cmbProvincia.ValueMember = "IDProvincia"
            cmbProvincia.DisplayMember = "Sigla"
        End Sub

        ''' <summary>
        ''' Same unbind-then-bind pattern as the provinces. IDRegione values are later cast to
        ''' E_ID_REGIONE, so they must match that enum.
        ''' </summary>
        Private Sub CaricaComboRegioni()
            On Error Resume Next
            cmbRegione.DataSource = Nothing
            cmbRegione.ValueMember = ""
            cmbRegione.DisplayMember = ""

            Dim tb As DataTable = ArchivioGenerale.DAComune.GetRegioni(nomeDB)
            If tb Is Nothing Then Exit Sub

            cmbRegione.DropDownStyle = ComboBoxStyle.DropDownList
            cmbRegione.DataSource = tb
            cmbRegione.ValueMember = "IDRegione"
            cmbRegione.DisplayMember = "Regione"
        End Sub

        ''' <summary>
        ''' The IDStazione value member is what CalcolaDatiClimatici_2013 and PreparaComuneOrario
        ''' read through SelectedValue to load the station.
        ''' </summary>
        Private Sub CaricaComboStazioni()
            On Error Resume Next
            cmbStazione.DataSource = Nothing
            cmbStazione.ValueMember = ""
            cmbStazione.DisplayMember = ""

            Dim tb As DataTable = ArchivioGenerale.DAStazione.GetStazioni(nomeDB)
            If tb Is Nothing Then Exit Sub

            cmbStazione.DropDownStyle = ComboBoxStyle.DropDownList
            cmbStazione.DataSource = tb
            cmbStazione.ValueMember = "IDStazione"
            cmbStazione.DisplayMember = "Stazione"
        End Sub

        Private Sub CaricaComboZonaClimatica()
            On Error Resume Next
            cmbZonaClimatica.DataSource = Nothing
            cmbZonaClimatica.ValueMember = ""
            cmbZonaClimatica.DisplayMember = ""

            Dim tb As DataTable = TERMOLOG.Archivi.Elementi.Comune.GetTabellaZonaClimatica()
            If tb Is Nothing Then Exit Sub

            cmbZonaClimatica.DropDownStyle = ComboBoxStyle.DropDownList
            cmbZonaClimatica.DataSource = tb
            cmbZonaClimatica.ValueMember = "ID"
            cmbZonaClimatica.DisplayMember = "Zona"
        End Sub

        ''' <summary>
        ''' Items are the numbers 1 to 4, so the zone equals SelectedIndex + 1. Code elsewhere
        ''' passes and receives the index, not the number.
        ''' </summary>
        Private Sub CaricaComboZonaVento()
            On Error Resume Next
            cmbZonaVento.DropDownStyle = ComboBoxStyle.DropDownList

            cmbZonaVento.Items.Clear()

            For i As Integer = 1 To 4
                cmbZonaVento.Items.Add(i)
            Next i

        End Sub

        Private Sub CaricaComboDirezioneVento()
            On Error Resume Next
            cmbDirezioneVento.DataSource = Nothing
            cmbDirezioneVento.ValueMember = ""
            cmbDirezioneVento.DisplayMember = ""

            Dim tb As DataTable = TERMOLOG.Archivi.Elementi.Comune.GetTabellaDirezioneVento()
            If tb Is Nothing Then Exit Sub

            cmbDirezioneVento.DropDownStyle = ComboBoxStyle.DropDownList
            cmbDirezioneVento.DataSource = tb
            cmbDirezioneVento.ValueMember = "ID"
            cmbDirezioneVento.DisplayMember = "Direzione"
        End Sub

        ''' <summary>
        ''' The text of these entries is what is passed to Calcola_GradienteTemperatura and stored
        ''' in p_ZonaGeo_UltimoCalcolo, so changing it affects both the calculation and the change
        ''' check.
        ''' </summary>
        Private Sub CaricaComboZonaGeografica()
            On Error Resume Next
            cmbZonaGeo.DropDownStyle = ComboBoxStyle.DropDownList

            cmbZonaGeo.Items.Add("ITALIA SETTENTRIONALE TRANSPADANA")
            cmbZonaGeo.Items.Add("ITALIA SETTENTRIONALE CISPADANA")
            cmbZonaGeo.Items.Add("ITALIA CENTRALE E MERIDIONALE")
            cmbZonaGeo.Items.Add("SICILIA")
            cmbZonaGeo.Items.Add("SARDEGNA")
            cmbZonaGeo.Items.Add("-")

        End Sub

        ''' <summary>
        ''' Index 0 means sexagesimal and 1 means decimal, matching cmbCoord_SelectedIndexChanged.
        ''' The combo starts with nothing selected.
        ''' </summary>
        Private Sub CaricaComboCoordinate()
            On Error Resume Next
            cmbCoord.DropDownStyle = ComboBoxStyle.DropDownList

            cmbCoord.Items.Add("Sessagesimali")
            cmbCoord.Items.Add("Decimali")
            cmbCoord.SelectedIndex = -1

        End Sub
#End Region

#Region "EVENTI"

        ''' <summary>
        ''' Any change reported by the listener marks the record as modified, regardless of which
        ''' control raised it.
        ''' </summary>
        Private Sub DataChanged(controllo As System.Windows.Forms.Control, modificato As Boolean) Handles dataListener.DataChanged
            MyBase.Modificato = True
        End Sub

        Private Sub CtrComune_DatiClimatici1_DataChanged(sender As Object, e As EventArgs) Handles CtrComune_DatiClimatici1.DataChanged
            MyBase.Modificato = True
        End Sub

        ''' <summary>
        ''' Shortcut keys pressed in these text boxes are passed to the base control when
        ''' IsShortcutDaGestire accepts them.
        ''' </summary>
        Private Sub TextBox_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtComune.KeyDown, txtCAP.KeyDown, txtLat.KeyDown, txtLon_g.KeyDown, txtLon_m.KeyDown, txtLat_g.KeyDown, txtLat_m.KeyDown, txtLat_s.KeyDown, txtLon_s.KeyDown, txtAltezza.KeyDown, txtLon.KeyDown, txtNazione.KeyDown, txtIstat.KeyDown, txtCatCatastale.KeyDown
            If IsShortcutDaGestire(e) Then MyBase.RaiseKeyDownShortcut(e)
        End Sub

        ''' <summary>
        ''' Maps the zone index 0 to 5 to the start and end of the heating season. For example,
        ''' index 2 gives 15 November to 31 March. With no selection all values stay 0, MonthName
        ''' rejects month 0, and the skipped errors leave both date labels unchanged.
        ''' </summary>
        Private Sub cmbZonaClimatica_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZonaClimatica.SelectedIndexChanged
            On Error Resume Next
            Dim siMese, siGiorno, seMese, seGiorno As Integer
            Select Case cmbZonaClimatica.SelectedIndex
                Case 0
                    siMese = 12
                    siGiorno = 1
                    seMese = 3
                    seGiorno = 15
                Case 1
                    siMese = 12
                    siGiorno = 1
                    seMese = 3
                    seGiorno = 31
                Case 2
                    siMese = 11
                    siGiorno = 15
                    seMese = 3
                    seGiorno = 31
                Case 3
                    siMese = 11
                    siGiorno = 1
                    seMese = 4
                    seGiorno = 15
                Case 4
                    siMese = 10
                    siGiorno = 15
                    seMese = 4
                    seGiorno = 15
                Case 5
                    siMese = 10
                    siGiorno = 5
                    seMese = 4
                    seGiorno = 22
            End Select
            lblDal.Text = CStr(siGiorno) & " " & MonthName(siMese)
            lblAl.Text = CStr(seGiorno) & " " & MonthName(seMese)

            Dim giorni As Integer = TERMOLOG.Archivi.Elementi.Comune.CalcolaGiorniStagioneRiscaldamento_Comune(siMese, seMese, siGiorno, seGiorno)
            ' The day count is kept as an Integer in Tag for numeric use, while Text holds the
            ' display form.
            lblPeriodoDiRiscaldamento.Tag = giorni
            lblPeriodoDiRiscaldamento.Text = CStr(giorni) & " giorni"
        End Sub

        ''' <summary>
        ''' The dialog returns a combo index in the same 0-based order as cmbZonaVento. The record
        ''' is marked modified only when the user confirms.
        ''' </summary>
        Private Sub ButZonaVento_2013_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZonaVento.Click
            On Error Resume Next

            Using f As New frm_Calcola_Zona_Vento
                If f.ShowDialog(Me) = DialogResult.OK Then
                    cmbZonaVento.SelectedIndex = f.ZonaVentoSelectedIndex
                    MyBase.Modificato = True
                End If
            End Using

        End Sub

        ''' <summary>
        ''' Opens the map window when an internet connection is found. A municipality name takes
        ''' precedence; the coordinates are used only when the name is empty.
        ''' </summary>
        Private Sub txtComune_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtComune.ButtonCustomClick
            On Error Resume Next

            Dim nomeComune As String = txtComune.Text
            Dim myLatitudine As Double = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLat_g.Value), CInt(txtLat_m.Value), CDbl(txtLat_s.Value))
            Dim myLongitudine As Double = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLon_g.Value), CInt(txtLon_m.Value), CDbl(txtLon_s.Value))

            ' A point at latitude 0 and longitude 0 counts as unspecified, so an empty name with
            ' those coordinates shows the warning instead of the map.
            If String.IsNullOrEmpty(nomeComune) AndAlso myLatitudine = 0 AndAlso myLongitudine = 0 Then
                MsgBox(My.Resources.Resources.E_necessario_specificare_le_co, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Else
                Dim Internet As Boolean = True
                Dim NomeProvider As String = ""
                If Programma.ConnessoInternet(Internet, NomeProvider) Then
                    Using f As New frmMaps("")
                        f.CaptureMaps = False
                        f.Comune = nomeComune

                        If String.IsNullOrEmpty(nomeComune) Then
                            f.UtilizzaCoordinate = True
                            f.Latitudine = myLatitudine
                            f.Longitudine = myLongitudine
                        End If

                        f.ShowDialog(Me)
                    End Using
                End If
            End If

        End Sub

        ''' <summary>
        ''' The cast assumes every control wired here derives from TextBox. Selecting all the text
        ''' on focus lets typing replace the old value.
        ''' </summary>
        Private Sub txt_GotFocus(sender As Object, e As System.EventArgs) Handles txtIstat.GotFocus, txtCAP.GotFocus, txtLat_g.GotFocus, txtLat_m.GotFocus, txtLat_s.GotFocus, txtLon_g.GotFocus, txtLon_m.GotFocus, txtLon_s.GotFocus, txtAltezza.GotFocus
            CType(sender, TextBox).SelectAll()
        End Sub

        Private Sub txtComune_DoubleClick(sender As Object, e As EventArgs) Handles txtComune.DoubleClick
            txtComune.SelectAll()
        End Sub

        ''' <summary>
        ''' The nation panel is shown only for non-Italian municipalities. Field enabling follows
        ''' the checkbox even during loading, but the hourly recompute flag is only set for user
        ''' changes.
        ''' </summary>
        Private Sub chkItalia_CheckedChanged(sender As Object, e As EventArgs) Handles chkItalia.CheckedChanged
            pnlNazione.Visible = Not chkItalia.Checked
            AbilitazioneStraniero(Me.IsItaliano)
            If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub

            p_RicalcolaMotoreOrario = True
        End Sub

        Private Sub txtNazione_Validated(sender As Object, e As EventArgs) Handles txtNazione.Validated
            On Error Resume Next
            AbilitazioneStraniero(Me.IsItaliano)
        End Sub

        ''' <summary>
        ''' A zone change by the user triggers the monthly check and marks the hourly data stale,
        ''' even if the user declines and the old zone is restored.
        ''' </summary>
        Private Sub cmbZonaGeo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZonaGeo.SelectedIndexChanged
            On Error Resume Next

            If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub

            ControllaERicalcolaValori_2013()
            p_RicalcolaMotoreOrario = True
        End Sub

        ''' <summary>
        ''' Same rule as the zone: a station change by the user rechecks the monthly values and
        ''' flags the hourly recompute.
        ''' </summary>
        Private Sub cmbStazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStazione.SelectedIndexChanged
            On Error Resume Next

            If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub

            ControllaERicalcolaValori_2013()
            p_RicalcolaMotoreOrario = True
        End Sub

        ''' <summary>
        ''' Reloads the provinces for the chosen region and clears the selection, so a province from
        ''' the previous region is not kept.
        ''' </summary>
        Private Sub cmbRegione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRegione.SelectedIndexChanged
            On Error Resume Next
            If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
            If String.IsNullOrEmpty(cmbRegione.Text) Then Exit Sub
            CaricaComboProvince(CType(cmbRegione.SelectedValue, TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE))
            cmbProvincia.SelectedIndex = -1
        End Sub

        ''' <summary>
        ''' Shows the panel that matches the chosen format. Choosing decimal recomputes the decimal
        ''' fields from the degree, minute and second fields. Switching back to sexagesimal converts
        ''' nothing here.
        ''' </summary>
        Private Sub cmbCoord_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCoord.SelectedIndexChanged
            On Error Resume Next
            pnlCoordSess.Visible = cmbCoord.SelectedIndex = 0
            pnlCoordDec.Visible = cmbCoord.SelectedIndex = 1

            If cmbCoord.SelectedIndex = 1 Then
                txtLat.Value = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLat_g.Value), CInt(txtLat_m.Value), CDbl(txtLat_s.Value))
                txtLon.Value = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLon_g.Value), CInt(txtLon_m.Value), CDbl(txtLon_s.Value))
            End If

        End Sub

#End Region

    End Class
End Namespace
