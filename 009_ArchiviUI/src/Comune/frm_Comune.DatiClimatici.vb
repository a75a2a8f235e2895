Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace Comune
    ''' <summary>
    ''' The form's climate data: the monthly and hourly grids (standard and tailored), the UNI 10349-2016 values
    ''' calculated from the station, the heating season and the checks before saving. The same work as
    ''' UcEditComune does for the archive, on the form's own controls.
    ''' </summary>
    Partial Public Class frm_Comune

        ''' <summary>The building's diagnosis, which keeps the tailored monthly data.</summary>
        Private ReadOnly Property GeNometDiagnosi As String
            Get
                Return IO.Path.Combine(foldertemp, "diagnosi." & ClGlobal.edificio.GUID & ".xml")
            End Get
        End Property

#Region "Dati climatici"

        ''' <summary>Creates once the grid of the monthly (orario False) or hourly data, standard or tailored.</summary>
        Private Sub DatiClimatici_CreaControlli(orario As Boolean, tailored As Boolean)
            On Error Resume Next

            If orario Then
                If Not tailored AndAlso CtrMotoreOrario_DatiClimatici1 Is Nothing Then
                    CtrMotoreOrario_DatiClimatici1 = New MotoreOrario.ctrMotoreOrario_DatiClimatici()
                    CtrMotoreOrario_DatiClimatici1.Dock = DockStyle.Fill
                    ExpandablePanelOrari.Controls.Add(CtrMotoreOrario_DatiClimatici1)
                    CtrMotoreOrario_DatiClimatici1.Tailored = False
                ElseIf tailored AndAlso CtrMotoreOrario_DatiClimatici2 Is Nothing Then
                    CtrMotoreOrario_DatiClimatici2 = New MotoreOrario.ctrMotoreOrario_DatiClimatici()
                    CtrMotoreOrario_DatiClimatici2.Dock = DockStyle.Fill
                    ExpandablePaneldatiClimaticiOrari_Tailored.Controls.Add(CtrMotoreOrario_DatiClimatici2)
                    CtrMotoreOrario_DatiClimatici2.Tailored = True
                    DatiClimaticiTailored_Mostra()
                End If
            Else
                If Not tailored AndAlso CtrComune_DatiClimatici1 Is Nothing Then
                    CtrComune_DatiClimatici1 = New ctrDatiClimaticiMensili()
                    CtrComune_DatiClimatici1.Dock = DockStyle.Fill
                    ExpandablePanelMensili.Controls.Add(CtrComune_DatiClimatici1)
                ElseIf tailored AndAlso CtrComune_DatiClimatici2 Is Nothing Then
                    CtrComune_DatiClimatici2 = New ctrDatiClimaticiMensili()
                    CtrComune_DatiClimatici2.Dock = DockStyle.Fill
                    ExpandablePaneldatiClimaticiMensili_Tailored.Controls.Add(CtrComune_DatiClimatici2)
                    ' Without tailored data yet, the diagnosis starts from the standard ones.
                    If Not diagnosi.ModificaDatiClimatici Then
                        DatiClimaticiTailored_ResettaStandard(False, False)
                    Else
                        CtrComune_DatiClimatici2.New_Load(diagnosi)
                    End If
                    DatiClimaticiTailored_Mostra()
                End If
            End If

        End Sub

        ''' <summary>The tailored grids can be edited only while their box is checked.</summary>
        Private Sub DatiClimaticiTailored_Mostra()
            On Error Resume Next
            If CtrComune_DatiClimatici2 IsNot Nothing Then CtrComune_DatiClimatici2.ReadOnly = Not chkTailoredMensili.Checked
            LinkTailoredMensili.Enabled = chkTailoredMensili.Checked
            If CtrMotoreOrario_DatiClimatici2 IsNot Nothing Then CtrMotoreOrario_DatiClimatici2.Enabled = chkTailoredOrario.Checked
            LinkTailoredOrario.Enabled = chkTailoredOrario.Checked
        End Sub

        ''' <summary>
        ''' Puts the standard data back in the tailored ones: the hourly (orario) in the engine's tailored climate,
        ''' the monthly in the diagnosis; mostra also shows them in the tailored grid.
        ''' </summary>
        Private Sub DatiClimaticiTailored_ResettaStandard(orario As Boolean, mostra As Boolean)
            On Error Resume Next

            If orario Then
                If MotoreOrario Is Nothing Then Exit Sub
                MotoreOrario.climateTailored = If(MotoreOrario.climate Is Nothing, Nothing, CType(MotoreOrario.climate.Clone, EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate()))
                If mostra AndAlso CtrMotoreOrario_DatiClimatici2 IsNot Nothing Then
                    CtrMotoreOrario_DatiClimatici2.Ready = False
                    CtrMotoreOrario_DatiClimatici2.MotoreOrario = MotoreOrario
                    CtrMotoreOrario_DatiClimatici2.Comune = p_DatiCalcoloOrario
                    CtrMotoreOrario_DatiClimatici2.New_Load()
                End If
            Else
                ' The monthly standard values shown in the standard grid go into the diagnosis.
                Dim standard As New Elementi.Comune
                CtrComune_DatiClimatici1.Registra(standard)
                For n As Integer = 0 To 11
                    diagnosi.TMediaCalcolo(n) = standard.Temperatura_MediaMensile_2013(n)
                    diagnosi.Hh(n) = standard.Irradiazione_Diretta_H_2013(n)
                    diagnosi.Hd(n) = standard.Irradiazione_Diffusa_H_2013(n)
                Next
                If CtrComune_DatiClimatici2 IsNot Nothing Then CtrComune_DatiClimatici2.New_Load(diagnosi)
            End If

        End Sub

