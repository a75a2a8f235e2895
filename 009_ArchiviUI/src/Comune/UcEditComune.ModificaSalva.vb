' Drives the municipality editor through its states and persists it: Modifica and Duplica load a
' record and its hourly climate XML into the shared `comune` object and then into the controls,
' and Salva validates, copies the controls back and writes the record. Elimina removes the record
' and its XML file. WriteCampiToControllo and ReadCampiFromControllo mirror each other field by
' field, and AbilitazioneStraniero switches the form between Italian and foreign municipalities,
' which changes both the visible fields and the values stored. The fields
' p_Stazione_UltimoCalcolo, p_ZonaGeo_UltimoCalcolo, p_RicalcolaMotoreOrario and
' p_DatiOrariImportati carry the last climate calculation baseline and import status between these
' calls, and the data listener is suspended whenever controls are filled programmatically.
Imports TERMOLOG.Archivi
Imports RensaTra
Imports RensaTra.SearchAndEdit
Imports LOGICAL.ArchivioBase
Imports TERMOLOG.Strumenti


Namespace Comune

    Partial Public Class UcEditComune
        Inherits EditControlBase

#Region " Gestione Stato componente [Modifica - Nuovo - Duplica] "

        ''' <summary>
        ''' Before loading, the last-calculation station and zone are cleared, the hourly engine is
        ''' marked for recalculation and the import flag is dropped, so nothing from the previously
        ''' shown municipality carries over.
        ''' </summary>
        Public Overrides Sub Modifica(ByVal IDElemento As Integer)
            MyBase.Modifica(IDElemento)
            p_Stazione_UltimoCalcolo = ""
            p_ZonaGeo_UltimoCalcolo = ""
            p_RicalcolaMotoreOrario = True
            p_DatiOrariImportati = False
            If CtrMotoreOrario_DatiClimatici1 IsNot Nothing Then CtrMotoreOrario_DatiClimatici1.Ready = False
            ' The record is read from the database first and then its hourly climate data from
            ' XML, so both are in `comune` before the controls are filled.
            comune.RetrieveFromDbSqlCE(IDElemento, nomeDB)
            comune.CaricaDatiClimaticiOrariDaXML()
            ' The listener stays suspended while the controls are filled and enabled, and is
            ' reactivated only afterwards.
            dataListener.SospendiListener()
            WriteCampiToControllo()
            ' False means an existing record, so protection of the record locks the nation fields
            ' and makes the climate data read-only.
            AbilitazioneControlli(False)
            dataListener.AttivaListener()

            TabControlMAIN.SelectedIndex = 0
            Me.Focus()


            ' A protected municipality cannot be deleted; its other restrictions were already
            ' applied by AbilitazioneControlli.
            If comune.Protetto Then
                RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Elimina, False)
            End If
        End Sub

        ''' <summary>
        ''' Loads the source record exactly as Modifica does, but enables the controls as for a new
        ''' municipality, ignoring protection. The object's ID is set to 0 after the controls are
        ''' filled, so the form shows the source values while the object no longer carries the
        ''' source ID.
        ''' </summary>
        Public Overrides Sub Duplica(ByVal IDElemento As Integer)
            MyBase.Duplica(IDElemento)
            p_Stazione_UltimoCalcolo = ""
            p_ZonaGeo_UltimoCalcolo = ""
            p_RicalcolaMotoreOrario = True
            p_DatiOrariImportati = False
            If CtrMotoreOrario_DatiClimatici1 IsNot Nothing Then CtrMotoreOrario_DatiClimatici1.Ready = False
            comune.RetrieveFromDbSqlCE(IDElemento, nomeDB)
            comune.CaricaDatiClimaticiOrariDaXML()
            dataListener.SospendiListener()
            WriteCampiToControllo()
            AbilitazioneControlli(True)
            comune.ID = 0
            ' Only the text box gets the prefixed name; comune.Nome is replaced at save time. With
            ' the 9-character prefix, a 95-character name gives 104 characters and Remove(99)
            ' keeps the first 99, while a 91-character name gives exactly 100 and is kept whole.
            Dim nuovoNome As String = "Copia di " & comune.Nome
            If nuovoNome.Length > 100 Then
                txtComune.Text = nuovoNome.Remove(99)
            Else
                txtComune.Text = nuovoNome
            End If
            ' Reactivated after the new name is written, so that name is also set while the
            ' listener is suspended.
            dataListener.AttivaListener()
            TabControlMAIN.SelectedIndex = 0
            Me.Focus()
        End Sub

        ''' <summary>
        ''' Steps run in this order: mandatory fields, formal checks, name uniqueness, reading the
        ''' controls, documents, record, hourly climate, ID, listener reset, base save. Any failed
        ''' step returns False, and the Finally block restores the cursor even when Exit Function
        ''' leaves early.
        ''' </summary>
        Public Overrides Function Salva() As Boolean
            Cursor.Current = Cursors.WaitCursor
            Try
                ' Exit Function here leaves the Boolean result at its default, False.
                If HelperUserControl.HelperTextBox.CampiObbligatoriCompilati(Me) = False Then
                    MsgBox(My.Resources.Uno_o_più_campi_obbligatori_no, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                    Exit Function
                End If

                If Not controlliCampi() Then Return False

                Dim t As New Elementi.Comune
                ' Looks the name up in its cleaned, trimmed form. A match with another ID is a
                ' duplicate name, while a match with IDElemento is the record being edited and is
                ' allowed.
                If t.RetrieveFromDb(ControlliStringhe.controlloStringaDaRegistrare(Trim(txtComune.Text), False), nomeDB, Nothing) Then
                    'esiste già un comune con questo nome
                    If t.ID <> IDElemento Then
                        MsgBox(My.Resources.Il_comune_con_il_nome_inserito, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                        TabControlMAIN.SelectedIndex = 0
                        txtComune.Focus()
                        Salva = False
                        Exit Function
                    End If
                End If
                Me.ReadCampiFromControllo()
                'i documenti vengono registrati direttamente dal controllo man mano che vengono scaricati o eliminati. all'atto della registrazione automatica
                'non posso salvarli perchè altrimenti annullandola dovrei riportare il controllo nello stato iniziali.
                'per eviatare ciò registro qua i documenti ed in seguito pulisco la coda di modifiche.
                CtrDocs1.Registra()
                ' The record is written after the documents, using the values
                ' ReadCampiFromControllo has just copied into it.
                comune.WriteOnDBSqlCE(nomeDB)

                ' Hourly data go to the XML file only when they were imported during this editing
                ' session; the flag is cleared whenever Modifica or Duplica loads a record.
                If p_DatiOrariImportati Then
                    MotoreOrario.SalvaClima(XML_DatiClimatici, True, False)
                End If

                ' An ID still 0 after the write is stored as -1, for example a new record is
                ' tracked as -1, while one written with ID 57 becomes 57.
                IDElemento = IIf(comune.ID = 0, -1, comune.ID)
                ' Pending changes are cleared before the base save runs.
                dataListener.ResetListener()
                Salva = MyBase.Salva()
            Catch ex As Exception
                ' Any exception from the steps above is logged and turned into a False result,
                ' with no message to the user.
                LogWriter.Log.WriteException(ex)
                Salva = False
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End Function

        ''' <summary>
        ''' The database row is deleted first. The climate XML file is removed only if that delete
        ''' succeeds, and the base deletion runs only after both.
        ''' </summary>
        Public Overrides Function Elimina() As Boolean
            Cursor.Current = Cursors.WaitCursor
            Try
                If ArchivioGenerale.DAComune.DeleteComune(nomeDB, comune.ID) = False Then
                    Return False
                End If
                If IO.File.Exists(XML_DatiClimatici) Then
                    IO.File.Delete(XML_DatiClimatici)
                End If
                Return MyBase.Elimina
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                Return False
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End Function

#End Region
#Region " Stampa "

        ''' <summary>
        ''' Prints only records that have an ID, so a new or duplicated municipality not yet saved
        ''' (ID 0) prints nothing; errors are logged only.
        ''' </summary>
        Public Overrides Sub Stampa()
            Try
                If comune.ID > 0 Then
                    Elementi.Comune.Stampa(comune.ID, True, String.Empty)
                End If
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            End Try
        End Sub

#End Region
#Region " Focus "

        ''' <summary>
        ''' Declared Shadows, so a call made through a base-class reference runs the base Focus and
        ''' not this one. The nation box gets focus first, and the name box takes it over for
        ''' Italian municipalities or when the nation cannot be edited.
        ''' </summary>
        Public Shadows Sub Focus()
            MyBase.Focus()
            txtNazione.Focus()
            If chkItalia.Checked = True OrElse txtNazione.Enabled = False Then
                Me.txtComune.Focus()
            End If

        End Sub

