' Imports a biomass heat generator picked from the archive into this control's input fields.
' SelezionaGeneratoreDaArchivio first checks the project temperatures shown on screen. It then
' opens the archive dialog filtered to biomass units and to the current plant's fluid, loads the
' chosen record by id, and finds which of the record's three test columns lies closest to the
' project test temperature. Depending on the generator instance's calculation method (simplified,
' B2 or B3) it fills a different set of fields, then sets the fuel combo and unlocks lockPn_Semp.
' ScaricaImmagine copies the record's picture locally under its own error handling.
Imports System.Math
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti


''' <summary>
''' PARTE DEL PRG DEDICATA AI METODI
''' </summary>
''' <remarks></remarks>
Partial Public Class ctrGEN_Biomassa
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' carica le caratteristiche di un generatore selezionato da archivio
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SelezionaGeneratoreDaArchivio()
        ' Gestione degli errori per le sezioni successive
        On Error GoTo ErroreImportazione

        ' Controllo che le temperature del progetto siano state inserite correttamente
        If FrameTACS_B2_B3.Visible Then  ' Se è abilitata la sezione ACS ...
            ' Cerca se la Temperatura è specificata
            If CDbl(txtTeta_w_gn_w.TextBox.Value) < 0 Then
                ' Comunico l'errore
                MsgBox(My.Resources.Resources.E_necessario_inserire_la_tempe1, MsgBoxStyle.Information, "TERMOLOG")
                ' A negative hot water temperature is rejected, while zero passes this check.
                txtTeta_w_gn_w.Focus()
                Exit Sub
            End If
        End If
        ' Controllo che le temperature del progetto siano state inserite correttamente
        If FrameTMandata_Ritorno.Visible Then
            ' Cerca se la Mandata é stata specificata
            If txtTMandataProgetto.Text = "" Then
                ' The supply and return checks run only while their frame is visible, so the CDbl
                ' calls below never see an empty box from this frame.
                MsgBox(My.Resources.Resources.E_necessario_inserire_la_tempe2, MsgBoxStyle.Information, "TERMOLOG")
                txtTMandataProgetto.Focus()
                Exit Sub
            End If
            ' cerca se la temperatura del ritorno è specificata
            If txtTRitornoProgetto.Text = "" Then
                ' Comunico l'errore e lo segnalo
                MsgBox(My.Resources.Resources.E_necessario_inserire_la_tempe3, MsgBoxStyle.Information, "TERMOLOG")
                ' Focus goes to the missing field so the user can fill it before retrying the
                ' import.
                txtTRitornoProgetto.Focus()
                Exit Sub
            End If
            ' Cerco se le temperature sono corrette
            If (CDbl(txtTRitornoProgetto.TextBox.Value) <= 0 Or CDbl(txtTMandataProgetto.TextBox.Value) <= 0) AndAlso Not diretto Then
                ' Or is not short-circuiting, so both boxes are converted. A zero or negative
                ' value in either one blocks the import unless diretto is set.
                MsgBox(My.Resources.Resources.Attenzione_controlla_le_temper & vbCr & My.Resources.Resources.Devono_essere_presenti_entramb, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                txtTMandataProgetto.Focus()
                Exit Sub
            End If
        End If

        ' TprovaCorretta is the reference temperature that decides which of the archive's three
        ' test columns is imported.
        Dim TprovaCorretta As Double = 0
        If FrameTACS_B2_B3.Visible Then
            ' When the hot water section is shown, its temperature is the reference. Otherwise the
            ' mean test temperature label is used.
            TprovaCorretta = txtTeta_w_gn_w.TextBox.Value
        Else
            ' The label text is converted implicitly to Double, so non-numeric text ends up in the
            ' error handler.
            TprovaCorretta = lblTMediaProva.Text
        End If
        ' Visualizzo la finestra archivi generatore di calore
        Dim edificio As Archivi.Edificio.Edificio = Archivi.ClGlobal.edificio


        ' The three "STATODIFATTO" arguments select the as-built state of the building's active
        ' central plants for the current project.
        Dim lista_centrali = edificio.Get_CentraliTermiche_Attive(Archivi.ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
        ' The plant that owns this generator instance is looked up by its GUID and handed to the
        ' archive dialog.
        Dim centralescelta As Archivi.cl_CentraleTermica = lista_centrali.Find(istanzaGeneratore.GUID_appartenenza)


        ' The dialog is filtered to biomass generators. The fluid is water when the plant type is
        ' hydronic and air for any other type.
        Using frm As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.BIOMASSE, IIf(tipoCentrale = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, Generatore.E_FLUIDO.acqua, Generatore.E_FLUIDO.aria), True, False, centralescelta, False)

            ' StoSelezionandoGeneratore puts the dialog in selection mode. After the modal
            ' ShowDialog returns, idSelezione holds the chosen record.
            frm.StoSelezionandoGeneratore = True
            frm.ShowDialog()
            ' An idSelezione of 0 means nothing was chosen, so no field changes and the Using
            ' block only disposes the dialog.
            If frm.idSelezione <> 0 Then
                '   l'utente ha selezionato un generatore
                Dim gen_da_importare As New Generatore
                '   Carica il generatore selezionato da archivio
                gen_da_importare.RetrieveFromId(Termolog.Strumenti.Programma.Nome_db, frm.idSelezione)

                ' The distance from the reference temperature to each of the record's three test
                ' mean temperatures decides the column used for power, flow and efficiency.
                Dim diff30 As Double = Abs(TprovaCorretta - gen_da_importare.TmediaProva1)
                Dim diff60 As Double = Abs(TprovaCorretta - gen_da_importare.TmediaProva2)
                Dim diff100 As Double = Abs(TprovaCorretta - gen_da_importare.TmediaProva3)
                ' indicecamp picks the closest column (1, 2 or 3). On a tie the lower index wins
                ' because only strict less-than moves it.
                Dim indicecamp As Integer = 1
                Dim diff_min As Double = diff30
                ' Worked example: with a reference of 55 and test temperatures of 30, 50 and 70,
                ' the differences are 25, 5 and 15. Because 5 < 25 and 15 is not < 5, column 2 is
                ' chosen.
                If diff60 < diff30 Then
                    If diff100 < diff60 Then
                        diff_min = diff100
                        indicecamp = 3
                    Else
                        diff_min = diff60
                        indicecamp = 2
                    End If
                Else
                    ' When column 2 is not closer than column 1, column 3 can still win against
                    ' column 1. For example, with differences of 10, 12 and 4, column 3 is chosen.
                    If diff100 < diff30 Then
                        diff_min = diff100
                        indicecamp = 3
                    End If
                End If

                ' The picture is copied by ScaricaImmagine, whose errors do not stop the import.
                ScaricaImmagine(gen_da_importare)

                ' The flag records that the simplified method was used with a stove or fireplace.
                ' In that case the success message at the end is not shown, but the fuel and the
                ' unlock are still applied.
                Dim metodoA_e_stufaCamino As Boolean = False

                ' Each calculation method writes to its own group of controls, so only the fields
                ' of the instance's method are touched.
                Select Case istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione


                    Case TERMOLOG.Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato

                        '   Metodo A = tutto
                        If gen_da_importare.Tipologia = Generatore.E_TIPOLOGIA_GEN.stufa_camino Then
                            ' In the simplified method a stove or fireplace record fills none of
                            ' the method's fields. Only the fuel combo below is updated.
                            MsgBox(My.Resources.Resources.Questo_generatore_non_possiede, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                            metodoA_e_stufaCamino = True
                        Else
                            ' The combo index is the Tipologia value itself, so the combo items
                            ' must stay in enum order. Values below tradievlarix, or from
                            ' generatoredearia upward, fall back to tradievlarix.
                            cmbTipoGeneratore.SelectedIndex = IIf(gen_da_importare.Tipologia >= Generatore.E_TIPOLOGIA_GEN.generatoredearia Or gen_da_importare.Tipologia < Generatore.E_TIPOLOGIA_GEN.TIPOA, Generatore.E_TIPOLOGIA_GEN.TIPOA, gen_da_importare.Tipologia)

                            Select Case indicecamp

                                Case 1
                                    ' The nominal and intermediate values come from the chosen
                                    ' test column. The minimum power comes from the 30% load data
                                    ' of that same column.
                                    txtFi_gn_Pn_Semp.TextBox.Value = gen_da_importare.Dati100.Potenza1 'in KW
                                    txtFi_gn_Pn_SempMIN.TextBox.Value = gen_da_importare.Dati30.PotenzaMinima1 'in KW
                                    txtFi_gn_Pint_Semp.Value = gen_da_importare.Dati100.Portata1
                                    ' Efficiency above 1.5 is read as a percentage and divided by
                                    ' 100, while smaller values are taken as fractions already.
                                    ' For example, 92 becomes 0.92 and 0.92 stays as it is.
                                    txtValoreBase.Value = IIf(gen_da_importare.Dati100.Eta_1 > 1.5, gen_da_importare.Dati100.Eta_1 / 100, gen_da_importare.Dati100.Eta_1)
                                    chkValoreBaseDichiaratoFabbricante.Checked = True
                                Case 2
                                    txtFi_gn_Pn_Semp.TextBox.Value = gen_da_importare.Dati100.Potenza2 'in KW
                                    txtFi_gn_Pn_SempMIN.TextBox.Value = gen_da_importare.Dati30.PotenzaMinima2 'in KW
                                    txtFi_gn_Pint_Semp.Value = gen_da_importare.Dati100.Portata2
                                    txtValoreBase.Value = IIf(gen_da_importare.Dati100.Eta_2 > 1.5, gen_da_importare.Dati100.Eta_2 / 100, gen_da_importare.Dati100.Eta_2)
                                    chkValoreBaseDichiaratoFabbricante.Checked = True
                                Case 3
                                    txtFi_gn_Pn_Semp.TextBox.Value = gen_da_importare.Dati100.Potenza3 'in KW
                                    txtFi_gn_Pn_SempMIN.TextBox.Value = gen_da_importare.Dati30.PotenzaMinima3 'in KW
                                    txtFi_gn_Pint_Semp.Value = gen_da_importare.Dati100.Portata3
                                    txtValoreBase.Value = IIf(gen_da_importare.Dati100.Eta_3 > 1.5, gen_da_importare.Dati100.Eta_3 / 100, gen_da_importare.Dati100.Eta_3)
                                    chkValoreBaseDichiaratoFabbricante.Checked = True
                            End Select

                            ' The hot water fields are not tied to indicecamp: column 1 goes to
                            ' nominal, column 3 to minimum and column 2 to intermediate power.
                            txtFi_gn_Pn_SempW.TextBox.Value = gen_da_importare.DatiACS.Potenza1
                            txtFi_gn_Pn_SempMINW.TextBox.Value = gen_da_importare.DatiACS.Potenza3
                            txtFi_gn_Pint_SempW.Value = gen_da_importare.DatiACS.Potenza2

                            ' Auxiliary power is the sum of burner and pump when the record stores
                            ' them separately, otherwise the stored total. This is repeated for
                            ' the full-load, 30% and zero-load data.
                            If gen_da_importare.Dati100.ContributiSeparati Then
                                txtWaux_Pn_Semp.Value = gen_da_importare.Dati100.WBruciatore + gen_da_importare.Dati100.WPompa
                            Else
                                txtWaux_Pn_Semp.Value = gen_da_importare.Dati100.WTot
                            End If
                            If gen_da_importare.Dati30.ContributiSeparati Then
                                txtWaux_Pint_Semp.Value = gen_da_importare.Dati30.WBruciatore + gen_da_importare.Dati30.WPompa
                            Else
                                txtWaux_Pint_Semp.Value = gen_da_importare.Dati30.WTot
                            End If
                            If gen_da_importare.Dati0.ContributiSeparati Then
                                txtWaux_P0_Semp.Value = gen_da_importare.Dati0.WBruciatore + gen_da_importare.Dati0.WPompa
                            Else
                                txtWaux_P0_Semp.Value = gen_da_importare.Dati0.WTot
                            End If


                            ' Only an outdoor installation selects index 1. Every other
                            ' installation value falls back to index 0.
                            Select Case gen_da_importare.Installazione
                                Case Generatore.E_INSTALLAZIONE_GEN.esterno
                                    cmbF2.SelectedIndex = 1
                                Case Else
                                    cmbF2.SelectedIndex = 0
                            End Select

                            ' Installation modes other than on/off and multistage/modulating leave
                            ' cmbF5 and chkModulante as they were.
                            Select Case gen_da_importare.Funzionamento
                                Case Generatore.E_FUNZIONAMENTO.ON_OFF
                                    cmbF5.SelectedIndex = 0
                                    chkModulante.Checked = False
                                Case Generatore.E_FUNZIONAMENTO.MULTISTADIO_MODULANTE
                                    cmbF5.SelectedIndex = 1
                                    chkModulante.Checked = True
                            End Select

                            ' Any fan type other than none ticks the fan box.
                            If gen_da_importare.TipoVentilatore = Generatore.E_TIPOVENTILATORE.NESSUN_VENTILATORE Then
                                chkConVentilatore.Checked = False
                            Else
                                chkConVentilatore.Checked = True
                            End If


                            ' The return temperature text is converted to a number for each
                            ' comparison, so text that isn't numeric is reported by the error
                            ' handler. The bands are ≤40 → 0, 40–50 → 1, 50–60 → 2 and above 60 →
                            ' 3. For example, 45 selects index 1.
                            If txtTRitornoProgetto.Text <= 40 Then
                                cmbF7.SelectedIndex = 0
                            ElseIf txtTRitornoProgetto.Text > 40 And txtTRitornoProgetto.Text <= 50 Then
                                cmbF7.SelectedIndex = 1
                            ElseIf txtTRitornoProgetto.Text > 50 And txtTRitornoProgetto.Text <= 60 Then
                                cmbF7.SelectedIndex = 2
                            Else
                                cmbF7.SelectedIndex = 3
                            End If
                        End If


                    ' In B2 every efficiency is always divided by 100 with no 1.5 threshold, so
                    ' the archive value is taken as a percentage.
                    Case TERMOLOG.Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2

                        '   Metodo B = UNI-TS
                        cmbTipoGeneratore.SelectedIndex = IIf(gen_da_importare.Tipologia >= Generatore.E_TIPOLOGIA_GEN.generatoredearia Or gen_da_importare.Tipologia < Generatore.E_TIPOLOGIA_GEN.TIPOA, Generatore.E_TIPOLOGIA_GEN.TIPOA, gen_da_importare.Tipologia)

                        Select Case indicecamp

                            Case 1
                                ' The nominal power, efficiency and test temperature all come from
                                ' the same chosen column, so the test temperature shown matches
                                ' the data imported.
                                txtFi_gn_Pn.Text = Format(gen_da_importare.Dati100.Potenza1, "0.00") 'in KW
                                txtEta_gn_Pn.Text = Format(gen_da_importare.Dati100.Eta_1 / 100, "0.000")
                                txtTeta_gn_test_Pn.Text = Format(gen_da_importare.TmediaProva1, "0.0")
                                ' The intermediate power and efficiency come from the 30% load
                                ' data of the chosen column. Its efficiency is formatted with two
                                ' decimals, whereas the nominal one uses three.
                                txtFi_gn_Pint.Text = Format(gen_da_importare.Dati30.Potenza1, "0.00") 'in KW
                                txtEta_gn_Pint.Text = Format(gen_da_importare.Dati30.Eta_1 / 100, "0.00")
                            Case 2
                                txtFi_gn_Pn.Text = Format(gen_da_importare.Dati100.Potenza2, "0.00") 'in KW
                                txtEta_gn_Pn.Text = Format(gen_da_importare.Dati100.Eta_2 / 100, "0.000")
                                txtTeta_gn_test_Pn.Text = Format(gen_da_importare.TmediaProva2, "0.0")
                                txtFi_gn_Pint.Text = Format(gen_da_importare.Dati30.Potenza2, "0.00") 'in KW
                                txtEta_gn_Pint.Text = Format(gen_da_importare.Dati30.Eta_2 / 100, "0.00")
                            Case 3
                                txtFi_gn_Pn.Text = Format(gen_da_importare.Dati100.Potenza3, "0.00") 'in KW
                                txtEta_gn_Pn.Text = Format(gen_da_importare.Dati100.Eta_3 / 100, "0.000")
                                txtTeta_gn_test_Pn.Text = Format(gen_da_importare.TmediaProva3, "0.0")
                                txtFi_gn_Pint.Text = Format(gen_da_importare.Dati30.Potenza3, "0.00") 'in KW
                                txtEta_gn_Pint.Text = Format(gen_da_importare.Dati30.Eta_3 / 100, "0.00")
                        End Select

                        ' Only hot water columns 1 and 2 are used in B2, for nominal and
                        ' intermediate power.
                        txtFi_gn_PnW.Text = gen_da_importare.DatiACS.Potenza1.ToString("0.00")
                        txtFi_gn_PintW.Text = gen_da_importare.DatiACS.Potenza2.ToString("0.00")


                        ' The auxiliary power rule matches the simplified method: the separate
                        ' burner and pump values are summed, otherwise the total is used.
                        If gen_da_importare.Dati100.ContributiSeparati Then
                            txtW_aux_Pn.Text = Format(gen_da_importare.Dati100.WBruciatore + gen_da_importare.Dati100.WPompa, "0.00")
                        Else
                            txtW_aux_Pn.Text = Format(gen_da_importare.Dati100.WTot, "0.00")
                        End If
                        If gen_da_importare.Dati30.ContributiSeparati Then
                            txtW_aux_Pint.Text = Format(gen_da_importare.Dati30.WBruciatore + gen_da_importare.Dati30.WPompa, "0.00")
                        Else
                            txtW_aux_Pint.Text = Format(gen_da_importare.Dati30.WTot, "0.00")
                        End If

                        ' Every burner type other than blown air selects the atmospheric radio
                        ' button. The two buttons are always set as a pair.
                        If gen_da_importare.Bruciatore = Generatore.E_BRUCIATORE.ARIASOFFIATA Then
                            RadioBruciatoreAriaSoffiata.Checked = True
                            RadioBruciatoreAtmosferico.Checked = False
                        Else
                            RadioBruciatoreAriaSoffiata.Checked = False
                            RadioBruciatoreAtmosferico.Checked = True
                        End If


                        ' The combo index order is not the enum order. Outdoor maps to 2, indoor
                        ' to 0 and plant room to 1.
                        Select Case gen_da_importare.Installazione
                            Case Generatore.E_INSTALLAZIONE_GEN.esterno
                                cmbUbicazioneGeneratore.SelectedIndex = 2
                            Case Generatore.E_INSTALLAZIONE_GEN.INTERNO
                                cmbUbicazioneGeneratore.SelectedIndex = 0
                            Case Generatore.E_INSTALLAZIONE_GEN.CENTRALE
                                cmbUbicazioneGeneratore.SelectedIndex = 1
                            Case Generatore.E_INSTALLAZIONE_GEN.ESTERNO
                                cmbUbicazioneGeneratore.SelectedIndex = 0
                        End Select

                        ' The zero-load data supplies the standby loss and the standby auxiliary
                        ' power in B2.
                        txtFi_gn_l_Po.Text = Format(gen_da_importare.Dati0.PotenzaPersaStandBy, "0.00")
                        txtW_aux_Po.Text = Format(gen_da_importare.Dati0.WTot, "0.00")


                    Case TERMOLOG.Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3

                        '   Metodo C = tutto
                        cmbTipoGeneratore.SelectedIndex = IIf(gen_da_importare.Tipologia >= Generatore.E_TIPOLOGIA_GEN.generatoredearia Or gen_da_importare.Tipologia < Generatore.E_TIPOLOGIA_GEN.TIPOA, Generatore.E_TIPOLOGIA_GEN.TIPOA, gen_da_importare.Tipologia)

                        Select Case indicecamp

                            Case 1
                                ' The nominal and reference input both take the chosen column's
                                ' full-load flow, and the minimum takes the same column's 30%
                                ' flow. Efficiencies are divided by 100 with three decimals.
                                txtB3_ficn.Text = Format(gen_da_importare.Dati100.Portata1, "0.00")
                                txtB3_firef.Text = Format(gen_da_importare.Dati100.Portata1, "0.00")
                                txtB3_ficnmin.Text = Format(gen_da_importare.Dati30.Portata1, "0.00")
                                txtB3_Eta30.Text = Format(gen_da_importare.Dati30.Eta_1 / 100, "0.000")
                                txtB3_Eta100.Text = Format(gen_da_importare.Dati100.Eta_1 / 100, "0.000")
                            Case 2
                                txtB3_ficn.Text = Format(gen_da_importare.Dati100.Portata2, "0.00")
                                txtB3_firef.Text = Format(gen_da_importare.Dati100.Portata2, "0.00")
                                txtB3_ficnmin.Text = Format(gen_da_importare.Dati30.Portata2, "0.00")
                                txtB3_Eta30.Text = Format(gen_da_importare.Dati30.Eta_2 / 100, "0.000")
                                txtB3_Eta100.Text = Format(gen_da_importare.Dati100.Eta_2 / 100, "0.000")
                            Case 3
                                txtB3_ficn.Text = Format(gen_da_importare.Dati100.Portata3, "0.00")
                                txtB3_firef.Text = Format(gen_da_importare.Dati100.Portata3, "0.00")
                                txtB3_ficnmin.Text = Format(gen_da_importare.Dati30.Portata3, "0.00")
                                txtB3_Eta30.Text = Format(gen_da_importare.Dati30.Eta_3 / 100, "0.000")
                                txtB3_Eta100.Text = Format(gen_da_importare.Dati100.Eta_3 / 100, "0.000")
                        End Select

                        ' The hot water nominal and reference inputs both use column 1 and the
                        ' minimum uses column 3, whatever indicecamp is.
                        txtB3_ficnW.Text = gen_da_importare.DatiACS.Portata1.ToString("0.00")
                        txtB3_ficnminW.Text = gen_da_importare.DatiACS.Portata3.ToString("0.00")
                        txtB3_firefW.Text = gen_da_importare.DatiACS.Portata1.ToString("0.00")

                        ' Burner types other than atmospheric and blown air leave cmbB3_B18
                        ' unchanged.
                        If gen_da_importare.Bruciatore = Generatore.E_BRUCIATORE.atmosferico Then
                            cmbB3_B18.SelectedIndex = 0
                        ElseIf gen_da_importare.Bruciatore = Generatore.E_BRUCIATORE.ARIASOFFIATA Then
                            cmbB3_B18.SelectedIndex = 1
                        End If
                        ' When burner and pump power are separate they go to their own fields.
                        ' Otherwise the total is split one third to the burner and two thirds to
                        ' the pump, and the user is told. For example, a total of 150 gives 50.00
                        ' and 100.00.
                        If gen_da_importare.Dati100.ContributiSeparati Then
                            txtB3_wbr.Text = Format(gen_da_importare.Dati100.WBruciatore, "0.00")
                            txtB3_waf.Text = Format(gen_da_importare.Dati100.WPompa, "0.00")
                        Else
                            txtB3_wbr.Text = Format(gen_da_importare.Dati100.WTot * 1 / 3, "0.00")
                            txtB3_waf.Text = Format(gen_da_importare.Dati100.WTot * 2 / 3, "0.00")
                            MsgBox(My.Resources.Resources.Attenzione_la_caldaia_che_hai_, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        End If
                        ' At minimum load only the burner field is filled. Without separate values
                        ' it receives the whole 30% total.
                        If gen_da_importare.Dati30.ContributiSeparati Then
                            txtB3_wbrmin.Text = Format(gen_da_importare.Dati30.WBruciatore, "0.00")
                        Else
                            txtB3_wbrmin.Text = Format(gen_da_importare.Dati30.WTot, "0.00")
                        End If
                        ' Index 2 of cmbB3_Wbr_min is never chosen here. Fan types not listed
                        ' leave the combo unchanged.
                        Select Case gen_da_importare.TipoVentilatore
                            Case Generatore.E_TIPOVENTILATORE.NESSUN_VENTILATORE
                                cmbB3_Wbr_min.SelectedIndex = 4
                            Case Generatore.E_TIPOVENTILATORE.a_giri_costanti
                                cmbB3_Wbr_min.SelectedIndex = 0
                            Case Generatore.E_TIPOVENTILATORE.a_giri_variabili
                                cmbB3_Wbr_min.SelectedIndex = 1
                            Case Generatore.E_TIPOVENTILATORE.modulante
                                cmbB3_Wbr_min.SelectedIndex = 3
                        End Select
                        ' The nominal and minimum flue values are copied from the record's nominal
                        ' and minimum fields with two decimals.
                        txtB3_deltatwfl.Text = Format(gen_da_importare.TMaxScaricoFiumi_Nom, "0.00")
                        txtB3_o2fldry.Text = Format(gen_da_importare.CO2gas_Nom, "0.00")

                        txtB3_deltatwflmin.Text = Format(gen_da_importare.TMaxScaricoFiumi_Min, "0.00")

                        ' Modulation types other than gas-only and air-gas leave cmbB3_O2_Pm
                        ' unchanged.
                        If gen_da_importare.TipoModulazione = Generatore.E_TIPO_MODULAZIONE.GAS Then
                            cmbB3_O2_Pm.SelectedIndex = 0
                        ElseIf gen_da_importare.TipoModulazione = Generatore.E_TIPO_MODULAZIONE.ARIA_GAS Then
                            cmbB3_O2_Pm.SelectedIndex = 1
                        End If

                        txtB3_o2fldrymin.Text = Format(gen_da_importare.CO2gas_Min, "0.00")


                        ' cmbB3_B12 depends on both fuel and generator type. Methane and oil
                        ' differ only for type C blown-air burners (index 2 versus 3) and for type
                        ' B (index 1 versus 3). Any other fuel selects index 0.
                        If gen_da_importare.Combustibile = Generatore.E_COMBUSTIBILE_GEN.metano Then
                            Select Case gen_da_importare.Tipologia
                                Case Generatore.E_TIPOLOGIA_GEN.TIPOA
                                    cmbB3_B12.SelectedIndex = 0
                                Case Generatore.E_TIPOLOGIA_GEN.TIPOC
                                    If gen_da_importare.Bruciatore = Generatore.E_BRUCIATORE.atmosferico Then
                                        cmbB3_B12.SelectedIndex = 0
                                    ElseIf gen_da_importare.Bruciatore = Generatore.E_BRUCIATORE.ARIASOFFIATA Then
                                        cmbB3_B12.SelectedIndex = 2
                                    End If
                                Case Generatore.E_TIPOLOGIA_GEN.TIPOB
                                    cmbB3_B12.SelectedIndex = 1
                            End Select
                        ElseIf gen_da_importare.Combustibile = Generatore.E_COMBUSTIBILE_GEN.gasolio Or gen_da_importare.Combustibile = Generatore.E_COMBUSTIBILE_GEN.OLIOCOMBUSTIBILE Then
                            Select Case gen_da_importare.Tipologia
                                Case Generatore.E_TIPOLOGIA_GEN.TIPOA
                                    cmbB3_B12.SelectedIndex = 0
                                Case Generatore.E_TIPOLOGIA_GEN.TIPOC
                                    If gen_da_importare.Bruciatore = Generatore.E_BRUCIATORE.atmosferico Then
                                        cmbB3_B12.SelectedIndex = 0
                                    ElseIf gen_da_importare.Bruciatore = Generatore.E_BRUCIATORE.ARIASOFFIATA Then
                                        cmbB3_B12.SelectedIndex = 3
                                    End If
                                Case Generatore.E_TIPOLOGIA_GEN.TIPOB
                                    cmbB3_B12.SelectedIndex = 3
                            End Select
                        Else
                            cmbB3_B12.SelectedIndex = 0
                        End If

                        ' Chimney losses with the burner on come from the full-load and 30% load
                        ' data.
                        txtB3_pchon.Text = Format(gen_da_importare.Dati100.PerditeCaminoON, "0.00")
                        txtB3_PchonMin.Text = Format(gen_da_importare.Dati30.PerditeCaminoON, "0.00")

                        ' A wall-mounted unit picks the index from its material name, compared in
                        ' lower case. Unknown materials fall back to the same index as cast iron.
                        ' A floor-standing unit always takes index 0, and any other position
                        ' leaves the combo unchanged.
                        If gen_da_importare.Posizione = Generatore.E_POSIZIONE_GEN.MURALE Then
                            Select Case gen_da_importare.Materiale.ToLower
                                Case "acciaio"
                                    cmbB3_B13.SelectedIndex = 1
                                Case "alluminio"
                                    cmbB3_B13.SelectedIndex = 0
                                Case "ghisa"
                                    cmbB3_B13.SelectedIndex = 2
                                Case Else
                                    cmbB3_B13.SelectedIndex = 2
                            End Select
                        ElseIf gen_da_importare.Posizione = Generatore.E_POSIZIONE_GEN.BASAMENTO Then
                            cmbB3_B13.SelectedIndex = 0
                        End If
                        ' Atmospheric burners select index 5 and blown-air burners index 3. Other
                        ' burner types leave cmbB3_B17 unchanged.
                        If gen_da_importare.Bruciatore = Generatore.E_BRUCIATORE.atmosferico Then
                            cmbB3_B17.SelectedIndex = 5
                        Else
                            If gen_da_importare.Bruciatore = Generatore.E_BRUCIATORE.ARIASOFFIATA Then
                                cmbB3_B17.SelectedIndex = 3
                            End If
                        End If
                        ' Chimney losses with the burner off come from the zero-load data.
                        ' cmbB3_B16 is reset to its first item on every B3 import.
                        txtB3_Pchoff.Text = Format(gen_da_importare.Dati0.PerditeCaminoOFF, "0.00")
                        cmbB3_B16.SelectedIndex = 0
                        txtB3_pgnenv.Text = Format(gen_da_importare.Dati100.PerditeMantello, "0.00")

                        ' An outdoor unit takes index 0 for types A and B and index 1 for type C.
                        ' Other types leave the combo unchanged.
                        Select Case gen_da_importare.Installazione
                            Case Generatore.E_INSTALLAZIONE_GEN.CENTRALE
                                cmbB3_B15.SelectedIndex = 2
                            Case Generatore.E_INSTALLAZIONE_GEN.INTERNO
                                cmbB3_B15.SelectedIndex = 3
                            Case Generatore.E_INSTALLAZIONE_GEN.esterno
                                Select Case gen_da_importare.Tipologia
                                    Case Generatore.E_TIPOLOGIA_GEN.TIPOA, Generatore.E_TIPOLOGIA_GEN.TIPOB
                                        cmbB3_B15.SelectedIndex = 0
                                    Case Generatore.E_TIPOLOGIA_GEN.TIPOC
                                        cmbB3_B15.SelectedIndex = 1
                                End Select
                            Case Generatore.E_INSTALLAZIONE_GEN.ESTERNO
                                cmbB3_B15.SelectedIndex = 3
                        End Select
                End Select

                'combustibile
                Select Case gen_da_importare.Combustibile
                    ' The fuel is applied for every method, including the stove case, by writing
                    ' the combo's text from the numeric fuel code. Codes outside 0–10 leave the
                    ' current text unchanged.
                    Case 0
                        cmbTipoCombustibile.Text = "Metano"
                    Case 1
                        cmbTipoCombustibile.Text = "Gasolio"
                    Case 2
                        cmbTipoCombustibile.Text = "GPL"
                    Case 3
                        cmbTipoCombustibile.Text = "Olio combustibile"
                    Case 4
                        cmbTipoCombustibile.Text = "Etano"
                    Case 5
                        cmbTipoCombustibile.Text = "Propano"
                    Case 6
                        cmbTipoCombustibile.Text = "Butano"
                    Case 7
                        cmbTipoCombustibile.Text = "Biomasse-Pellet"
                    Case 10
                        cmbTipoCombustibile.Text = "Biomasse-Legna"
                    Case 8
                        cmbTipoCombustibile.Text = "Energia elettrica"
                    Case 9
                        cmbTipoCombustibile.Text = "Combustibile per Teleriscaldamento"
                End Select

                ' The success message is skipped only in the simplified stove or fireplace case,
                ' which already showed its own message.
                If Not metodoA_e_stufaCamino Then
                    MsgBox(My.Resources.Resources.La_caldaia_è_stata_importata_R, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                End If
                ' The simplified nominal power lock is released after any completed selection,
                ' whatever the method.
                lockPn_Semp.Locked = False
            End If
        End Using
        ' Exit Sub keeps the normal path from falling through into the error handler below.
        Exit Sub
ErroreImportazione:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
    End Sub

    ''' <summary>
    ''' Under On Error Resume Next, a statement that throws is skipped and the next one runs. A
    ''' failed folder creation or download therefore does not stop the import of the fields.
    ''' </summary>
    Private Sub ScaricaImmagine(gen_da_importare As Generatore)
        On Error Resume Next
        ' Only the file name of the archive picture is kept, and it is placed under
        ' Programma.Folder_Web.
        Dim nomeimmaginestampa As String = System.IO.Path.GetFileName(gen_da_importare.Immagine)
        Dim immaginedacaricare As String = IO.Path.Combine(Programma.Folder_Web, nomeimmaginestampa)
        ' The target folder is created when missing so that the download below has somewhere to
        ' write.
        If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(immaginedacaricare)) Then
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(immaginedacaricare))
        End If
        Dim immaginescaricata = gen_da_importare.Immagine
        ' Backslashes are turned into forward slashes so that the stored path can serve as the
        ' download address.
        immaginescaricata = Replace(immaginescaricata, "\", "/")
        If Not String.IsNullOrEmpty(immaginescaricata) Then
            ' An existing local copy is never downloaded again. Because And evaluates both sides,
            ' the connection check runs even when the file already exists.
            If Not IO.File.Exists(immaginedacaricare) And Programma.ConnessoInternet(False, "") Then
                My.Computer.Network.DownloadFile(immaginescaricata, immaginedacaricare)
            End If
        End If
    End Sub

End Class