#Region "UNI 10349-2016"
        Private Sub ControllaERicalcolaValori_2013()
            On Error Resume Next

            ' Nothing can be calculated until both station and geographic zone are chosen.
            If cmbStazione.Text = "" Or cmbZonaGeo.SelectedIndex = -1 Then Exit Sub

            Dim ricalcola As Boolean = False
            If p_Stazione_UltimoCalcolo <> ControlliStringhe.controlloStringaDaRegistrare(Trim(cmbStazione.Text), False) Then ricalcola = True
            If p_ZonaGeo_UltimoCalcolo <> cmbZonaGeo.Text Then ricalcola = True

            If ricalcola Then
                If p_DatiClimaticiPresenti_2013 Then
                    ' Declining puts the combos back to the values of the last calculation.
                    If MsgBox(My.Resources.Resources.I_valori_attuali_dei_dati_clim, vbQuestion + vbYesNo, "TERMOLOG") = vbNo Then
                        TabControlMAIN.SelectedIndex = 0
                        cmbStazione.Text = ControlliStringhe.controlloStringaDaVisualizzare(Trim(p_Stazione_UltimoCalcolo))
                        cmbZonaGeo.Text = p_ZonaGeo_UltimoCalcolo
                        Exit Sub
                    End If
                End If

                CalcolaDatiClimatici_2013()
            End If
        End Sub

        Public Sub SeNonPresenti_RicalcolaDatiClimatici_Silente()
            On Error Resume Next

            ' Silent variant: no prompt, and existing values are never overwritten.
            If p_DatiClimaticiPresenti_2013 Then Exit Sub

            CalcolaDatiClimatici_2013()

        End Sub

        Private Sub CalcolaDatiClimatici_2013()
            On Error Resume Next

            Dim idStazione As Integer = CInt(cmbStazione.SelectedValue)
            If idStazione <= 0 Then Exit Sub

            Dim myStazione As New Stazione
            myStazione.RetrieveFromDbSqlCE(idStazione)

            CalcolaVelVento_2016(myStazione)

            ' Summer maximum moved from the station's altitude to the town's with the gradient of the geographic zone.
            txtTMax.Value = myStazione.TMax_Estiva - (CInt(txtAltezza.Value) - myStazione.Altezza) * (Elementi.Comune.Calcola_GradienteTemperatura(cmbZonaGeo.Text))
            txtDeltaTMax.Value = myStazione.DeltaTMax

            Dim MioComune As New Elementi.Comune
            MioComune.ID = comune.ID
            Elementi.Comune.Calcola_DatiClimatici_2013(myStazione, MioComune, CInt(txtAltezza.Value), Elementi.Comune.Calcola_GradienteTemperatura(cmbZonaGeo.Text))
            CtrComune_DatiClimatici1.New_Load(MioComune)

            p_DatiClimaticiPresenti_2013 = True
            p_Stazione_UltimoCalcolo = ControlliStringhe.controlloStringaDaRegistrare(Trim(cmbStazione.Text), False)
            p_ZonaGeo_UltimoCalcolo = cmbZonaGeo.Text

        End Sub

        ''' <summary>The wind speed of the chosen wind zone, from the station's (the chosen station when none is given).</summary>
        Private Sub CalcolaVelVento_2016(stazione As Stazione)
            On Error Resume Next
            If stazione Is Nothing Then
                Dim idStazione As Integer = CInt(cmbStazione.SelectedValue)
                If idStazione <= 0 Then Exit Sub
                stazione = New Stazione
                stazione.RetrieveFromDbSqlCE(idStazione)
            End If
            txtVelocitaVento.Value = Elementi.Comune.Calcola_VelVento_DaComuneDiPartenza(stazione.ZonaVento, cmbZonaVento.SelectedIndex, stazione.VelVento)
        End Sub

        ''' <summary>The province's station with the provincial data, the municipality's own otherwise.</summary>
        Private Sub Setta_Stazione()
            On Error Resume Next
            cmbStazione.SelectedValue = If(chkStazioneProvincia.Checked, comune.IDStazioneProvincia, comune.IDStazione)
        End Sub