#End Region
#Region "Gestione Shortcut"
        ''' <summary>
        ''' Recognises Ctrl+S and Escape; Escape matches whatever modifiers are held, and every
        ''' other key returns False.
        ''' </summary>
        Private Function IsShortcutDaGestire(ByVal e As KeyEventArgs) As Boolean
            If e.Control AndAlso e.KeyCode = Keys.S Then
                Return True
            ElseIf e.KeyCode = Keys.Escape Then
                Return True
            End If
            Return False
        End Function
#End Region
#Region " Form Init "


        Private Sub InitForm()

            'se è dichiarato anche solo un controllo non presente il resto delle istruzioni non viene eseguita
            'QUESTA è LA RISOLUZIONE DI UN PROBLEMINO DOVUTO ALLE SOPRASCRITTURE DI PANNELLI TRA VERSIONI DIVERSE
            'IN CUI ALCUNE VERSIONI DI TERMOLOG PROGRAM CONTENEVANO ANCORA IL VECCHIO CONTROLLO EDITCONTROLBASE INVECE DI UCEDITCOMUNE
            On Error Resume Next
            ' The panels are set up first; under On Error Resume Next, each later step runs even
            ' if one of these controls is missing.
            initExpandable(ExpandablePanelAnagrafica)
            initExpandable(ExpandablePanelDatiProgetto)
            initExpandable(ExpandablePanelDatiClimatici_Origine)
            initExpandable(ExpandablePanelMensili)
            initExpandable(ExpandablePanelOrari)

            'inizializzo il pulsantino custom sulla destra di txtcomune che lancia 
            'la ricerca sul mappone online
            txtComune.ButtonCustom.Visible = True
            txtComune.ButtonCustom.Image = My.Resources.localizza_16
            txtComune.ButtonCustom.Tooltip = "Visualizza il comune sulla mappa"

            ' The numeric arguments appear to be upper bound, decimals and lower bound, as the
            ' time zone -12..14, latitude -90..90 and longitude -180..180 pairs show.
            HelperUserControl.HelperTextBox.InitNumericTextbox(txtTimezone, 14, 2, -12)
            HelperUserControl.HelperTextBox.InitNumericTextbox(txtAltezza, 8000, 0, 0)
            HelperUserControl.HelperTextBox.InitNumericTextbox(txtLat_g, 90, 0, -90)
            HelperUserControl.HelperTextBox.InitNumericTextbox(txtLat_m, 60, 0, 0)
            HelperUserControl.HelperTextBox.InitNumericTextbox(txtLat_s, 60, 4, 0)

            HelperUserControl.HelperTextBox.InitNumericTextbox(txtLon_g, 180, 0, -180)
            HelperUserControl.HelperTextBox.InitNumericTextbox(txtLon_m, 60, 0, 0)
            HelperUserControl.HelperTextBox.InitNumericTextbox(txtLon_s, 60, 4, 0)

            HelperUserControl.HelperTextBox.InitNumericTextbox(txtLat, 90, 6, -90)
            HelperUserControl.HelperTextBox.InitNumericTextbox(txtLon, 180, 6, -180)

            HelperUserControl.HelperTextBox.InitNumericTextbox(txtTrif, 1000, 1, -1000)
            HelperUserControl.HelperTextBox.InitNumericTextbox(txtTMax, 1000, 1, 0)
            HelperUserControl.HelperTextBox.InitNumericTextbox(txtDeltaTMax, 1000, 1, 0)
            HelperUserControl.HelperTextBox.InitNumericTextbox(txtVelocitaVento, 1000, 2, 0)

            ' Combos are filled before the climate controls are built, and both happen before any
            ' record is loaded into them.
            CaricaCombo()
            DatiClimatici_CreaControlli(False)

            ProgressOrari.Size = New Size(200, 200)
            ProgressOrari.ProgressColor = RensaTra.CostantiColori.VERDE_BRILLANTE
            ProgressOrari.ProgressBarType = DevComponents.DotNetBar.eCircularProgressType.Dot
            ProgressOrari.AnimationSpeed = 80
            ProgressOrari.Value = 100
            ProgressOrari.IsRunning = False


            tblOrari.Visible = False

            ' The documents and image tabs are removed from view, yet CtrDocs1 and pctImmagine are
            ' still loaded and saved by the other methods.
            TabControlMAIN.TabPages.Remove(TabPageDocumenti)
            TabControlMAIN.TabPages.Remove(TabPageImmagine)
        End Sub

        ''' <summary>
        ''' With the expand button hidden and title clicks ignored, the user cannot collapse or
        ''' expand these panels.
        ''' </summary>
        Private Sub initExpandable(ByVal controllo As DevComponents.DotNetBar.ExpandablePanel)
            RibbonControl.initExpandable(controllo, True, False, True)
            controllo.ExpandButtonVisible = False
            controllo.ExpandOnTitleClick = False
        End Sub

