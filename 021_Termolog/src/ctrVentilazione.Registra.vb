' This code validates the fields of a ventilation user control and copies values between its
' controls and a room's ventilation model objects. ControlliCampi picks which checks apply from
' the direct, natural and mechanical flags, and Registra runs it before Salva. The Mostra_ methods
' fill the controls from the model and the Salva_ methods write them back. Both scale flows by
' 3600 when per-hour units are chosen. Nearly every method uses On Error Resume Next, so a failing
' conversion skips that assignment and execution carries on with the next statement.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Partial Public Class ctrVentilazione
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns False, its default, when ControlliCampi fails, because Exit Function leaves the
    ''' return value unset; otherwise copies the service-level flags and auxiliary power into
    ''' Ventilazione.
    ''' </summary>
    Private Function Salva_DatiServizioVentilazione(ByRef Ventilazione As clLocale_Ventilazione_Servizio) As Boolean
        On Error Resume Next
        If Not ControlliCampi() Then Exit Function
        ' Only index 1 counts as mechanical; any other index, including -1 for no selection, is
        ' treated as natural.
        Dim meccanica As Boolean = cmbTipoVent.SelectedIndex = 1
        Ventilazione.boolVentilazioneMeccanica = meccanica
        Ventilazione.boolHoPortataDiretta = chkPresente_PortataDiretta.Checked
        ' The indirect-flows box is unticked on the form when no indirect flow exists, so the
        ' model never records indirect flows for an empty collection.
        If chkPresenti_PortateIndirette.Checked And Ventilazione.collPortateIndirette.Count = 0 Then
            chkPresenti_PortateIndirette.Checked = False
        End If
        Ventilazione.boolHoPortateIndirette = chkPresenti_PortateIndirette.Checked
        ' Auxiliary power applies only to mechanical ventilation; natural ventilation always
        ' stores 0.
        If meccanica Then
            Ventilazione.Waux = CDbl(txtVentAux.TextBox.Value)
        Else
            Ventilazione.Waux = 0
        End If
        ' Reached even when an assignment above raised an error, since errors are skipped rather
        ' than returned.
        Salva_DatiServizioVentilazione = True
    End Function

    ''' <summary>
    ''' Writes only fields whose input is visible, so values for hidden inputs keep whatever the
    ''' room already held.
    ''' </summary>
    Private Sub Salva_DatiLocale(localeDaRegistrare As clLocale_11300)
        On Error Resume Next
        If txtA.Visible Then
            localeDaRegistrare.A_Finestre = CDbl(txtA.Value)
        End If
        If chkImponiPortateAriaIndici.Visible Then
            localeDaRegistrare.boolImponiPortateAriaIndici = chkImponiPortateAriaIndici.Checked
        End If
        If txtQos.Visible Then
            localeDaRegistrare.qos_UserInput = CDbl(txtQos.Value)
        End If
        If txtQop.Visible Then
            localeDaRegistrare.qop_UserInput = CDbl(txtQop.Value)
        End If
        If txtNBase.Visible Then
            localeDaRegistrare.nBase_UserInput = CDbl(txtNBase.Value)
        End If
        If txtIndiceAffollamento.Visible Then
            localeDaRegistrare.ns_UserInput = CDbl(txtIndiceAffollamento.Value)
        End If
        If txtfve_t_k.Visible Then
            localeDaRegistrare.fve_t_k_UserInput = CDbl(txtfve_t_k.Value)
        End If
    End Sub

    ''' <summary>
    ''' Rejects a name already used by another indirect flow; a disabled control skips the check and
    ''' passes.
    ''' </summary>
    Private Function ControlliCampi_Indiretta() As Boolean
        On Error Resume Next
        If Not Me.Enabled Then Return True
        If collPortateIndirette IsNot Nothing Then
            For Each portata As clLocale_Ventilazione_PortataIndiretta In collPortateIndirette
                ' For a new entry any equal name is a duplicate; when editing, the flow with the
                ' same GUID as PortataIndiretta is excluded, so saving an unchanged name does not
                ' clash with itself.
                If NuovoInserimentoIndiretta Then
                    ' The typed name is trimmed and passed through controlloStringaDaRegistrare,
                    ' the same treatment used when a name is saved, so "  Aria " matches a stored
                    ' "Aria".
                    If portata.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) Then
                        MsgBox(My.Resources.La_portata_indiretta_con_la_de, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        txtNome.Focus()
                        Return False
                    End If
                Else
                    If portata.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) And portata.GUID <> PortataIndiretta.GUID Then
                        MsgBox(My.Resources.La_portata_indiretta_con_la_de, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        txtNome.Focus()
                        Return False
                    End If
                End If
            Next
        End If
        ControlliCampi_Indiretta = True
    End Function

    ''' <summary>
    ''' Fills an empty name with the default direct-flow name before validating, so the name check
    ''' never sees an empty string.
    ''' </summary>
    Public Function ControlliCampi() As Boolean
        On Error Resume Next
        If txtNome.Text = "" Then
            txtNome.Text = clLocale_Ventilazione_Portata.CreaNome_Default_PortataDiretta(ilLocale.Descrizione, QualeServizio_Attivo)
        End If
        ' Indirect flows get the name check and also the mechanical checks unless natural; direct
        ' flows get only the mechanical checks.
        If Not boolDiretta Then
            If Not ControlliCampi_Indiretta() Then Exit Function
            If Not boolNaturale Then
                If Not ControlliCampi_Meccanica() Then Exit Function
            End If
        Else
            If Not ControlliCampi_Meccanica() Then Exit Function
        End If
        ControlliCampi = True
    End Function

    ''' <summary>
    ''' Returns False without saving when validation fails; after a save both message flags are set
    ''' back to True.
    ''' </summary>
    Public Function Registra(localeDaRegistrare As clLocale_11300) As Boolean
        On Error Resume Next
        If ControlliCampi() Then
            Salva(localeDaRegistrare)
        Else
            Return False
        End If
        messPortataImmElevata = True
        messPortataEstrElevata = True
        Return True
    End Function

    Private Sub cmbFlussoProvenienteDa_Indiretta_SelectedIndexChanged(sender As Object, e As EventArgs)
        Modificato = True
    End Sub

    Private Sub txtAw_Indiretta_TextChanged(sender As Object, e As EventArgs)
        Modificato = True
    End Sub

    ''' <summary>
    ''' Loads the direct flow's name and exhaust flag, then selects the zone combo entry whose
    ''' stored id equals IDZNR_Serra.
    ''' </summary>
    Private Sub Mostra_DatiPortataDiretta_VentilazioneMeccanica()
        On Error Resume Next
        txtNome.Text = ControlliStringhe.controlloStringaDaVisualizzare(PortataDirettaMeccanica.Nome)
        chkFlussoEspulsoAmbienteNon_Diretta.Checked = PortataDirettaMeccanica.boolFlussoEspulsoAmbienteNon
        For Each elemento As clElementoComboInfoAggiuntiva In cmbZNR_Serra_Diretta.Items
            ' InfoAggiuntiva holds the zone id as text, written by CaricaCombo, so it is converted
            ' to a number before comparing.
            If CDbl(elemento.InfoAggiuntiva) = PortataDirettaMeccanica.IDZNR_Serra Then
                cmbZNR_Serra_Diretta.SelectedItem = elemento
                Exit For
            End If
        Next
        ' When no entry matches, the first zone is selected, so a later save of the direct flow
        ' stores that zone's id.
        If cmbZNR_Serra_Diretta.SelectedIndex = -1 And cmbZNR_Serra_Diretta.Items.Count > 0 Then
            cmbZNR_Serra_Diretta.SelectedIndex = 0
        End If
    End Sub

    Private Sub Mostra_DatiVentilazioneMeccanica(VentilazioneMeccanica As clLocale_Ventilazione_PortataMeccanica)
        On Error Resume Next
        ' The type list is rebuilt first, because its length depends on the active service and the
        ' stored index is applied to it below.
        CaricaCombo_TipologiaVentilazione()
        Select Case QualeServizio_Attivo
            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                lblT_ImmissioneFlussoAria.Text = My.Resources.Temperatura_invernale_di_immis
            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                lblT_ImmissioneFlussoAria.Text = My.Resources.Temperatura_estiva_di_immissio
            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                lblT_ImmissioneFlussoAria.Text = My.Resources.Temperatura_di_immissione_del_
        End Select
        ' Free cooling is shown only for the cooling service or in simplified mode.
        chkFreeCooling.Visible = QualeServizio_Attivo = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento Or Semplificato
        PictureBoxFreeCooling.Visible = QualeServizio_Attivo = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento Or Semplificato
        ' With the Ventilazione service the list has two entries, so a stored index of 2 is
        ' ignored and the freshly cleared combo stays unselected.
        If cmbTipologiaVentilazione.Items.Count > VentilazioneMeccanica.cmbTipologiaVentilazione Then
            cmbTipologiaVentilazione.SelectedIndex = VentilazioneMeccanica.cmbTipologiaVentilazione
        End If
        chkFreeCooling.Checked = VentilazioneMeccanica.boolFreeCooling
        cmbTipologiaDiffusore.SelectedIndex = VentilazioneMeccanica.cmbTipologiaDiffusore
        chkImpiantoMistoAriaAcqua.Checked = VentilazioneMeccanica.boolImpiantoMistoAriaAcqua
        cmbDescrizioneImpiantoMisto.SelectedIndex = VentilazioneMeccanica.cmbDescrizioneImpiantoMisto
        cmbFunzionamentoVentilatori.Text = clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(VentilazioneMeccanica.enumFunzionamentoVentilatori)
        ' In simplified mode the three efficiency boxes show each service's own direct mechanical
        ' flow, read from ilLocale, instead of the passed object.
        If Not Semplificato Then
            txtEtahru_eff.Text = Format(VentilazioneMeccanica.Eta_hru_eff, "0.00")
        Else
            txtEtahru_eff.Text = Format(ilLocale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento).PortataDiretta.PortataMeccanica.Eta_hru_eff, "0.00")
            txtEtahru_eff_C.Text = Format(ilLocale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento).PortataDiretta.PortataMeccanica.Eta_hru_eff, "0.00")
            txtEtahru_eff_V.Text = Format(ilLocale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione).PortataDiretta.PortataMeccanica.Eta_hru_eff, "0.00")
        End If
        ' When mch is set, stored flows are multiplied by 3600 and shown with one decimal, so
        ' 0.025 displays as 90.0; otherwise the stored value is shown with four decimals.
        Dim fattore As Double = CDbl(IIf(VentilazioneMeccanica.mch, 3600, 1))
        If VentilazioneMeccanica.mch Then
            txtqve_ext.Text = Format(VentilazioneMeccanica.qve_ext * fattore, "#,##0.0")
            txtqve_sup.Text = Format(VentilazioneMeccanica.qve_sup * fattore, "#,##0.0")
            txtqve_night.Text = Format(VentilazioneMeccanica.qve_night * fattore, "#,##0.0")
        Else
            txtqve_ext.Text = Format(VentilazioneMeccanica.qve_ext, "#,##0.0000")
            txtqve_sup.Text = Format(VentilazioneMeccanica.qve_sup, "#,##0.0000")
            txtqve_night.Text = Format(VentilazioneMeccanica.qve_night, "#,##0.0000")
        End If
        cmbUM.Tag = "A"
        cmbUM.SelectedIndex = CInt(IIf(VentilazioneMeccanica.mch, 1, 0))
        cmbUM.Tag = ""
        cmbUM2.Tag = "A"
        cmbUM2.SelectedIndex = CInt(IIf(VentilazioneMeccanica.mch, 1, 0))
        cmbUM2.Tag = ""
        ' Decimal places follow the chosen unit, matching the formats above: 1 for index 1, 4
        ' otherwise.
        If cmbUM.SelectedIndex = 1 Then
            txtqve_ext.NumeroDecimali = 1
            txtqve_sup.NumeroDecimali = 1
            txtqve_night.NumeroDecimali = 1
        Else
            txtqve_ext.NumeroDecimali = 4
            txtqve_sup.NumeroDecimali = 4
            txtqve_night.NumeroDecimali = 4
        End If
        chkPresenteSistemaControlloPortata.Checked = VentilazioneMeccanica.boolPresenteSistemaControlloPortata
        cmbTipoSensore.SelectedIndex = VentilazioneMeccanica.cmbTipoSensore
        cmbTipoSensore2.SelectedIndex = VentilazioneMeccanica.cmbTipoSensore2
        chkFlussoAria.Checked = VentilazioneMeccanica.boolFlussoAria
        ' Cooling uses the "c" temperature box and every other service the "h" box; the save below
        ' and the visibility rule in chkFlussoAria_CheckedChanged follow the same split.
        If QualeServizio_Attivo = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento Then
            txtT_ImmissioneFlussoAriac.Text = Format(VentilazioneMeccanica.T_ImmissioneFlussoAria, "#,##0.00")
        Else
            txtT_ImmissioneFlussoAriah.Text = Format(VentilazioneMeccanica.T_ImmissioneFlussoAria, "#,##0.00")
        End If
    End Sub

    ''' <summary>
    ''' The option controlled by the climate system is added only for the heating and cooling
    ''' services, so index 2 exists only there.
    ''' </summary>
    Private Sub CaricaCombo_TipologiaVentilazione()
        On Error Resume Next
        cmbTipologiaVentilazione.BeginUpdate()
        cmbTipologiaVentilazione.Items.Clear()
        cmbTipologiaVentilazione.Items.Add("Ventilazione meccanica controllata")
        cmbTipologiaVentilazione.Items.Add("Ventilazione ibrida (meccanica e naturale)")
        If Not (QualeServizio_Attivo = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione) Then
            cmbTipologiaVentilazione.Items.Add("Ventilazione meccanica controllata da impianto di climatizzazione")
        End If
        cmbTipologiaVentilazione.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills the zone combo from the global unconditioned-zone array, indexed from 1 to
    ''' gb_numZoneNon, keeping only zones of type 0 or 1 and storing each id as text.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next
        cmbZNR_Serra_Diretta.BeginUpdate()
        cmbZNR_Serra_Diretta.Items.Clear()
        For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
            With ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i)
                Select Case .TipoZNR
                    Case 0, 1
                        Dim elemento As New clElementoComboInfoAggiuntiva
                        elemento.Text = .Nome
                        elemento.InfoAggiuntiva = CStr(.id)
                        cmbZNR_Serra_Diretta.Items.Add(elemento)
                        elemento = Nothing
                End Select
            End With
        Next
        cmbZNR_Serra_Diretta.EndUpdate()
    End Sub

    ''' <summary>
    ''' Marks the form modified and shows the temperature panel only while the box is ticked.
    ''' </summary>
    Private Sub chkFlussoAria_CheckedChanged(sender As Object, e As EventArgs) Handles chkFlussoAria.CheckedChanged
        Modificato = True
        PanelTFlussoAria.Visible = chkFlussoAria.Checked
        txtT_ImmissioneFlussoAriah.Visible = QualeServizio_Attivo <> clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
        ' In simplified mode the cooling box is shown for every service; the heating box shows
        ' whenever the service is not cooling.
        txtT_ImmissioneFlussoAriac.Visible = QualeServizio_Attivo = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento Or Semplificato
    End Sub

    ''' <summary>
    ''' When no zone is selected, IDZNR_Serra keeps its previous value.
    ''' </summary>
    Private Sub Salva_DatiPortataDiretta_VentilazioneMeccanica(portataDiretta As clLocale_Ventilazione_PortataDiretta)
        On Error Resume Next
        portataDiretta.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)
        portataDiretta.boolFlussoEspulsoAmbienteNon = chkFlussoEspulsoAmbienteNon_Diretta.Checked
        If cmbZNR_Serra_Diretta.SelectedItem IsNot Nothing Then
            portataDiretta.IDZNR_Serra = CInt(CType(cmbZNR_Serra_Diretta.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
        End If
    End Sub

    ''' <summary>
    ''' Reverse of Mostra_DatiVentilazioneMeccanica: control values go back into
    ''' VentilazioneMeccanica, with the same per-service and simplified-mode splits.
    ''' </summary>
    Private Sub Salva_DatiVentilazioneMeccanica(VentilazioneMeccanica As clLocale_Ventilazione_PortataMeccanica, forzaSalvaFreeCooling As Boolean)
        On Error Resume Next
        ' The combo index is cast straight to the enum, so enum values follow the order of the
        ' items added in CaricaCombo_TipologiaVentilazione.
        VentilazioneMeccanica.cmbTipologiaVentilazione = CType(cmbTipologiaVentilazione.SelectedIndex, clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione)
        VentilazioneMeccanica.cmbTipologiaDiffusore = cmbTipologiaDiffusore.SelectedIndex
        VentilazioneMeccanica.boolImpiantoMistoAriaAcqua = chkImpiantoMistoAriaAcqua.Checked
        VentilazioneMeccanica.cmbDescrizioneImpiantoMisto = cmbDescrizioneImpiantoMisto.SelectedIndex
        ' Fan mode is parsed from the displayed text with Enum_FunzionamentoVentilatori, the
        ' inverse of Stringa_FunzionamentoVentilatori used when loading.
        VentilazioneMeccanica.enumFunzionamentoVentilatori = clLocale_Ventilazione_PortataMeccanica.Enum_FunzionamentoVentilatori(cmbFunzionamentoVentilatori.Text)
        If Not Semplificato Then
            VentilazioneMeccanica.Eta_hru_eff = CDbl(txtEtahru_eff.Text)
        Else
            ilLocale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento).PortataDiretta.PortataMeccanica.Eta_hru_eff = CDbl(txtEtahru_eff.Text)
            ilLocale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento).PortataDiretta.PortataMeccanica.Eta_hru_eff = CDbl(txtEtahru_eff_C.Text)
            ilLocale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione).PortataDiretta.PortataMeccanica.Eta_hru_eff = CDbl(txtEtahru_eff_V.Text)
        End If
        ' Per-hour input is divided by 3600 before storing, so 90.0 becomes 0.025; the unit is
        ' read from cmbUM only.
        Dim fattore As Double = CDbl(IIf(cmbUM.SelectedIndex = 1, 3600, 1))
        VentilazioneMeccanica.qve_ext = CDbl(txtqve_ext.Text) / fattore
        VentilazioneMeccanica.qve_sup = CDbl(txtqve_sup.Text) / fattore
        VentilazioneMeccanica.qve_night = CDbl(txtqve_night.Text) / fattore
        ' For heating, unless forzaSalvaFreeCooling is set, the night flow is zeroed and free
        ' cooling is turned off regardless of the form.
        If QualeServizio_Attivo <> clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento Or forzaSalvaFreeCooling Then
            VentilazioneMeccanica.boolFreeCooling = chkFreeCooling.Checked
        Else
            VentilazioneMeccanica.qve_night = 0
            VentilazioneMeccanica.boolFreeCooling = False
        End If
        ' mch is stored after the flows, from the same cmbUM index used for the factor, so the
        ' next load scales them back the same way.
        VentilazioneMeccanica.mch = cmbUM.SelectedIndex = 1
        VentilazioneMeccanica.boolPresenteSistemaControlloPortata = chkPresenteSistemaControlloPortata.Checked
        VentilazioneMeccanica.cmbTipoSensore = cmbTipoSensore.SelectedIndex
        VentilazioneMeccanica.cmbTipoSensore2 = cmbTipoSensore2.SelectedIndex
        VentilazioneMeccanica.boolFlussoAria = chkFlussoAria.Checked
        If QualeServizio_Attivo = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento Then
            VentilazioneMeccanica.T_ImmissioneFlussoAria = CDbl(txtT_ImmissioneFlussoAriac.Text)
        Else
            VentilazioneMeccanica.T_ImmissioneFlussoAria = CDbl(txtT_ImmissioneFlussoAriah.Text)
        End If
    End Sub
End Class