#End Region

        ''' <summary>The heating season from its first to its last day: the labels and the number of days (Tag).</summary>
        Private Sub SettaPeriodoRiscaldamento(gi_mese As Integer, gi_giorno As Integer, gf_mese As Integer, gf_giorno As Integer)
            On Error Resume Next
            lblDal.Text = CStr(gi_giorno) & "/" & CStr(gi_mese)
            lblAl.Text = CStr(gf_giorno) & "/" & CStr(gf_mese)
            Dim giorni As Integer = Elementi.Comune.CalcolaGiorniStagioneRiscaldamento_Comune(gi_mese, gf_mese, gi_giorno, gf_giorno)
            lblPeriodoDiRiscaldamento.Tag = giorni
            lblPeriodoDiRiscaldamento.Text = CStr(giorni) & " giorni"
        End Sub

        ''' <summary>Takes the municipality again from the program's archive, in place of the report's one.</summary>
        Private Sub AggiornaComune()
            On Error Resume Next
            Dim daArchivio As New Elementi.Comune
            daArchivio.RetrieveFromDb(comune.Nome, nomeDB_Archivio, Nothing)
            If daArchivio.ID <= 0 Then Exit Sub
            ' The report's record keeps its own ID.
            daArchivio.ID = comune.ID
            comune = daArchivio
            p_DatiClimaticiPresenti_2013 = False
            p_RicalcolaMotoreOrario = True
            Mostra()
        End Sub

