' Fills the window form's drop-down lists, shows or hides the geometry input fields for the chosen
' shape, copies movable-shading results into the glazing fields and pushes the derived tau values
' into the schedule entries, and keeps the selected limits consistent with the chosen
' municipality. CaricaCombo has to fill the lists before the other methods run, because
' Geometria_NascondiControlli and the shading code test fixed SelectedIndex values that only mean
' something in the order CaricaCombo adds the items. Mostra_frm_Finestra_SchermatureMobili ends by
' calling CalcolaTau(False), which walks every entry of lstSchedule through Schedule_Mostra and
' Schedule_Salva. The two light-panel helpers reset their fields while dataListener is suspended.
Option Compare Text

Partial Class frm_Finestra
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Rebuilds every static list on the form. On Error Resume Next means a failing statement is
    ''' skipped and the remaining lists still load. Each block clears its list before adding, so
    ''' calling this again does not duplicate items.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next

        '------------- combo tipo geometria --------------------------+
        cmbTipoGeometria.BeginUpdate()
        ' The add order below fixes the indices that Geometria_NascondiControlli switches on: 0
        ' rectangle, 1 symmetric trapezoid, 2 trapezoid, 3 triangle, 4 polygon, 5 circle, 6
        ' ellipse, 7 oval, 8 to 11 the four arch kinds, and 12 user values, which is the case
        ' where the area fields become editable.
        cmbTipoGeometria.Items.Clear()
        cmbTipoGeometria.Items.Add(My.Resources.serr_Rettangolo)
        cmbTipoGeometria.Items.Add(My.Resources.serr_TrapezioSimmetrico)
        cmbTipoGeometria.Items.Add(My.Resources.serr_Trapezio)
        cmbTipoGeometria.Items.Add(My.Resources.serr_Triangolo)
        cmbTipoGeometria.Items.Add(My.Resources.serr_Poligono)
        cmbTipoGeometria.Items.Add(My.Resources.serr_Cerchio)
        cmbTipoGeometria.Items.Add(My.Resources.serr_Ellisse)
        cmbTipoGeometria.Items.Add(My.Resources.serr_Ovale)
        cmbTipoGeometria.Items.Add(My.Resources.serr_ArcoATuttoSesto)
        cmbTipoGeometria.Items.Add(My.Resources.serr_ArcoASestoAcuto)
        cmbTipoGeometria.Items.Add(My.Resources.serr_ArcoRibassato)
        cmbTipoGeometria.Items.Add(My.Resources.serr_ArcoTriangolare)
        cmbTipoGeometria.Items.Add(My.Resources.serr_ValoriUtente)
        ' Only this list and cmbTelaio_UNI get a default selection. Items.Clear leaves the other
        ' lists with SelectedIndex -1 until something else selects an item.
        cmbTipoGeometria.SelectedIndex = 0
        cmbTipoGeometria.EndUpdate()
        '-------------------------------------------------------------+

        '------------- combo forma Sopraluce --------------------------+
        cmbFormaSopraluce.BeginUpdate()
        cmbFormaSopraluce.Items.Clear()
        cmbFormaSopraluce.Items.Add(My.Resources.serr_Rettangolo)
        cmbFormaSopraluce.Items.Add(My.Resources.serr_Triangolo)
        cmbFormaSopraluce.Items.Add(My.Resources.serr_Semicerchio)
        cmbFormaSopraluce.EndUpdate()
        '-------------------------------------------------------------+

        '------------- combo proprietà vetro --------------------------+
        cmbProprieta_Vetro.BeginUpdate()
        cmbProprieta_Vetro.Items.Clear()
        cmbProprieta_Vetro.Items.Add(My.Resources.serr_Vetrata_doppia_o_tripla)
        cmbProprieta_Vetro.Items.Add(My.Resources.serr_Vetrata_doppia_con_bassa_emissivita)
        cmbProprieta_Vetro.Items.Add(My.Resources.serr_Singolo_vetro)
        cmbProprieta_Vetro.EndUpdate()
        '-------------------------------------------------------------+

        '------------- combo tipo telaio --------------------------+
        cmbMaterialeTelaio_Vetro.BeginUpdate()
        cmbMaterialeTelaio_Vetro.Items.Clear()
        cmbMaterialeTelaio_Vetro.Items.Add(My.Resources.serr_Telaio_in_legno_o_telaio_in_plastica)
        cmbMaterialeTelaio_Vetro.Items.Add(My.Resources.serr_Telaio_in_metallo_con_taglio_termico)
        cmbMaterialeTelaio_Vetro.Items.Add(My.Resources.serr_Telaio_in_metallo_senza_taglio_termico)
        cmbMaterialeTelaio_Vetro.EndUpdate()
        '-------------------------------------------------------------+

        '------------- combo distanziatore --------------------------+
        cmbDistanziatore_Vetro.BeginUpdate()
        cmbDistanziatore_Vetro.Items.Clear()
        cmbDistanziatore_Vetro.Items.Add(My.Resources.serr_Metallo)
        cmbDistanziatore_Vetro.Items.Add(My.Resources.serr_Plastica)
        cmbDistanziatore_Vetro.EndUpdate()
        '-------------------------------------------------------------+

        '------------- combo telaio UNI --------------------------+
        cmbTelaio_UNI.BeginUpdate()
        cmbTelaio_UNI.Items.Clear()
        ' These two entries are literal text rather than localized resources, so they show the
        ' same in every UI language.
        cmbTelaio_UNI.Items.Add("UNI EN ISO 10077-1:2018")
        cmbTelaio_UNI.Items.Add("UNI TS 11300-1:2014")
        cmbTelaio_UNI.SelectedIndex = 0
        cmbTelaio_UNI.EndUpdate()
        '-------------------------------------------------------------+

        '------------- combo spessore intercapedine --------------------------+
        cmbSpessoreIntercapedine.BeginUpdate()
        cmbSpessoreIntercapedine.Items.Clear()
        ' Each item carries its unit in the display text. Code that needs the number must parse it
        ' out of strings such as "12 mm".
        cmbSpessoreIntercapedine.Items.Add("6 mm")
        cmbSpessoreIntercapedine.Items.Add("9 mm")
        cmbSpessoreIntercapedine.Items.Add("12 mm")
        cmbSpessoreIntercapedine.Items.Add("15 mm")
        cmbSpessoreIntercapedine.Items.Add("50 mm")
        cmbSpessoreIntercapedine.EndUpdate()
        '-------------------------------------------------------------+

        '------------- combo emissività --------------------------+
        cmbEmissivitaRs.BeginUpdate()
        cmbEmissivitaRs.Items.Clear()
        ' The values are fixed strings that use a comma as the decimal separator, whatever the
        ' current culture.
        cmbEmissivitaRs.Items.Add("0,1")
        cmbEmissivitaRs.Items.Add("0,2")
        cmbEmissivitaRs.Items.Add("0,4")
        cmbEmissivitaRs.Items.Add("0,8")
        cmbEmissivitaRs.EndUpdate()
        '-------------------------------------------------------------+

        '------------- combo tipo tapparella --------------------------+
        cmbTipoTapparella.BeginUpdate()
        cmbTipoTapparella.Items.Clear()
        cmbTipoTapparella.Items.Add(My.Resources.serr_Alluminio)
        cmbTipoTapparella.Items.Add(My.Resources.serr_Legno_e_plastica_senza_schiuma)
        cmbTipoTapparella.Items.Add(My.Resources.serr_Legno_e_plastica_con_schiuma)
        cmbTipoTapparella.Items.Add(My.Resources.serr_Legno_da_25_a_30_mm)
        cmbTipoTapparella.Items.Add(My.Resources.serr_Nessuna_chiusura)
        cmbTipoTapparella.EndUpdate()
        '-------------------------------------------------------------+

        '------------- combo permeabilità tapparella --------------------------+
        cmbPermeabilita.BeginUpdate()
        cmbPermeabilita.Items.Clear()
        cmbPermeabilita.Items.Add(My.Resources.serr_Bassa_permeabilità_all_aria)
        cmbPermeabilita.Items.Add(My.Resources.serr_Media_permeabilità_all_aria)
        cmbPermeabilita.Items.Add(My.Resources.serr_Alta_permeabilità_all_aria)
        cmbPermeabilita.EndUpdate()
        '-------------------------------------------------------------+

        '------------- combo tipo schermatura solare  --------------------------+
        cmbTipoSchermaturaSolare.BeginUpdate()
        cmbTipoSchermaturaSolare.Items.Clear()
        ' Tenda is index 0 and Nessuna schermatura is index 6. CalcolaTau and
        ' Mostra_frm_Finestra_SchermatureMobili test exactly these two indices, so inserting an
        ' item here shifts their meaning.
        cmbTipoSchermaturaSolare.Items.Add(My.Resources.serr_Tenda)
        cmbTipoSchermaturaSolare.Items.Add(My.Resources.serr_Tenda_avvolgibile)
        cmbTipoSchermaturaSolare.Items.Add(My.Resources.serr_Tenda_veneziana)
        cmbTipoSchermaturaSolare.Items.Add(My.Resources.serr_Persiane)
        cmbTipoSchermaturaSolare.Items.Add(My.Resources.serr_Frangisole_a_lamelle_orizzontali_o_verticali)
        cmbTipoSchermaturaSolare.Items.Add(My.Resources.serr_Tapparelle)
        cmbTipoSchermaturaSolare.Items.Add(My.Resources.serr_Nessuna_schermatura)
        cmbTipoSchermaturaSolare.EndUpdate()
        '-------------------------------------------------------------+

        '------------- combo tipo Vetro --------------------------------+
        cmbTipoVetro_Coeff_Trasm_Solare.BeginUpdate()
        cmbTipoVetro_Coeff_Trasm_Solare.Items.Clear()
        cmbTipoVetro_Coeff_Trasm_Solare.Items.Add(My.Resources.serr_Vetro_singolo)
        cmbTipoVetro_Coeff_Trasm_Solare.Items.Add(My.Resources.serr_Doppio_vetro_normale)
        cmbTipoVetro_Coeff_Trasm_Solare.Items.Add(My.Resources.serr_Doppio_vetro_con_rivestimento_basso_emissivo)
        cmbTipoVetro_Coeff_Trasm_Solare.Items.Add(My.Resources.serr_Triplo_vetro_normale)
        cmbTipoVetro_Coeff_Trasm_Solare.Items.Add(My.Resources.serr_Triplo_vetro_con_doppio_rivestimento_basso_emissivo)
        cmbTipoVetro_Coeff_Trasm_Solare.Items.Add(My.Resources.serr_Doppia_finestra)
        cmbTipoVetro_Coeff_Trasm_Solare.EndUpdate()
        '-------------------------------------------------------------+

        cmbClassePerm.Items.Clear()
        ' The list is cleared here and the shared helper then adds the entries, given a value of 0
        ' cast to the enum type. The same pattern is repeated for the scheduling control type
        ' below.
        TERMOLOG.Archivi.Globale.FillComboWithEnum( _
                            cmbClassePerm, _
                            CType(0, TERMOLOG.Archivi.Elementi.Finestra.E_CLASSE_PERMEABILITA) _
                         )

        cmbSchedule_ControlloSchermature.Items.Clear()
        TERMOLOG.Archivi.Globale.FillComboWithEnum( _
                            cmbSchedule_ControlloSchermature, _
                            CType(0, TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo.E_TIPO_CONTROLLO) _
                         )
    End Sub

    ''' <summary>
    ''' Derives tau_ON and tau_OFF from the glazing fields and writes them into schedules. With
    ''' soloCorrente True, only the schedule currently shown in the editor is updated and saved.
    ''' With False, every entry of lstSchedule is loaded and may be updated.
    ''' </summary>
    Private Sub CalcolaTau(soloCorrente As Boolean)
        On Error Resume Next

        ' The texts are converted to Double implicitly. If a text is not numeric, On Error Resume
        ' Next skips the assignment and no schedule is written. For example, a ratio of 0.50 and
        ' g_gl_n of 0.80 give tau_ON 0.40.
        Dim tau_ON As Double
        ' Index 0 of the shading type list is the curtain. For it, tau_ON is the
        ' shaded-to-unshaded ratio times g_gl_n. Every other type takes the shaded value from
        ' txtggl_sh_b as it is.
        If cmbTipoSchermaturaSolare.SelectedIndex = 0 Then
            tau_ON = txtggl_sh_SU_ggl.Text * txtg_gl_n.Text
        Else
            tau_ON = txtggl_sh_b.Text
        End If
        ' tau_OFF is always the unshaded g_gl_n. For example, g_gl_n 0.80 gives tau_OFF 0.80,
        ' whichever shading type is chosen.
        Dim tau_OFF As Double = txtg_gl_n.Text
        If Err.Number <> 0 Then Exit Sub
        If soloCorrente Then
            ' The format gives two decimals with group separators, so 0.4 shows as "0.40" and
            ' 1234.5 as "1,234.50", using the separators of the current culture.
            txtSchedule_TauON.Text = Format(tau_ON, "#,##0.00")
            txtSchedule_TauOFF.Text = Format(tau_OFF, "#,##0.00")
            Schedule_Salva()
        Else
            ' Each item's Tag identifies the schedule that Schedule_Mostra loads into the editor,
            ' so the following writes and Schedule_Salva act on that entry.
            For Each elem As ListViewItem In lstSchedule.Items
                Schedule_Mostra(elem.Tag)
                ' chkTau is read after Schedule_Mostra has run for the entry. Entries for which it
                ' is unchecked are loaded but neither changed nor saved.
                If chkTau.Checked Then
                    txtSchedule_TauON.Text = Format(tau_ON, "#,##0.00")
                    txtSchedule_TauOFF.Text = Format(tau_OFF, "#,##0.00")
                    Schedule_Salva()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Enabling only makes the checkbox usable again. Disabling also unchecks both checkboxes and
    ''' zeroes height, lambda and thickness, so a hidden upper light never keeps stale values.
    ''' </summary>
    Private Sub abilitaDisabilitaSopraluce(mostra As Boolean)
        chkSopraluce.Enabled = mostra
        If Not mostra Then
            chkSopraluce.Checked = False
            chkSopraluceOpaco.Checked = False
            ' The three text resets are made while dataListener is suspended and it is reactivated
            ' right after. The two checkbox changes above happen before the suspension, while the
            ' listener is still active. This method has no error handler, so an exception from any
            ' of these calls reaches the caller.
            dataListener.SospendiListener()
            txtAltezzaSopraluce.Text = "0"
            txtLambdaSopraluce.Text = "0"
            txtSpessoreSopraluce.Text = "0"
            dataListener.AttivaListener()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors abilitaDisabilitaSopraluce for the lower light, with the same order of unchecking,
    ''' suspending, zeroing and reactivating.
    ''' </summary>
    Private Sub abilitaDisabilitaSottoluce(mostra As Boolean)
        chkSottoluce.Enabled = mostra
        If Not mostra Then
            chkSottoluce.Checked = False
            chkSottoluceOpaco.Checked = False
            dataListener.SospendiListener()
            txtAltezzaSottoluce.Text = "0"
            txtLambdaSottoluce.Text = "0"
            txtSpessoreSottoluce.Text = "0"
            dataListener.AttivaListener()
        End If
    End Sub
    ''' <summary>
    ''' First puts every geometry control back to a common baseline, then lets the selected shape
    ''' override it, so switching shapes never leaves fields from the previous shape visible.
    ''' Suspending the layout of TableLayoutPanel2 keeps the many visibility changes from relaying
    ''' out the panel one at a time.
    ''' </summary>
    Private Sub Geometria_NascondiControlli()
        On Error Resume Next

        TableLayoutPanel2.SuspendLayout()
        cmbNDivOrizz.Enabled = True
        cmbNDivVert.Enabled = True
        txtNumLati.Visible = False
        ' The glass area, frame area and glazing perimeter are typed in only for index 12, user
        ' values. For every other shape they stay read-only, and the total area is read-only in
        ' all cases.
        txtAreaTelaio.ReadOnly = Not (cmbTipoGeometria.SelectedIndex = 12)
        txtAreaVetro.ReadOnly = Not (cmbTipoGeometria.SelectedIndex = 12)
        txtLunghSupVetrata.ReadOnly = Not (cmbTipoGeometria.SelectedIndex = 12)
        txtAreaTotale.ReadOnly = True
        _Label1_5.Text = My.Resources.Altezza
        _Label1_6.Text = My.Resources.Larghezza
        _Label89.Text = My.Resources.Larghezza_sup
        Label30.Visible = False
        Label82.Visible = False
        txtAltezza2.Visible = False
        Label88.Visible = False
        Label89.Visible = False
        txtLarghezza2.Visible = False
        Label63.Visible = True
        txtAltezza.Visible = True
        _Label1_3.Visible = True
        txtSpessSup.Visible = True
        Label61.Visible = True
        _Label1_9.Visible = True
        txtSpessInf.Visible = True
        Label60.Visible = True
        _Label1_11.Visible = True
        txtSpessLatSinistro.Visible = True
        Label58.Visible = True
        _Label1_10.Visible = True
        txtSpessLatDestro.Visible = True
        Label59.Visible = True
        _Label1_17.Visible = True
        cmbNDivOrizz.Visible = True
        _Label1_18.Visible = True
        cmbNDivVert.Visible = True
        ' The text is converted to a number for the comparison, so "2" shows the divider thickness
        ' and "0" hides it. Text that cannot be converted raises an error, and On Error Resume
        ' Next then skips the statement, which leaves the previous visibility in place for this
        ' field and for the labels copied from it.
        txtSpessDivOrizz.Visible = (cmbNDivOrizz.Text > 0)      'divisori orizz
        _Label1_21.Visible = txtSpessDivOrizz.Visible           'spessore divisori orizz
        Label65.Visible = txtSpessDivOrizz.Visible              'spessore divisori orizz *****
        txtSpessDivVert.Visible = (cmbNDivVert.Text > 0)        'divisori vert
        Label72.Visible = txtSpessDivVert.Visible               'spessore divisori vert *****
        Label64.Visible = txtSpessDivVert.Visible               'spessore divisori vert *****
        _Label1_5.Visible = True
        ' Sets the default caption of the second height label. Cases 2 and 10/11 overwrite it with
        ' the right-height and arch-height captions.
        Label30.Text = My.Resources.Altezza_2

        ' Across the cases, the upper light stays available only for index 0 and 1. The lower
        ' light stays available for 0, 1, 2, 3 and 8 to 11, and is disabled for the polygon,
        ' circle, ellipse, oval and user values.
        Select Case cmbTipoGeometria.SelectedIndex
            Case 0              '     rettangolo
                abilitaDisabilitaSopraluce(True)
                abilitaDisabilitaSottoluce(True)

            Case 1              ' trapezio simmetrico
                Label88.Visible = True              ' largh inf
                Label89.Visible = True              ' largh inf
                txtLarghezza2.Visible = True        ' largh inf
                _Label1_6.Text = "Larghezza inf"    ' largh inf
                abilitaDisabilitaSopraluce(True)
                abilitaDisabilitaSottoluce(True)

            Case 2              '     trapezio
                Label30.Visible = True              ' alt sx
                Label82.Visible = True              ' alt sx
                txtAltezza2.Visible = True          ' alt sx
                _Label1_5.Text = My.Resources.Altezza_sx    ' alt sx
                Label30.Text = My.Resources.Altezza_dx      ' alt dx
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(True)

            Case 3              '     triangolo
                ' The triangle needs no second height, so it is forced to 0 even though its field
                ' stays hidden. The integer becomes the text "0" through implicit conversion.
                txtAltezza2.Text = 0
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(True)

            Case 4              '     poligono regolare
                ' The polygon reuses the height caption for its number of sides. It shows
                ' txtNumLati in place of txtAltezza and keeps only the top frame thickness.
                _Label1_5.Text = My.Resources.Num_lati   '12/4/18
                txtNumLati.Visible = True
                txtAltezza.Visible = False
                _Label1_3.Visible = True        ' spess sup
                txtSpessSup.Visible = True      ' spess sup
                Label61.Visible = True          ' spess sup
                _Label1_9.Visible = False       ' spess inf
                txtSpessInf.Visible = False     ' spess inf
                Label60.Visible = False         ' spess inf
                _Label1_11.Visible = False       ' spess ls
                txtSpessLatSinistro.Visible = False     ' spess ls
                Label58.Visible = False                 ' spess ls
                _Label1_10.Visible = False       ' spess ld
                txtSpessLatDestro.Visible = False       ' spess ld
                Label59.Visible = False                 ' spess ld
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(False)

            Case 5              '     cerchio
                ' Both captions are changed, but the height caption and txtAltezza are then
                ' hidden, so a circle is entered only through its diameter in the width field.
                _Label1_6.Text = My.Resources.Diametro   '19/04/18
                _Label1_5.Text = My.Resources.Lati       '19/04/18
                txtAltezza.Visible = False
                Label63.Visible = False
                _Label1_5.Visible = False
                txtNumLati.Visible = False
                _Label1_3.Visible = True        ' spess sup
                txtSpessSup.Visible = True      ' spess sup
                Label61.Visible = True          ' spess sup
                _Label1_9.Visible = False       ' spess inf
                txtSpessInf.Visible = False     ' spess inf
                Label60.Visible = False         ' spess inf
                _Label1_11.Visible = False       ' spess ls
                txtSpessLatSinistro.Visible = False     ' spess ls
                Label58.Visible = False                 ' spess ls
                _Label1_10.Visible = False       ' spess ld
                txtSpessLatDestro.Visible = False       ' spess ld
                Label59.Visible = False                 ' spess ld
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(False)

            ' The ellipse and the oval share one layout, which keeps only the top thickness and
            ' removes both light panels.
            Case 6, 7                    ' ellisse, ovale
                _Label1_3.Visible = True        ' spess sup
                txtSpessSup.Visible = True      ' spess sup
                Label61.Visible = True          ' spess sup
                _Label1_9.Visible = False       ' spess inf
                txtSpessInf.Visible = False     ' spess inf
                Label60.Visible = False                 ' spess inf
                _Label1_11.Visible = False       ' spess ls
                txtSpessLatSinistro.Visible = False     ' spess ls
                Label58.Visible = False                 ' spess ls
                _Label1_10.Visible = False       ' spess ld
                txtSpessLatDestro.Visible = False       ' spess ld
                Label59.Visible = False                 ' spess ld
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(False)

            ' The two arch kinds keep top and bottom thickness and drop the side thicknesses. The
            ' upper light is disabled and the lower light stays available.
            Case 8, 9           '     arco a tutto sesto, arco a sesto acuto
                _Label1_3.Visible = True
                txtSpessSup.Visible = True
                Label61.Visible = True
                _Label1_9.Visible = True
                txtSpessInf.Visible = True
                Label60.Visible = True
                _Label1_11.Visible = False   ' spess ls
                txtSpessLatSinistro.Visible = False     ' spess ls
                Label58.Visible = False                 ' spess ls
                _Label1_10.Visible = False       ' spess ld
                txtSpessLatDestro.Visible = False       ' spess ld
                Label59.Visible = False            ' spess ld
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(True)

            Case 10, 11     '     arco ribassato, arco triangolare
                Label30.Visible = True      ' altezza arco
                Label82.Visible = True      ' altezza arco
                txtAltezza2.Visible = True  ' altezza arco
                _Label1_3.Visible = True
                txtSpessSup.Visible = True
                Label61.Visible = True
                _Label1_9.Visible = True
                txtSpessInf.Visible = True
                Label60.Visible = True
                _Label1_11.Visible = False   ' spess ls
                txtSpessLatSinistro.Visible = False     ' spess ls
                Label58.Visible = False                 ' spess ls
                _Label1_10.Visible = False       ' spess ld
                txtSpessLatDestro.Visible = False       ' spess ld
                Label59.Visible = False               ' spess ld
                Label30.Text = My.Resources.Altezza_arco    ' alt arco
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(True)

            ' With user values, only the areas typed into the now-editable area fields count.
            ' Every thickness and divider control is hidden and focus moves to the glass area so
            ' entry can start there.
            Case 12     'superfici disperdenti: solo area vetro e area telaio
                _Label1_3.Visible = False                          ' spess sup
                txtSpessSup.Visible = False                        ' spess sup
                Label61.Visible = False                            ' spess sup
                _Label1_9.Visible = False                          ' spess inf
                txtSpessInf.Visible = False                        ' spess inf
                Label60.Visible = False                            ' spess inf
                _Label1_11.Visible = False                        ' spess ls
                txtSpessLatSinistro.Visible = False       ' spess ls
                Label58.Visible = False                           ' spess ls
                _Label1_10.Visible = False                        ' spess ld
                txtSpessLatDestro.Visible = False         ' spess ld
                Label59.Visible = False                           ' spess ld
                _Label1_17.Visible = False  ' divisori orizz
                cmbNDivOrizz.Visible = False    ' divisori orizz
                _Label1_18.Visible = False  ' divisori vert
                cmbNDivVert.Visible = False ' divisori vert
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(False)
                txtAreaVetro.Focus()

        End Select
        ' Label30's caption may have changed above, so its position is recomputed from its current
        ' width. With txtAltezza2.Left at 200 and a width of 60, the label goes to 135, which
        ' leaves a 5 pixel gap.
        Label30.Left = txtAltezza2.Left - Label30.Width - 5
        TableLayoutPanel2.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Checks that the values needed for movable shading are present, copies the results of
    ''' CtrFinestraSchermature1 into the glazing fields, and then passes tau to every schedule entry
    ''' through CalcolaTau(False).
    ''' </summary>
    Private Sub Mostra_frm_Finestra_SchermatureMobili()

        On Error Resume Next

        ' An empty Ug blocks the operation unless the shading type is the curtain (index 0) or no
        ' shading (index 6). In those two cases it is filled with 0 and execution continues.
        If txtUg.Value Is Nothing Then

            If cmbTipoSchermaturaSolare.SelectedIndex <> 0 And _
              cmbTipoSchermaturaSolare.SelectedIndex <> 6 Then

                Call MsgBox(My.Resources.E_necessario_inserire_il_valor41, _
                            MsgBoxStyle.Information, "TERMOLOG")

                txtUg.Focus()
                Exit Sub

            Else

                txtUg.Value = 0

            End If

        End If

        ' Same rule for g_gl_n, tested on its text. A field that holds only spaces is not equal to
        ' "" and passes the check.
        If txtg_gl_n.Text = "" Then

            If cmbTipoSchermaturaSolare.SelectedIndex <> 0 And _
              cmbTipoSchermaturaSolare.SelectedIndex <> 6 Then

                Call MsgBox(My.Resources.E_necessario_inserire_il_valor42, _
                            MsgBoxStyle.Information, "TERMOLOG")

                txtg_gl_n.Focus()
                Exit Sub

            Else

                txtg_gl_n.Text = 0

            End If

        End If

        ' Keeps the control's description text so it is available after this method returns.
        LAST_testoSchermatureMobili = CtrFinestraSchermature1.testoSchermatureMobili
        ' The curtain gets only the shaded-to-unshaded ratio. Any other type gets the two values b
        ' and d. This matches the branch CalcolaTau takes when it picks its tau_ON source.
        If cmbTipoSchermaturaSolare.SelectedIndex = 0 Then
            txtggl_sh_SU_ggl.Text = Format(CtrFinestraSchermature1.ggl_sh_su_ggl, "#,##0.00")
        Else
            txtggl_sh_b.Text = Format(CtrFinestraSchermature1.ggl_sh_b, "#,##0.00")
            txtggl_sh_d.Text = Format(CtrFinestraSchermature1.ggl_sh_d, "#,##0.00")
        End If
        CalcolaTau(False)

    End Sub
    ''' <summary>
    ''' Builds the transparent-element list: nine fixed glazing names, a dash line that is an
    ''' ordinary item in the list, and then the names read from the database nomeDb.
    ''' </summary>
    Private Sub riempicomboElementiTrasparenti()
        On Error Resume Next
        Dim collInterno As Generic.List(Of String)
        'COMBO NOME ELEMENTO TRASPARENTE
        cmbNomeOpaca_Vetro.BeginUpdate()
        cmbNomeOpaca_Vetro.Items.Clear()
        ' The database names are read before the fixed entries are added. If this call fails,
        ' collInterno stays Nothing, the AddRange at the end fails and is skipped, and the list
        ' ends with the nine fixed names and the separator, with EndUpdate still run.
        collInterno = TERMOLOG.Archivi.Elementi.clCollezioneOpache.GetElementiTrasparenti(nomeDb)

        cmbNomeOpaca_Vetro.Items.Add("vetro singolo")
        cmbNomeOpaca_Vetro.Items.Add("vetro doppio (4-12-4) aria")
        cmbNomeOpaca_Vetro.Items.Add("vetro doppio (4-12-4) argon")
        cmbNomeOpaca_Vetro.Items.Add("vetro doppio (4-12-4) aria BE")
        cmbNomeOpaca_Vetro.Items.Add("vetro doppio (4-12-4) argon BE")


        cmbNomeOpaca_Vetro.Items.Add("vetro triplo (4-12-4-12-4) aria")
        cmbNomeOpaca_Vetro.Items.Add("vetro triplo (4-12-4-12-4) argon")
        cmbNomeOpaca_Vetro.Items.Add("vetro triplo (4-12-4-12-4) aria BE")
        cmbNomeOpaca_Vetro.Items.Add("vetro triplo (4-12-4-12-4) argon BE")

        cmbNomeOpaca_Vetro.Items.Add("------------------------------------")
        cmbNomeOpaca_Vetro.Items.AddRange(collInterno.ToArray)
        cmbNomeOpaca_Vetro.EndUpdate()
    End Sub

    ''' <summary>
    ''' Makes sure the selected limits belong to the defaults of the chosen municipality. It acts
    ''' only when ControllareComuneELimiti, LavoroSuArchivio and the window transmittance checkbox
    ''' are all set.
    ''' </summary>
    Private Sub Controllo_Comune_Limiti()
        On Error Resume Next
        If ControllareComuneELimiti Then
            If LavoroSuArchivio Then
                If chkTrasmittanzaSerramento.Checked Then
                    ' Gets the default limit names for the municipality currently typed or
                    ' selected in cmbComune.
                    Dim limiti As Generic.List(Of String) = Archivi.LimitiENormative.NomeLimitiDefaultRispettoComune(TERMOLOG.Strumenti.Programma.Nome_db, cmbComune.Text)
                    If limiti IsNot Nothing Then
                        If limiti.Count > 0 Then
                            ' List.Contains compares case-sensitively, unaffected by Option
                            ' Compare Text. With the list {"A", "B"}, the text "C" becomes "A",
                            ' and so does "a". A list that is Nothing or empty leaves cmbLimiti
                            ' unchanged.
                            If Not limiti.Contains(cmbLimiti.Text) Then
                                cmbLimiti.Text = limiti(0)
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