#End Region
#Region " Gestione Controlli "


        ''' <summary>
        ''' Puts the form in its blank state for a new municipality: Italian, time zone 1, no region
        ''' or province selected, the provinces of Marche loaded, and station 1. It ends like
        ''' WriteCampiToControllo, switching to the Italian layout and running the silent climate
        ''' recalculation.
        ''' </summary>
        Private Sub InitCampiControllo()

            chkItalia.Checked = True
            txtNazione.Text = "Italia"
            txtTimezone.Value = 1
            txtComune.Text = ""

            cmbRegione.SelectedValue = -1
            CaricaComboProvince(Elementi.Comune.E_ID_REGIONE.Marche)
            cmbProvincia.SelectedValue = -1
            txtIstat.Text = ""
            txtCatCatastale.Text = ""
            txtCAP.Text = ""
            cmbZonaGeo.SelectedIndex = 0
            txtAltezza.Value = 0


            ' Index 0 is the sexagesimal format and 1 the other. ReadCampiFromControllo writes the
            ' choice back into the general options.
            cmbCoord.SelectedIndex = IIf(opzioniGenerali.Comune.CoordinateSessagesimali, 0, 1)
            txtLat_g.Value = 0
            txtLat_m.Value = 0
            txtLat_s.Value = 0
            txtLon_g.Value = 0
            txtLon_m.Value = 0
            txtLon_s.Value = 0
            txtLat.Value = 0
            txtLon.Value = 0

            pctLogo.Immagine = Nothing
            txtTrif.Value = 0
            txtTMax.Value = 0
            txtDeltaTMax.Value = 0
            txtVelocitaVento.Value = 0
            cmbDirezioneVento.SelectedValue = 0
            cmbZonaVento.Text = "1"
            cmbZonaClimatica.SelectedValue = 0
            txtGradiGiorno.Value = 0


            ' Station 1 is also the value stored for foreign municipalities in
            ' ReadCampiFromControllo.
            cmbStazione.SelectedValue = 1

            CtrComune_DatiClimatici1.New_Load(comune)
            CtrDocs1.Mostra(0, Programma.Nome_db, Elementi.Documenti.E_ELEMENTO.E_COMUNI)
            pctImmagine.Immagine = Nothing

            p_DatiClimaticiPresenti_2013 = False

            AbilitazioneStraniero(True)
            SeNonPresenti_RicalcolaDatiClimatici_Silente()
        End Sub

        Private Sub WriteCampiToControllo()


            ' The nation is matched by its lowercase prefix, so "Italia" and "ITALY" both tick the
            ' Italian box.
            chkItalia.Checked = comune.Nazione.ToLower.StartsWith("ital")
            txtNazione.Text = comune.Nazione
            txtTimezone.Value = comune.TimeZone
            txtComune.Text = comune.Nome

            ' The region is selected before its provinces are loaded, and the province only after
            ' that. In the other order, the province would be looked up in the previous region's
            ' list.
            cmbRegione.SelectedValue = CInt(comune.IDRegione)
            CaricaComboProvince(comune.IDRegione)
            cmbProvincia.SelectedValue = comune.IDProvincia

            ' The same box holds the Istat code for Italian municipalities and the WMO code for
            ' foreign ones, and ReadCampiFromControllo reads it back the same way.
            txtIstat.Text = IIf(comune.Italiano, comune.Istat, comune.WMO)
            txtCatCatastale.Text = comune.CategoriaCatastale
            txtCAP.Text = comune.CAP
            cmbZonaGeo.Text = comune.ZonaGeografica
            txtAltezza.Value = comune.Altezza

            cmbCoord.SelectedIndex = IIf(opzioniGenerali.Comune.CoordinateSessagesimali, 0, 1)
            txtLat_g.Value = comune.LatitudineG
            txtLat_m.Value = comune.LatitudineM
            txtLat_s.Value = comune.LatitudineS
            txtLon_g.Value = comune.LongitudineG
            txtLon_m.Value = comune.LongitudineM
            txtLon_s.Value = comune.LongitudineS
            txtLat.Value = comune.Latitudine_sessagesimale
            txtLon.Value = comune.Longitudine_sessagesimale

            pctLogo.ByteImmagine = comune.LogoComuneByte
            txtTrif.Value = comune.TRif
            txtTMax.Value = comune.TMax_Estiva_2013
            txtDeltaTMax.Value = comune.DeltaTMax_2013
            txtVelocitaVento.Value = comune.Velvento_2013
            cmbDirezioneVento.SelectedValue = CInt(comune.DirVento_2013)
            cmbZonaVento.SelectedIndex = comune.ZonaVento_2013
            cmbZonaClimatica.SelectedValue = comune.ZonaClimatica_INDICE
            txtGradiGiorno.Value = comune.GradiGiorno
            cmbStazione.SelectedValue = comune.IDStazione

            CtrComune_DatiClimatici1.New_Load(comune)
            CtrDocs1.Mostra(comune.ID, Programma.Nome_db, Elementi.Documenti.E_ELEMENTO.E_COMUNI)
            pctImmagine.ByteImmagine = comune.Immagine

            ' When climate data were calculated, their station and zone become the baseline of the
            ' last calculation; otherwise both stay empty as Modifica and Duplica left them.
            p_DatiClimaticiPresenti_2013 = comune.Calcolato_2013
            If comune.Calcolato_2013 Then
                p_Stazione_UltimoCalcolo = ControlliStringhe.controlloStringaDaVisualizzare(comune.Stazione.Nome)
                p_ZonaGeo_UltimoCalcolo = comune.ZonaGeografica
            End If
            ' Runs after all fields are filled because, for a foreign municipality, it resets the
            ' region and province selections to their first item.
            AbilitazioneStraniero(IsItaliano)
            SeNonPresenti_RicalcolaDatiClimatici_Silente()
        End Sub

        Private Sub ReadCampiFromControllo()

            'non allaboro con doppi mapping: i campi sul db sono come nel controllo
            'per tanto vado diretto con la lettura dei valori

            Dim nome As String = ControlliStringhe.ToUpperFirstLetter(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text.Trim, False))
            comune.Nome = nome
            ' Italian municipalities always get the nation "Italia" and time zone 1. Foreign ones
            ' get the typed nation and time zone, plus the fixed region Marche and province 111,
            ' since their region panel is hidden.
            If IsItaliano Then
                comune.Nazione = "Italia"
                comune.TimeZone = 1
                comune.IDRegione = cmbRegione.SelectedValue
                comune.IDProvincia = cmbProvincia.SelectedValue

            Else
                comune.Nazione = ControlliStringhe.ToUpperFirstLetter(ControlliStringhe.controlloStringaDaRegistrare(txtNazione.Text, False))
                comune.TimeZone = txtTimezone.Value
                comune.IDRegione = Elementi.Comune.E_ID_REGIONE.Marche
                comune.IDProvincia = 111
            End If
            comune.Istat = txtIstat.Text
            ' A foreign code must be numeric, otherwise it becomes "1", and WMO takes the same
            ' value; for example, "ABC" is saved as "1", while "16242" is kept.
            If IsItaliano = False Then
                If IsNumeric(comune.Istat) = False Then
                    comune.Istat = "1"
                End If
                comune.WMO = comune.Istat
            End If
            comune.CategoriaCatastale = txtCatCatastale.Text
            comune.CAP = txtCAP.Text
            comune.ZonaGeografica = cmbZonaGeo.Text
            comune.Altezza = txtAltezza.Value

            ' Saving a municipality also saves the coordinate format preference to the general
            ' options.
            opzioniGenerali.Comune.CoordinateSessagesimali = cmbCoord.SelectedIndex = 0
            OpzioniNew.Salva()

            comune.LatitudineG = txtLat_g.Value
            comune.LatitudineM = txtLat_m.Value
            comune.LatitudineS = txtLat_s.Value
            comune.LongitudineG = txtLon_g.Value
            comune.LongitudineM = txtLon_m.Value
            comune.LongitudineS = txtLon_s.Value
            comune.LogoComuneByte = pctLogo.ByteImmagine
            comune.TRif = txtTrif.Value
            comune.TMax_Estiva_2013 = txtTMax.Value
            comune.DeltaTMax_2013 = txtDeltaTMax.Value
            comune.Velvento_2013 = txtVelocitaVento.Value
            comune.DirVento_2013 = cmbDirezioneVento.SelectedValue
            comune.ZonaVento_2013 = cmbZonaVento.SelectedIndex
            ' Foreign municipalities always store climate zone index 0 and station 1, whatever the
            ' hidden combos show.
            If IsItaliano Then

                comune.ZonaClimatica_INDICE = cmbZonaClimatica.SelectedValue
                comune.IDStazione = cmbStazione.SelectedValue

            Else
                comune.ZonaClimatica_INDICE = 0
                comune.IDStazione = 1
            End If
            ' The heating period labels are completed with the current year and parsed by CDate
            ' under the current culture. A label that does not parse, or a Tag that is not an
            ' integer, throws, and Salva turns the exception into False.
            comune.DataInizio = CDate(lblDal.Text & "/" & Now.Year)
            comune.DataFine = CDate(lblAl.Text & "/" & Now.Year)
            comune.N_GG_Riscaldamento = CInt(lblPeriodoDiRiscaldamento.Tag)

            comune.GradiGiorno = txtGradiGiorno.Value

            ' The climate data control writes its own values into the object after the plain
            ' fields are set.
            CtrComune_DatiClimatici1.Registra(comune)

            comune.Immagine = pctImmagine.ByteImmagine

            ' Stored from the state flag set by WriteCampiToControllo or InitCampiControllo, not
            ' from a control.
            comune.Calcolato_2013 = p_DatiClimaticiPresenti_2013
        End Sub

        ''' <summary>
        ''' For a new or duplicated record, the nation fields follow only AbilitatoComuniEsteri and
        ''' the climate data stay editable. An existing protected record also has the nation fields
        ''' locked and the climate data made read-only.
        ''' </summary>
        Private Sub AbilitazioneControlli(ByVal nuovoComune As Boolean)
            If nuovoComune Then
                chkItalia.Enabled = Me.AbilitatoComuniEsteri
                txtNazione.Enabled = Me.AbilitatoComuniEsteri
                DatiClimaticiReadOnly(False)
            Else
                chkItalia.Enabled = Me.AbilitatoComuniEsteri AndAlso Not comune.Protetto
                txtNazione.Enabled = Me.AbilitatoComuniEsteri AndAlso Not comune.Protetto
                DatiClimaticiReadOnly(comune.Protetto)
            End If
        End Sub

        Private Sub AbilitazioneStraniero(ByVal italiano As Boolean)
            ' Under On Error Resume Next, a failing assignment does not stop the rest of the
            ' layout switch.
            On Error Resume Next
            lblTimezone.Visible = Not italiano
            txtTimezone.Visible = Not italiano
            If italiano Then
                txtTimezone.Value = 1
            End If
            pnlRegione.Visible = italiano
            ' The region and province selections are moved to their first item whenever the
            ' municipality is foreign.
            If Not italiano Then cmbRegione.SelectedIndex = 0
            If Not italiano Then cmbProvincia.SelectedIndex = 0

            lblIstat.Text = IIf(italiano, "Istat", "WMO")
            ' The code and postal code are required only for Italian municipalities; for foreign
            ' ones the label reads WMO.
            txtIstat.IsRequired = italiano


            lblCAP.Visible = italiano
            txtCAP.Visible = italiano
            txtCAP.IsRequired = italiano

            lblCatCatastale.Visible = italiano
            txtCatCatastale.Visible = italiano

            pnlZonaGeo.Visible = italiano
            btnZonaVento.Visible = italiano

            ExpandablePanelDatiClimatici_Origine.Visible = italiano
        End Sub

#End Region
#Region " Controlli formali "

        ''' <summary>
        ''' Checks run in a fixed order, and the first failure shows its message, switches to the
        ''' tab holding the field, focuses it and returns False. Region, province, postal code,
        ''' geographic zone and climate zone are checked only for Italian municipalities.
        ''' </summary>
        Private Function controlliCampi() As Boolean
            On Error Resume Next
            Dim caratteriVietati As String = ""

            If ControlliStringhe.EsistonoCaratteriVietati(Trim(txtComune.Text), caratteriVietati) Then
                MsgBox(My.Resources.E_necessario_non_inserire_cara & caratteriVietati & My.Resources._nel_nome_del_comune,
                       MsgBoxStyle.Exclamation, "TERMOLOG")
                TabControlMAIN.SelectedTab = TabPageAnagrafica
                txtComune.Focus()
                Return False
            End If


            If chkItalia.Checked = False AndAlso ControlliStringhe.EsistonoCaratteriVietati(Trim(txtNazione.Text), caratteriVietati) Then
                MsgBox(My.Resources.E_necessario_non_inserire_cara & caratteriVietati & "] nel nome della nazione.",
                       MsgBoxStyle.Exclamation, "TERMOLOG")
                TabControlMAIN.SelectedTab = TabPageAnagrafica
                txtNazione.Focus()
                Return False
            End If

            If IsItaliano Then


                ' Index 0 of the region list counts as no selection, unlike the province list
                ' below.
                If cmbRegione.SelectedIndex <= 0 Then
                    MsgBox(My.Resources.E_necessario_selezionare_la_re, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    TabControlMAIN.SelectedTab = TabPageAnagrafica
                    cmbRegione.Focus()
                    Return False
                End If

                ' a region's list holds its provinces only: its first one is a choice as the others
                If cmbProvincia.SelectedIndex < 0 Then
                    MsgBox(My.Resources.E_necessario_inserire_la_provi0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    TabControlMAIN.SelectedTab = TabPageAnagrafica
                    cmbProvincia.Focus()
                    Return False
                End If

                ' Only the length is checked, so a 4-character code fails and any 5 characters
                ' pass.
                If Len(txtCAP.Text) < 5 Then
                    MsgBox(My.Resources.E_necessario_inserire_cinque_n, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    TabControlMAIN.SelectedTab = TabPageAnagrafica
                    txtCAP.Focus()
                    Return False
                End If
            End If

            If IsItaliano Then
                If cmbZonaGeo.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_da, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    TabControlMAIN.SelectedTab = TabPageAnagrafica
                    cmbZonaGeo.Focus()
                    Return False
                End If
            End If


            ' Wind zone and wind direction are required for every municipality, Italian or
            ' foreign.
            If cmbZonaVento.SelectedIndex = -1 Then
                MsgBox(My.Resources.E_necessario_selezionare_il_da1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                TabControlMAIN.SelectedTab = TabPageAnagrafica
                cmbZonaVento.Focus()
                Return False
            End If

            If cmbDirezioneVento.SelectedIndex = -1 Then
                MsgBox(My.Resources.E_necessario_selezionare_il_da2, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                TabControlMAIN.SelectedTab = TabPageAnagrafica
                cmbDirezioneVento.Focus()
                Return False
            End If

            If IsItaliano Then
                If cmbZonaClimatica.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_da0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    TabControlMAIN.SelectedTab = TabPageDatiClimaticiStandard
                    cmbZonaClimatica.Focus()
                    Return False
                End If
            End If

            ' A foreign municipality needs hourly climate data, either already stored from file or
            ' imported in this session. Answering OK only opens the hourly data tab, and the save
            ' stops in both cases, so the user must save again after importing.
            If Not IsItaliano Then
                If Not comune.DatiClimaticiOrariDaFile AndAlso Not p_DatiOrariImportati Then
                    Dim msg As String = "Per i comuni esteri è necessario importare i dati climatici orari." & vbNewLine &
                        "Vuoi importarli adesso?"
                    Using lmsg As New RensaTra.Controlli.LogicalMsgBox(msg)
                        If lmsg.ShowDialog(Me) = DialogResult.OK Then
                            TabControlMAIN.SelectedTab = TabPageDatiClimaticiOrariStandard
                        End If
                    End Using
                    Return False
                End If
            End If
            Return True
        End Function

#End Region

    End Class

End Namespace