#Region "Motore orario"
        Private Sub ControllaERicalcolaOrario()
            On Error Resume Next

            DatiClimatici_CreaControlli(True, False)
            PreparaComuneOrario()

            ' Data imported from a file take precedence over the station-based calculation.
            If comune.DatiClimaticiOrariDaFile AndAlso comune.DatiClimaticiOrari IsNot Nothing Then
                CtrMotoreOrario_DatiClimatici1.DatiClimaticiImportati = True
                MotoreOrario.climate = CType(comune.DatiClimaticiOrari.Clone, EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate())
                MostraDatiOrari()
            ElseIf IsItaliano Then
                If p_RicalcolaMotoreOrario Then
                    CalcolatiDatiOrari()
                Else
                    MostraDatiOrari()
                End If
            Else
                ' A foreign town without imported data has nothing to calculate from: the import is offered.
                MotoreOrario.climate = Nothing
                MostraDatiOrari()
                CtrMotoreOrario_DatiClimatici1.ImportaDaFile()
            End If

        End Sub

        Private Sub PreparaComuneOrario()
            On Error Resume Next

            p_DatiCalcoloOrario = Nothing

            Dim myStazione As New Stazione
            myStazione.RetrieveFromDbSqlCE(CInt(cmbStazione.SelectedValue))

            p_DatiCalcoloOrario = New ComuneCalcoloDatiOrari() With {
                .ID = comune.ID,
                .GUID = comune.GUID,
                .Nome = ControlliStringhe.ToUpperFirstLetter(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text.Trim(), False)),
                .Italiano = Me.IsItaliano,
                .Latitudine = Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLat_g.Value), CInt(txtLat_m.Value), CDbl(txtLat_s.Value)),
                .Longitudine = Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLon_g.Value), CInt(txtLon_m.Value), CDbl(txtLon_s.Value)),
                .Altezza = CInt(txtAltezza.Value),
                .ZonaGeografica = cmbZonaGeo.Text,
                .StazioneProvincia = myStazione.Provincia,
                .StazioneAltezza = myStazione.Altezza,
                .TimeZone = CDbl(IIf(IsItaliano, 1, CDbl(txtTimezone.Value)))
            }

        End Sub

        ''' <summary>Calculates the hourly data in the background (WorkerOrario), with the progress shown meanwhile.</summary>
        Private Sub CalcolatiDatiOrari()
            On Error Resume Next

            If WorkerOrario Is Nothing Then
                WorkerOrario = New System.ComponentModel.BackgroundWorker
                WorkerOrario.WorkerSupportsCancellation = True
            End If
            If WorkerOrario.IsBusy Then WorkerOrario.CancelAsync()

            CtrMotoreOrario_DatiClimatici1.DatiClimaticiImportati = False
            CtrMotoreOrario_DatiClimatici1.Ready = False
            CtrMotoreOrario_DatiClimatici1.Visible = False
            tblOrari.Visible = True
            ProgressOrari.IsRunning = True

            WorkerOrario.RunWorkerAsync()

        End Sub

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

        ''' <summary>Hourly data imported from a file: kept in the municipality, with its monthly values when it is not protected.</summary>
        Private Sub ImportatiDatiOrari(nomeComuneImportato As Elementi.Comune, tipoFile As MotoreOrario.frmImportaDatiClimaticiScelta.TIPO_IMPORTAZIONE_DATI_ORARI)
            On Error Resume Next

            ReadCampiFromControllo()

            comune.DatiClimaticiOrari = CType(nomeComuneImportato.DatiClimaticiOrari.Clone(), EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate())
            comune.DatiClimaticiOrariDaFile = True

            If Not comune.Protetto Then
                If nomeComuneImportato.Calcolato_2013 Then
                    comune.Velvento_2013 = nomeComuneImportato.Velvento_2013
                    comune.DeltaTMax_2013 = nomeComuneImportato.DeltaTMax_2013
                    comune.TMax_Estiva_2013 = nomeComuneImportato.TMax_Estiva_2013
                    comune.TRif = nomeComuneImportato.TRif
                    Array.Copy(nomeComuneImportato.Temperatura_MediaMensile_2013, comune.Temperatura_MediaMensile_2013, 12)
                    Array.Copy(nomeComuneImportato.Irradiazione_Diretta_H_2013, comune.Irradiazione_Diretta_H_2013, 12)
                    Array.Copy(nomeComuneImportato.Irradiazione_Diffusa_H_2013, comune.Irradiazione_Diffusa_H_2013, 12)
                    Array.Copy(nomeComuneImportato.Pe_2013, comune.Pe_2013, 12)
                    Array.Copy(nomeComuneImportato.DeltaTheta_2013, comune.DeltaTheta_2013, 12)
                End If
                WriteCampiToControllo()
            End If

        End Sub
#End Region

#End Region

#Region "Controlli formali"

        Private Function controlliCampi() As Boolean
            On Error Resume Next
            Dim caratteriVietati As String = ""

            If ControlliStringhe.EsistonoCaratteriVietati(Trim(txtComune.Text), caratteriVietati) Then
                MsgBox(My.Resources.E_necessario_non_inserire_cara & caratteriVietati & My.Resources._nel_nome_del_comune, MsgBoxStyle.Exclamation, "TERMOLOG")
                TabControlMAIN.SelectedTab = TabPageAnagrafica
                txtComune.Focus()
                Return False
            End If

            If IsItaliano Then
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
                If cmbZonaGeo.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_da, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    TabControlMAIN.SelectedTab = TabPageAnagrafica
                    cmbZonaGeo.Focus()
                    Return False
                End If
                If cmbZonaClimatica.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_da0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    TabControlMAIN.SelectedTab = TabPageDatiClimaticiStandard
                    cmbZonaClimatica.Focus()
                    Return False
                End If
            End If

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

            Return True
        End Function

#End Region

    End Class
End Namespace
