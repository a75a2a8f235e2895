' Moves a heated zone's ventilation, indoor-condition and domestic hot water data between this
' user control's fields and a clZonaRiscaldata_11300 instance. The AggiornaIstanza methods write
' control values into the zone, while the CaricaDati methods do the reverse and rebuild the
' non-residential activity grid from a semicolon-separated memo. Ventilation settings are gathered
' through CtrVentilazioneZona1 into pLocalePerVentilazioneDiZona and stored on the zone as XML.
' Aggiorna_fRH_Zona fills txtfRH from a fixed lookup table keyed by the attenuation, recovery-time
' and building-mass selections.
Imports System.Data.SqlServerCe
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports System.Windows.Forms

Partial Public Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

#Region "ACS"


    ''' <summary>
    ''' Writes envelope permeability, exposure, n50 and the ventilation services into the zone.
    ''' Ventilation is stored only when pLocalePerVentilazioneDiZona exists and the zone ventilation
    ''' checkbox is ticked; the percentage flag is written regardless.
    ''' </summary>
    Private Sub AggiornaIstanzaZonaR_Ventilazione_2013(ZonaDaRegistrare As Archivi.Edificio.clZonaRiscaldata_11300)
        ' With Resume Next, a failing assignment is skipped and the remaining fields are still
        ' written.
        On Error Resume Next

        ZonaDaRegistrare.cmbPermeabilitaInvolucro_2013 = cmbPermeabilitaInvolucro.SelectedIndex
        ZonaDaRegistrare.cmbEsposizione_2013 = cmbEsposizione.SelectedIndex

        ' n50 is stored as Single, so the control value is narrowed by CSng.
        ZonaDaRegistrare.n50 = CSng(txtN50.Value)

        If Not pLocalePerVentilazioneDiZona Is Nothing And chkPresenteVENTILAZIONE_Zona.Checked = True Then
            ' Registra must run first, so entry 0 of collVentilazione_Servizi holds the current
            ' control values before it is cloned below.
            CtrVentilazioneZona1.Registra(pLocalePerVentilazioneDiZona)

            ' Entry 0 is the template: every other service entry is rebuilt from it. With one
            ' entry or none, the loop body never runs.
            For i = 1 To pLocalePerVentilazioneDiZona.collVentilazione_Servizi.Count - 1
                ' The old entry i is discarded and replaced by a fresh clone of entry 0, so only
                ' the fields set below differ from the template.
                pLocalePerVentilazioneDiZona.collVentilazione_Servizi(i) = pLocalePerVentilazioneDiZona.collVentilazione_Servizi(0).Clone
                With pLocalePerVentilazioneDiZona.collVentilazione_Servizi(i)
                    .QualeServizio = i
                    If Not .PortataDiretta Is Nothing Then
                        If Not .PortataDiretta.PortataMeccanica Is Nothing Then

                            If .QualeServizio = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento Then
                                .PortataDiretta.PortataMeccanica.T_ImmissioneFlussoAria = CtrVentilazioneZona1.txtT_ImmissioneFlussoAriac.Value
                                .PortataDiretta.PortataMeccanica.Eta_hru_eff = CtrVentilazioneZona1.txtEtahru_eff_C.Value
                                .PortataDiretta.PortataMeccanica.boolFreeCooling = CtrVentilazioneZona1.chkFreeCooling.Checked
                                ' With unit index 1 the night flow is divided by 3600, e.g. 360
                                ' becomes 0.1; any other index keeps the typed value.
                                Dim moltiplI_um As Double = IIf(CtrVentilazioneZona1.cmbUM.SelectedIndex = 1, 3600, 1)
                                .PortataDiretta.PortataMeccanica.qve_night = (CtrVentilazioneZona1.txtqve_night.Value / moltiplI_um)

                                .PortataDiretta.PortataMeccanica.T_ImmissioneFlussoAria = CtrVentilazioneZona1.txtT_ImmissioneFlussoAriac.Value

                                ' Free cooling and night flow are also pushed back into entry 0,
                                ' so clones made at higher indices after the cooling entry carry
                                ' them too.
                                pLocalePerVentilazioneDiZona.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.boolFreeCooling = CtrVentilazioneZona1.chkFreeCooling.Checked
                                pLocalePerVentilazioneDiZona.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.qve_night = (CtrVentilazioneZona1.txtqve_night.Value / moltiplI_um)

                            End If

                            ' The ventilation service is always forced to controlled mechanical
                            ' ventilation, with its own efficiency field, whatever the template
                            ' held.
                            If .QualeServizio = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione Then
                                .PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata
                                .PortataDiretta.PortataMeccanica.Eta_hru_eff = CtrVentilazioneZona1.txtEtahru_eff_V.Value
                            End If
                        End If
                    End If
                End With
            Next i
            ' The whole service collection, entry 0 included, is saved on the zone as a single XML
            ' string.
            ZonaDaRegistrare.VentilazioneGenerale = pLocalePerVentilazioneDiZona.collVentilazione_Servizi.ToXML
        End If
        ' Clears the control's modified flag once its values have been taken over.
        If Not CtrVentilazioneZona1 Is Nothing Then CtrVentilazioneZona1.Modificato = False
        If Not chkZona_VentilazionePercentuale Is Nothing Then
            ZonaDaRegistrare.VentilazionePercentuale = chkZona_VentilazionePercentuale.Checked
        End If

    End Sub
    ''' <summary>
    ''' Copies the control's heating/cooling set-points and summer/winter humidity into the zone.
    ''' </summary>
    Private Sub AggiornaIstanzaZonaR_Temperature(ZonaDaRegistrare As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next
        ZonaDaRegistrare.TempIntRiscaldamento = TIntRisc
        ZonaDaRegistrare.TempIntRaffrescamento = TIntRaff
        ZonaDaRegistrare.Umidita_Estiva = UmiditaEstiva
        ZonaDaRegistrare.Umidita_Invernale = UmiditaInvernale
    End Sub
    Private Sub AggiornaIstanzaZonaR_ACS(ZonaDaRegistrare As Archivi.Edificio.clZonaRiscaldata_11300)

        On Error Resume Next

        ' While the data listener is suspended nothing is written, so the zone keeps its previous
        ' hot water data.
        If dataListener.IsSospeso Then Exit Sub


        ' The zone stores absence, so the presence checkbox is inverted.
        ZonaDaRegistrare.boolACSassente = Not chkPresenteACS.Checked
        ZonaDaRegistrare.QwSpecificato = chkQwnd.Checked
        ' Twelve monthly values, indices 0 to 11, one per text box txtQw0..txtQw11.
        ZonaDaRegistrare.Qwnd_mensile(0) = txtQw0.Value
        ZonaDaRegistrare.Qwnd_mensile(1) = txtQw1.Value
        ZonaDaRegistrare.Qwnd_mensile(2) = txtQw2.Value
        ZonaDaRegistrare.Qwnd_mensile(3) = txtQw3.Value
        ZonaDaRegistrare.Qwnd_mensile(4) = txtQw4.Value
        ZonaDaRegistrare.Qwnd_mensile(5) = txtQw5.Value
        ZonaDaRegistrare.Qwnd_mensile(6) = txtQw6.Value
        ZonaDaRegistrare.Qwnd_mensile(7) = txtQw7.Value
        ZonaDaRegistrare.Qwnd_mensile(8) = txtQw8.Value
        ZonaDaRegistrare.Qwnd_mensile(9) = txtQw9.Value
        ZonaDaRegistrare.Qwnd_mensile(10) = txtQw10.Value
        ZonaDaRegistrare.Qwnd_mensile(11) = txtQw11.Value

        ZonaDaRegistrare.RecuperoCaloreDocce = chkDocce.Checked
        ZonaDaRegistrare.EffScambiatore = txtEffScambiatore.Value

        ZonaDaRegistrare.NrDocceRcupero = txtDocceRecupero.Value
        ZonaDaRegistrare.NrDocceSenzaRcupero = txtDocceNoRecupero.Value
        ZonaDaRegistrare.NrVasche = txtVasche.Value

        ' The non-residential activity data is written last, after the residential hot water
        ' fields.
        AggiornaIstanzaZonaR_ACS_NonResidenziale(ZonaDaRegistrare)


    End Sub
    ''' <summary>
    ''' Mirror of AggiornaIstanzaZonaR_ACS: fills the hot water controls from the zone, then reloads
    ''' the non-residential activity grid.
    ''' </summary>
    Private Sub CaricaDati_Zona_ACS(zonaDaCaricare As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next
        chkPresenteACS.Checked = Not zonaDaCaricare.boolACSassente
        ' The two radio buttons are kept opposite: the per-day option is checked exactly when the
        ' whole-year one is not.
        RadioGGAnno_11300.Checked = Not RadioAnnoIntero_11300.Checked
        ' The specified-demand box is checked only if the zone saved it as specified and the
        ' project uses the dynamic hourly method; otherwise it loads unchecked even if saved as
        ' true.
        chkQwnd.Checked = zonaDaCaricare.QwSpecificato AndAlso Archivi.clGLOBAL.prog.IsDinamicoOrario

        txtQw0.Value = zonaDaCaricare.Qwnd_mensile(0)
        txtQw1.Value = zonaDaCaricare.Qwnd_mensile(1)
        txtQw2.Value = zonaDaCaricare.Qwnd_mensile(2)
        txtQw3.Value = zonaDaCaricare.Qwnd_mensile(3)
        txtQw4.Value = zonaDaCaricare.Qwnd_mensile(4)
        txtQw5.Value = zonaDaCaricare.Qwnd_mensile(5)
        txtQw6.Value = zonaDaCaricare.Qwnd_mensile(6)
        txtQw7.Value = zonaDaCaricare.Qwnd_mensile(7)
        txtQw8.Value = zonaDaCaricare.Qwnd_mensile(8)
        txtQw9.Value = zonaDaCaricare.Qwnd_mensile(9)
        txtQw10.Value = zonaDaCaricare.Qwnd_mensile(10)
        txtQw11.Value = zonaDaCaricare.Qwnd_mensile(11)

        chkDocce.Checked = zonaDaCaricare.RecuperoCaloreDocce
        txtEffScambiatore.Value = zonaDaCaricare.EffScambiatore

        txtDocceRecupero.Value = zonaDaCaricare.NrDocceRcupero
        txtDocceNoRecupero.Value = zonaDaCaricare.NrDocceSenzaRcupero
        txtVasche.Value = zonaDaCaricare.NrVasche

        ' Rebuilds the activity grid after the residential fields are loaded.
        CaricaDati_Zona_ACS_NonResidenziale(zonaDaCaricare)

    End Sub

    ''' <summary>
    ''' Picks fRH from a fixed table and shows it in txtfRH. The combos are matched by their text
    ''' (mass by index), and any unmatched combination leaves fRH at 0.
    ''' </summary>
    Private Sub Aggiorna_fRH_Zona()
        Dim fRH As Double
        On Error Resume Next


        ' Residential: attenuation drop "1" to "3" times recovery time "1" to "4"; e.g. drop "2"
        ' and time "3" give 9.
        If residenziale Then
            ' casi residenziale

            Select Case cmbCadutaTempAttenuazione.Text
                Case "1"

                    Select Case cmbTempoRipresa.Text
                        Case "1"
                            fRH = 11
                        Case "2"
                            fRH = 6
                        Case "3"
                            fRH = 4
                        Case "4"
                            fRH = 2
                    End Select
                Case "2"
                    Select Case cmbTempoRipresa.Text
                        Case "1"
                            fRH = 22
                        Case "2"
                            fRH = 11
                        Case "3"
                            fRH = 9
                        Case "4"
                            fRH = 7
                    End Select
                Case "3"
                    Select Case cmbTempoRipresa.Text
                        Case "1"
                            fRH = 45
                        Case "2"
                            fRH = 22
                        Case "3"
                            fRH = 16
                        Case "4"
                            fRH = 13
                    End Select
            End Select

        Else 'qui gestiamo case 2 e case 3 per le non residenziali


            ' Non-residential adds building mass as a third key and has no row for drop "1", so
            ' that choice yields 0. Example: drop "3", mass index 1, time "2" give 20.
            Select Case cmbCadutaTempAttenuazione.Text

                Case "2" 'altamente attenuato
                    Select Case cmbMassaEdificio.SelectedIndex
                        Case 0 'Medi
                            Select Case cmbTempoRipresa.Text
                                Case "1"
                                    fRH = 18
                                Case "2"
                                    fRH = 9
                                Case "3"
                                    fRH = 6
                                Case "4"
                                    fRH = 4
                            End Select

                        Case 1 'Leggeri
                            Select Case cmbTempoRipresa.Text
                                Case "1"
                                    fRH = 23
                                Case "2"
                                    fRH = 16
                                Case "3"
                                    fRH = 13
                                Case "4"
                                    fRH = 11
                            End Select

                        Case 2 'assenti
                            Select Case cmbTempoRipresa.Text
                                Case "1"
                                    fRH = 25
                                Case "2"
                                    fRH = 22
                                Case "3"
                                    fRH = 18
                                Case "4"
                                    fRH = 16
                            End Select
                    End Select

                Case "3" 'Media
                    Select Case cmbMassaEdificio.SelectedIndex
                        Case 0 'Medi
                            Select Case cmbTempoRipresa.Text
                                Case "1"
                                    fRH = 27
                                Case "2"
                                    fRH = 18
                                Case "3"
                                    fRH = 11
                                Case "4"
                                    fRH = 6
                            End Select
                        Case 1 'Leggeri
                            Select Case cmbTempoRipresa.Text
                                Case "1"
                                    fRH = 30
                                Case "2"
                                    fRH = 20
                                Case "3"
                                    fRH = 16
                                Case "4"
                                    fRH = 13
                            End Select

                        Case 2 'assenti
                            Select Case cmbTempoRipresa.Text
                                Case "1"
                                    fRH = 27
                                Case "2"
                                    fRH = 23
                                Case "3"
                                    fRH = 18
                                Case "4"
                                    fRH = 16
                            End Select
                    End Select


                Case "4" 'Bassa
                    Select Case cmbMassaEdificio.SelectedIndex
                        Case 0 'Medi
                            Select Case cmbTempoRipresa.Text
                                Case "1"
                                    fRH = 36
                                Case "2"
                                    fRH = 22
                                Case "3"
                                    fRH = 18
                                Case "4"
                                    fRH = 11
                            End Select
                        Case 1 'Leggeri
                            Select Case cmbTempoRipresa.Text
                                Case "1"
                                    fRH = 27
                                Case "2"
                                    fRH = 24
                                Case "3"
                                    fRH = 18
                                Case "4"
                                    fRH = 16
                            End Select

                        Case 2 'assenti
                            Select Case cmbTempoRipresa.Text
                                Case "1"
                                    fRH = 31
                                Case "2"
                                    fRH = 25
                                Case "3"
                                    fRH = 18
                                Case "4"
                                    fRH = 16
                            End Select
                    End Select
            End Select


        End If
        ' Written even when no case matched, so the box then shows 0.
        txtfRH.Value = fRH


    End Sub

#End Region


#Region "non residenziale"

    ''' <summary>
    ''' Reads the memo as alternating activity-type/Nu pairs and appends one grid row per pair; the
    ''' rows are appended without removing rows already in the grid. If the grid ends up empty while
    ''' the non-residential panel is visible, a new row is added through the Nuova button.
    ''' </summary>
    Private Sub CaricaDati_Zona_ACS_NonResidenziale(zonaDaCaricare As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        Grid_TipoAttivita_ACS.BeginUpdate()

        Dim elemento = Split(zonaDaCaricare.MEMO_TipoAttivitaACS_2013, ";")


        ' idx also advances inside the body, so it steps by 2 over pairs (idx-1, idx). Example:
        ' "3;1.5;5;2" has 4 elements: idx 1 reads type 3 with Nu 1.5, idx 3 reads type 5 with Nu
        ' 2, idx 5 ends the loop. An empty memo adds no rows.
        For idx = 1 To (elemento.Length - 1)
            Dim pTipoAttivitaEnum As mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013
            Dim pNu As Double
            With Grid_TipoAttivita_ACS
                ' The new row's index equals RowCount, which the following lines use as the target
                ' row.
                .RowCount += 1
            End With
            pTipoAttivitaEnum = CType(elemento(idx - 1), mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013)
            pNu = Val(elemento(idx))


            Grid_TipoAttivita_ACS(Grid_TipoAttivita_ACS.RowCount, 1).Text = mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_aString(pTipoAttivitaEnum)

            ' The type-based Nu setup runs before the stored Nu is written, so for types that
            ' require Nu the memo value overrides it.
            TipologiaAttivita_ACS_SettaNu_RispettoSceltaTipo(Grid_TipoAttivita_ACS.RowCount, pTipoAttivitaEnum)

            If mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_RichiedeNu(pTipoAttivitaEnum) Then

                Grid_TipoAttivita_ACS(Grid_TipoAttivita_ACS.RowCount, 3).CellValue = pNu

            End If

            idx += 1
        Next


        WarningBoxACS.Hide()

        ' Ensures a visible non-residential panel never shows an empty activity list.
        If Grid_TipoAttivita_ACS.RowCount = 0 AndAlso PanelACS_ZONA_nonRes.Visible = True Then

            btnTipoAttivita_ACS_Nuova.PerformClick()

        End If

        ' Delete-button availability depends on the row count just built.
        AbilitaDisabilita_EliminaTipologiaAttivita_ACS()

        ' Closes the BeginUpdate batch; the Refresh repaints the grid with all appended rows.
        Grid_TipoAttivita_ACS.EndUpdate()
        Grid_TipoAttivita_ACS.Refresh()

    End Sub


#End Region
End Class
