' Fills the window form's drop-down lists with fixed localized choices and enumerations, and shows
' or hides the geometry inputs that fit the selected window shape. The position of an item in
' cmbTipoGeometria and cmbTipoSchermaturaSolare is what the rest of the code tests, so the order
' in which items are added works as data. The curtain-type handler rebuilds the transmission list
' from the curtain type. The shading entry point checks Ug and the unshaded value, then calls
' CalcolaTau, which writes shaded and unshaded values into the embedded schedule editor and saves
' each schedule it updates. Option Compare Text makes string comparisons here, such as the
' empty-text check, case-insensitive.
Option Compare Text


Imports TERMOLOG.Archivi
Imports RensaTra
Imports Termolog.UIManager.Windows
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.UIManager
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.Finestra
Imports Syncfusion.Tools.Windows
Imports System.ComponentModel

Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm


#Region "Costruzione combobox"

    ''' <summary>
    ''' Builds every list from scratch on each call by clearing it first, so calling it again does
    ''' not duplicate items. For the lists with BeginUpdate/EndUpdate, the items are added in one
    ''' batch, so the control repaints once per list.
    ''' </summary>
    Private Sub CaricaCombo()



        ' A statement that fails is skipped and the next one still runs, so one bad list does not
        ' stop the others from being filled.
        On Error Resume Next
        ' The order here must match the numeric values of E_TIPO_FINESTRA, because
        ' Geometria_NascondiControlli compares SelectedIndex directly with those enum members. A
        ' shape inserted in the middle would shift every later case.
        With cmbTipoGeometria
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(My.Resources.serr_Rettangolo)
            .Items.Add(My.Resources.serr_TrapezioSimmetrico)
            .Items.Add(My.Resources.serr_Trapezio)
            .Items.Add(My.Resources.serr_Triangolo)
            .Items.Add(My.Resources.serr_Poligono)
            .Items.Add(My.Resources.serr_Cerchio)
            .Items.Add(My.Resources.serr_Ellisse)
            .Items.Add(My.Resources.serr_Ovale)
            .Items.Add(My.Resources.serr_ArcoATuttoSesto)
            .Items.Add(My.Resources.serr_ArcoASestoAcuto)
            .Items.Add(My.Resources.serr_ArcoRibassato)
            .Items.Add(My.Resources.serr_ArcoTriangolare)
            .Items.Add(My.Resources.serr_ValoriUtente)
            ' Selects the default shape by enum value. This only lands on the rectangle because
            ' that item was added first.
            .SelectedIndex = TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_RETTANGOLARE
            .EndUpdate()
        End With
        ' No default is set for this list, so its SelectedIndex stays at -1 after Clear until
        ' something else selects an item.
        With cmbFormaSopraluce
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(My.Resources.serr_Rettangolo)
            .Items.Add(My.Resources.serr_Triangolo)
            .Items.Add(My.Resources.serr_Semicerchio)
            .EndUpdate()
        End With

        With cmbProprieta_Vetro
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(My.Resources.serr_Vetrata_doppia_o_tripla)
            .Items.Add(My.Resources.serr_Vetrata_doppia_con_bassa_emissivita)
            .Items.Add(My.Resources.serr_Singolo_vetro)
            .EndUpdate()
        End With

        With cmbMaterialeTelaio_Vetro
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(My.Resources.serr_Telaio_in_legno_o_telaio_in_plastica)
            .Items.Add(My.Resources.serr_Telaio_in_metallo_con_taglio_termico)
            .Items.Add(My.Resources.serr_Telaio_in_metallo_senza_taglio_termico)
            .EndUpdate()
        End With
        With cmbDistanziatore_Vetro
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(My.Resources.serr_Metallo)
            .Items.Add(My.Resources.serr_Plastica)
            .EndUpdate()
        End With
        ' The standard names are stored as plain text, and the first one is preselected.
        With cmbTelaio_UNI
            .BeginUpdate()
            .Items.Clear()
            .Items.Add("UNI EN ISO 10077-1:2018")
            .Items.Add("UNI TS 11300-1:2014")
            .SelectedIndex = 0
            .EndUpdate()
        End With

        With cmbSpessoreIntercapedine
            .BeginUpdate()
            .Items.Clear()
            ' The thicknesses are text items with the unit included in the string.
            .Items.Add("6 mm")
            .Items.Add("9 mm")
            .Items.Add("12 mm")
            .Items.Add("15 mm")
            .Items.Add("50 mm")
            .EndUpdate()
        End With

        With cmbEmissivitaRs
            .BeginUpdate()
            .Items.Clear()
            ' Decimals use a comma separator, the same style as the "0,05" literal in the
            ' curtain-type handler.
            .Items.Add("0,1")
            .Items.Add("0,2")
            .Items.Add("0,4")
            .Items.Add("0,8")
            .EndUpdate()
        End With

        With cmbTipoTapparella
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(My.Resources.serr_Alluminio)
            .Items.Add(My.Resources.serr_Legno_e_plastica_senza_schiuma)
            .Items.Add(My.Resources.serr_Legno_e_plastica_con_schiuma)
            .Items.Add(My.Resources.serr_Legno_da_25_a_30_mm)
            .Items.Add(My.Resources.serr_Nessuna_chiusura)
            .EndUpdate()
        End With
        With cmbPermeabilita
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(My.Resources.serr_Bassa_permeabilità_all_aria)
            .Items.Add(My.Resources.serr_Media_permeabilità_all_aria)
            .Items.Add(My.Resources.serr_Alta_permeabilità_all_aria)
            .EndUpdate()
        End With

        ' Position matters: index 0 (curtain) and index 6 (no shading) are tested by number in
        ' CalcolaTau and Mostra_frm_Finestra_SchermatureMobili, so reordering these items changes
        ' which branch runs.
        With cmbTipoSchermaturaSolare
            .BeginUpdate()
            .Items.Clear()

            .Items.Add(My.Resources.serr_Tenda)
            .Items.Add(My.Resources.serr_Tenda_avvolgibile)
            .Items.Add(My.Resources.serr_Tenda_veneziana)
            .Items.Add(My.Resources.serr_Persiane)
            .Items.Add(My.Resources.serr_Frangisole_a_lamelle_orizzontali_o_verticali)
            .Items.Add(My.Resources.serr_Tapparelle)
            .Items.Add(My.Resources.serr_Nessuna_schermatura)

            .EndUpdate()
        End With

        With cmbTipoVetro_Coeff_Trasm_Solare
            .BeginUpdate()
            .Items.Clear()

            .Items.Add(My.Resources.serr_Vetro_singolo)
            .Items.Add(My.Resources.serr_Doppio_vetro_normale)
            .Items.Add(My.Resources.serr_Doppio_vetro_con_rivestimento_basso_emissivo)
            .Items.Add(My.Resources.serr_Triplo_vetro_normale)
            .Items.Add(My.Resources.serr_Triplo_vetro_con_doppio_rivestimento_basso_emissivo)
            .Items.Add(My.Resources.serr_Doppia_finestra)
            .EndUpdate()
        End With

        ' The list is cleared here before the shared helper fills it from the permeability-class
        ' enumeration.
        cmbClassePerm.Items.Clear()
        Archivi.Globale.FillComboWithEnum(cmbClassePerm, New E_CLASSE_PERMEABILITA)

        ' This list belongs to the embedded schedule editor, not to this form directly.
        frmFinestraSchedule1.cmbSchedule_ControlloSchermature.Items.Clear()
        Archivi.Globale.FillComboWithEnum(frmFinestraSchedule1.cmbSchedule_ControlloSchermature, New DIAGNOSI.clSchedulingCalcolo.E_TIPO_CONTROLLO)

        ' Setting SelectedIndex to 0 here runs cmbTipoTenda_SelectedIndexChanged. That handler
        ' fills cmbTrasmissione and calls aggiornaCampi, so this block needs cmbTrasmissione to
        ' exist already. These lists are filled without BeginUpdate.
        With cmbTipoTenda
            .Items.Clear()
            .Items.Add(My.Resources.scher_Veneziane_bianche)
            .Items.Add(My.Resources.scher_Tendaggi_bianchi)
            .Items.Add(My.Resources.scher_Tessuti_colorati)
            .Items.Add(My.Resources.scher_Tessuti_con_lamina_di_alluminio)
            .SelectedIndex = 0
        End With
        With cmbPosizioneTenda
            .Items.Clear()
            .Items.Add(My.Resources.scher_Interna)
            .Items.Add(My.Resources.scher_Esterna)
            .SelectedIndex = 0
        End With
        ' Unlike the two curtain lists above, this list and the two after it get no default
        ' selection.
        With cmbPosizioneSchermatura
            .Items.Clear()
            .Items.Add(My.Resources.scher_Schermatura_esterna)
            .Items.Add(My.Resources.scher_Schermatura_interna)
            .Items.Add(My.Resources.scher_Schermatura_integrata_con_intercapedine_non_ventilata)
            .Items.Add(My.Resources.scher_Schermatura_integrata_con_intercapedine_ventilata_e__esterno)
            .Items.Add(My.Resources.scher_Schermatura_integrata_con_intercapedine_ventilata_e__interno)
        End With

        With cmbColore
            .Items.Clear()
            .Items.Add(My.Resources.scher_Bianco)
            .Items.Add(My.Resources.scher_Pastello)
            .Items.Add(My.Resources.scher_Scuro)
            .Items.Add(My.Resources.scher_Nero)
        End With
        With cmbTrasparenza
            .Items.Clear()
            .Items.Add(My.Resources.scher_Opaca)
            .Items.Add(My.Resources.scher_Mediamente_traslucida_o_perforata)
            .Items.Add(My.Resources.scher_Altamente_traslucida_o_perforata)
        End With

    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds the transmission choices for the curtain type picked. For example, picking index 1
    ''' adds three values and selects the first one (the opaque 0.5 entry) before fields are
    ''' refreshed. Type 3 offers only the single literal "0,05".
    ''' </summary>
    Private Sub cmbTipoTenda_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoTenda.SelectedIndexChanged

        On Error Resume Next
        cmbTrasmissione.Items.Clear()
        Select Case cmbTipoTenda.SelectedIndex
            Case 0
                cmbTrasmissione.Items.Add(My.Resources.scher_Poco_traslucida_0_05)
                cmbTrasmissione.Items.Add(My.Resources.scher_Mediamente_traslucida_0_1)
                cmbTrasmissione.Items.Add(My.Resources.scher_Altamente_traslucida_0_3)
            Case 1
                cmbTrasmissione.Items.Add(My.Resources.scher_Opachi_0_5)
                cmbTrasmissione.Items.Add(My.Resources.scher_Mediamente_traslucida_0_7)
                cmbTrasmissione.Items.Add(My.Resources.scher_Altamente_traslucida_0_9)
            Case 2
                cmbTrasmissione.Items.Add(My.Resources.scher_Opachi_0_1)
                cmbTrasmissione.Items.Add(My.Resources.scher_Mediamente_traslucida_0_3)
                cmbTrasmissione.Items.Add(My.Resources.scher_Altamente_traslucida_0_5)
            Case 3

                cmbTrasmissione.Items.Add("0,05")

            ' An empty selection, as after the curtain list is cleared, leaves cmbTrasmissione
            ' empty and skips both the default selection and aggiornaCampi.
            Case -1
                Exit Sub
        End Select

        ' Always preselects the first transmission value so aggiornaCampi sees a filled selection.
        cmbTrasmissione.SelectedIndex = 0
        aggiornaCampi()

    End Sub


    ''' <summary>
    ''' Computes the shaded value (TauON) and the unshaded glass value (TauOFF) and writes them as
    ''' text with two decimals in the current culture's format, e.g. 0.3 becomes 0.30. With
    ''' soloCorrente set, it writes to the schedule now open in the editor and saves it. Otherwise
    ''' it walks every schedule in lstSchedule.
    ''' </summary>
    Private Sub CalcolaTau(ByVal soloCorrente As Boolean)
        On Error Resume Next
        Dim valorePresoSopraluce As Double
        Dim valorePresoVetro As Double

        ' For a curtain the shaded value is the ratio times the unshaded one, for example 0.5 ×
        ' 0.6 = 0.30; for every other type the shaded value is taken as entered. For a type other
        ' than curtain or no shading, text that does not convert stops the update; otherwise the
        ' failing assignment is skipped and the value stays at 0.
        If cmbTipoSchermaturaSolare.SelectedIndex = 0 Then
            valorePresoSopraluce = txtggl_sh_SU_ggl.Text * txtg_gl_n.Text
        Else
            If Not IsNumeric(txtggl_sh_b.Text) And cmbTipoSchermaturaSolare.SelectedIndex <> 6 Then Exit Sub
            valorePresoSopraluce = txtggl_sh_b.Text
        End If
        ' The unshaded value also stays 0 if the text does not convert, because the failing
        ' assignment is skipped.
        valorePresoVetro = txtg_gl_n.Text

        If soloCorrente Then

            frmFinestraSchedule1.txtSchedule_TauON.Text = Format(valorePresoSopraluce, "#,##0.00")
            frmFinestraSchedule1.txtSchedule_TauOFF.Text = Format(valorePresoVetro, "#,##0.00")
            Schedule_Salva()

        Else
            ' The schedule editor acts as a buffer: each schedule is loaded into it, possibly
            ' changed, and saved back. After the loop the editor shows the last schedule in the
            ' list.
            For Each iItem As ListViewItem In lstSchedule.Items
                Schedule_Mostra(iItem.Tag)
                ' The flag is read only after Schedule_Mostra has loaded the schedule, so this
                ' test uses that schedule's own setting. Swapping the two lines would test the
                ' previous schedule.
                If frmFinestraSchedule1.chkTau.Checked Then
                    frmFinestraSchedule1.txtSchedule_TauON.Text = Format(valorePresoSopraluce, "#,##0.00")
                    frmFinestraSchedule1.txtSchedule_TauOFF.Text = Format(valorePresoVetro, "#,##0.00")
                    Schedule_Salva()
                End If
            Next
        End If


    End Sub


    ''' <summary>
    ''' Disabling clears both top-light checkboxes and zeroes height, lambda and thickness, so a
    ''' shape that has no top light carries no stale values. Enabling only re-enables the checkbox
    ''' and keeps whatever values were there.
    ''' </summary>
    Private Sub abilitaDisabilitaSopraluce(ByVal mostra As Boolean)
        chkSopraluce.Enabled = mostra
        If mostra = False Then
            chkSopraluce.Checked = False
            chkSopraluceOpaco.Checked = False
            ' Only the three text writes are wrapped by the listener pause. The checkbox changes
            ' above happen while it is still active.
            dataListener.SospendiListener()
            txtAltezzaSopraluce.Text = "0"
            txtLambdaSopraluce.Text = "0"
            txtSpessoreSopraluce.Text = "0"
            dataListener.AttivaListener()
        End If
    End Sub
    ''' <summary>
    ''' Same rule as abilitaDisabilitaSopraluce, applied to the bottom-light checkboxes and fields.
    ''' </summary>
    Private Sub abilitaDisabilitaSottoluce(ByVal mostra As Boolean)
        chkSottoluce.Enabled = mostra
        If mostra = False Then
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
    ''' Works in two phases. It first resets every control to a baseline (all frame thicknesses and
    ''' division counts shown, second height and second width hidden, default labels), then the
    ''' Select Case changes only what differs for the chosen shape. A new shape therefore needs only
    ''' its differences from the baseline. Layout is suspended so the many visibility changes apply
    ''' in one pass.
    ''' </summary>
    Private Sub Geometria_NascondiControlli()
        On Error Resume Next
        TableLayoutPanel2.SuspendLayout()

        cmbNDivOrizz.Enabled = True
        cmbNDivVert.Enabled = True

        txtNumLati.Visible = False

        ' Frame area, glass area and upper glass length can be typed in only for the user-values
        ' shape. For every other shape they stay read-only, and the total area is always
        ' read-only.
        txtAreaTelaio.ReadOnly = Not cmbTipoGeometria.SelectedIndex = TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_VALORI_UTENTE
        txtAreaVetro.ReadOnly = Not (cmbTipoGeometria.SelectedIndex = TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_VALORI_UTENTE)
        Me.txtLunghSupVetrata.ReadOnly = Not (cmbTipoGeometria.SelectedIndex = TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_VALORI_UTENTE)
        txtAreaTotale.ReadOnly = True

        _Label1_5.Text = My.Resources.Altezza
        Me._Label1_6.Text = My.Resources.Larghezza
        Me._Label89.Text = My.Resources.Larghezza_sup

        Label30.Visible = False
        Label82.Visible = False
        txtAltezza2.Visible = False

        Label88.Visible = False
        Me.Label89.Visible = False
        txtLarghezza2.Visible = False

        Label63.Visible = True
        txtAltezza.Visible = True
        _Label1_3.Visible = True
        txtSpessSup.Visible = True

        Label61.Visible = True
        Me._Label1_9.Visible = True
        txtSpessInf.Visible = True

        Label60.Visible = True
        Me._Label1_11.Visible = True
        txtSpessLatSinistro.Visible = True

        Label58.Visible = True
        Me._Label1_10.Visible = True
        txtSpessLatDestro.Visible = True

        Label59.Visible = True
        Me._Label1_17.Visible = True
        Me.cmbNDivOrizz.Visible = True

        Me._Label1_18.Visible = True
        Me.cmbNDivVert.Visible = True

        ' The text is converted to a number for the comparison. For example, "2" shows the field
        ' and "0" hides it. Empty or non-numeric text makes the statement fail and be skipped, so
        ' the field keeps its previous visibility, and the two labels below copy whatever that is.
        txtSpessDivOrizz.Visible = cmbNDivOrizz.Text > 0
        _Label1_21.Visible = Me.txtSpessDivOrizz.Visible
        Label65.Visible = Me.txtSpessDivOrizz.Visible

        txtSpessDivVert.Visible = cmbNDivVert.Text > 0
        Label72.Visible = txtSpessDivVert.Visible
        Label64.Visible = txtSpessDivVert.Visible

        _Label1_5.Visible = True
        Me.Label30.Text = My.Resources.Altezza_2

        ' Each case compares the list position with an enum value, which relies on the item order
        ' set in CaricaCombo.
        Select Case Me.cmbTipoGeometria.SelectedIndex
            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_RETTANGOLARE
                abilitaDisabilitaSopraluce(True)
                abilitaDisabilitaSottoluce(True)
            ' The symmetric trapezoid adds a second width field. The first width label becomes the
            ' lower width.
            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_TRAPEZIO_SIMMETRICO
                Label88.Visible = True
                Label89.Visible = True
                txtLarghezza2.Visible = True

                _Label1_6.Text = "Larghezza inf"

                abilitaDisabilitaSopraluce(True)
                abilitaDisabilitaSottoluce(True)

            ' A trapezoid uses two heights, left and right, shown in the baseline height field and
            ' the second height field. The top light is disabled while the bottom light stays
            ' available.
            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_TRAPEZIO
                Label30.Visible = True
                Label82.Visible = True
                txtAltezza2.Visible = True

                _Label1_5.Text = My.Resources.Altezza_sx
                Label30.Text = My.Resources.Altezza_dx

                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(True)

            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_TRIANGOLO
                ' A triangle has no second height, so its value is forced to 0 even though the
                ' field stays hidden.
                txtAltezza2.Text = 0

                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(True)

            ' Reuses the height label for the number of sides and shows txtNumLati in place of
            ' txtAltezza. Of the frame thicknesses only the top one stays, and both top and bottom
            ' lights are disabled.
            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_POLIGONALE
                _Label1_5.Text = My.Resources.Num_lati

                txtNumLati.Visible = True
                txtAltezza.Visible = False
                _Label1_3.Visible = True
                txtSpessSup.Visible = True

                Label61.Visible = True
                Me._Label1_9.Visible = False
                txtSpessInf.Visible = False

                Label60.Visible = False
                Me._Label1_11.Visible = False
                txtSpessLatSinistro.Visible = False

                Label58.Visible = False
                Me._Label1_10.Visible = False
                txtSpessLatDestro.Visible = False

                Label59.Visible = False
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(False)


            ' A circle needs only the diameter, so the width label is renamed and the height and
            ' side-count inputs are hidden. The label text set to Lati is hidden right after.
            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_CIRCOLARE
                Me._Label1_6.Text = My.Resources.Diametro
                _Label1_5.Text = My.Resources.Lati

                txtAltezza.Visible = False
                Label63.Visible = False
                _Label1_5.Visible = False
                txtNumLati.Visible = False
                _Label1_3.Visible = True
                txtSpessSup.Visible = True

                Label61.Visible = True
                Me._Label1_9.Visible = False
                txtSpessInf.Visible = False

                Label60.Visible = False
                Me._Label1_11.Visible = False
                txtSpessLatSinistro.Visible = False

                Label58.Visible = False
                Me._Label1_10.Visible = False
                txtSpessLatDestro.Visible = False

                Label59.Visible = False
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(False)

            ' An ellipse keeps the baseline height and width but only the top frame thickness.
            ' Neither light is allowed.
            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_ELLITTICA
                _Label1_3.Visible = True
                txtSpessSup.Visible = True

                Label61.Visible = True
                Me._Label1_9.Visible = False
                txtSpessInf.Visible = False

                Label60.Visible = False
                Me._Label1_11.Visible = False
                txtSpessLatSinistro.Visible = False

                Label58.Visible = False
                Me._Label1_10.Visible = False
                txtSpessLatDestro.Visible = False

                Label59.Visible = False
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(False)

            ' An oval has the same field rules as the ellipse.
            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_OVALE
                _Label1_3.Visible = True
                txtSpessSup.Visible = True

                Label61.Visible = True
                Me._Label1_9.Visible = False
                txtSpessInf.Visible = False

                Label60.Visible = False
                Me._Label1_11.Visible = False
                txtSpessLatSinistro.Visible = False

                Label58.Visible = False
                Me._Label1_10.Visible = False
                txtSpessLatDestro.Visible = False

                Label59.Visible = False
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(False)

            ' Arches keep top and bottom frame thicknesses but hide both side thicknesses. The
            ' bottom light stays available, while the top light is disabled.
            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_ARCO_TUTTO_SESTO
                _Label1_3.Visible = True
                txtSpessSup.Visible = True

                Label61.Visible = True
                Me._Label1_9.Visible = True
                txtSpessInf.Visible = True

                Label60.Visible = True
                Me._Label1_11.Visible = False
                txtSpessLatSinistro.Visible = False

                Label58.Visible = False
                Me._Label1_10.Visible = False
                txtSpessLatDestro.Visible = False

                Label59.Visible = False
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(True)

            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_ARCO_SESTO_ACUTO
                _Label1_3.Visible = True
                txtSpessSup.Visible = True

                Label61.Visible = True
                Me._Label1_9.Visible = True
                txtSpessInf.Visible = True


                Label60.Visible = True
                Me._Label1_11.Visible = False
                txtSpessLatSinistro.Visible = False

                Label58.Visible = False
                Me._Label1_10.Visible = False
                txtSpessLatDestro.Visible = False

                Label59.Visible = False
                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(True)

            ' Unlike the round and pointed arches, this shape also shows the second height,
            ' relabelled as the arch height.
            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_ARCO_RIBASSATO
                Label30.Visible = True
                Label82.Visible = True
                txtAltezza2.Visible = True

                _Label1_3.Visible = True
                txtSpessSup.Visible = True

                Label61.Visible = True
                Me._Label1_9.Visible = True
                txtSpessInf.Visible = True

                Label60.Visible = True
                Me._Label1_11.Visible = False
                txtSpessLatSinistro.Visible = False

                Label58.Visible = False
                Me._Label1_10.Visible = False
                txtSpessLatDestro.Visible = False

                Label59.Visible = False
                Me.Label30.Text = My.Resources.Altezza_arco

                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(True)
            ' Uses the same fields as the segmental arch, including the arch height.
            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_ARCO_TRIANGOLARE
                Label30.Visible = True
                Label82.Visible = True
                txtAltezza2.Visible = True

                _Label1_3.Visible = True
                txtSpessSup.Visible = True

                Label61.Visible = True
                _Label1_9.Visible = True
                txtSpessInf.Visible = True

                Label60.Visible = True
                _Label1_11.Visible = False
                txtSpessLatSinistro.Visible = False

                Label58.Visible = False
                _Label1_10.Visible = False
                txtSpessLatDestro.Visible = False

                Label59.Visible = False
                Me.Label30.Text = My.Resources.Altezza_arco

                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(True)
            ' With user-entered values no frame geometry is needed, so every thickness and
            ' division input is hidden, both lights are disabled, and focus moves to the
            ' now-editable glass area.
            Case TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_VALORI_UTENTE
                _Label1_3.Visible = False
                txtSpessSup.Visible = False

                Label61.Visible = False
                _Label1_9.Visible = False
                txtSpessInf.Visible = False

                Label60.Visible = False
                _Label1_11.Visible = False
                txtSpessLatSinistro.Visible = False

                Label58.Visible = False
                _Label1_10.Visible = False
                txtSpessLatDestro.Visible = False

                Label59.Visible = False
                _Label1_17.Visible = False
                Me.cmbNDivOrizz.Visible = False

                _Label1_18.Visible = False
                Me.cmbNDivVert.Visible = False

                abilitaDisabilitaSopraluce(False)
                abilitaDisabilitaSottoluce(False)

                txtAreaVetro.Focus()

        End Select

        ' Label30's text changes between Altezza_2, Altezza_dx and Altezza_arco, so it is placed
        ' from its current width to end 5 pixels before the field. For example, a field at Left
        ' 200 with a 60-wide label gives Left 135.
        Label30.Left = txtAltezza2.Left - Me.Label30.Width - 5
        TableLayoutPanel2.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Checks the inputs before recomputing shading values. For curtain (index 0) or no shading
    ''' (index 6), a missing Ug or unshaded value is set to 0 and the method carries on. For any
    ''' other shading type it shows a message, moves focus to the empty field, and stops.
    ''' </summary>
    Private Sub Mostra_frm_Finestra_SchermatureMobili()

        On Error Resume Next

        If txtUg.Value Is Nothing Then
            If (cmbTipoSchermaturaSolare.SelectedIndex <> 0 And cmbTipoSchermaturaSolare.SelectedIndex <> 6) Then
                Dim msg = New LogicalMsgBox(My.Resources.E_necessario_inserire_il_valor41, LogicalMsgBox.E_TipoBottoni.OKCANCEL)
                msg.SoloOk()
                msg.ShowDialog(Me)
                txtUg.Focus()
                Exit Sub
            Else
                txtUg.Value = 0
            End If
        End If

        If txtg_gl_n.Text = "" Then
            If (cmbTipoSchermaturaSolare.SelectedIndex <> 0 And cmbTipoSchermaturaSolare.SelectedIndex <> 6) Then

                Dim msg = New LogicalMsgBox(My.Resources.E_necessario_inserire_il_valor42, LogicalMsgBox.E_TipoBottoni.OKCANCEL)
                msg.SoloOk()
                msg.ShowDialog(Me)
                txtg_gl_n.Focus()
                Exit Sub
            Else
                txtg_gl_n.Text = "0"
            End If
        End If

        ' The encoded shading text is stored before the recalculation, and the zero defaults above
        ' are already in place so that CalcolaTau can convert txtg_gl_n.
        LAST_testoSchermatureMobili = codificaTestoSchermature()

        ' Passes False so that every schedule with its tau flag set gets the new values, not only
        ' the schedule open in the editor.
        CalcolaTau(False)

    End Sub

    ''' <summary>
    ''' Fills the glass list in three parts: nine fixed presets at positions 0 to 8, a dash
    ''' separator at position 9, then the database elements from position 10. If the database call
    ''' fails, lista stays Nothing, the AddRange step is skipped, and the list keeps only the
    ''' presets and the separator.
    ''' </summary>
    Private Sub riempicomboElementiTrasparenti()

        On Error Resume Next

        cmbNomeOpaca_Vetro.BeginUpdate()
        cmbNomeOpaca_Vetro.Items.Clear()

        ' The database list is fetched before the presets are added, but it is appended after them
        ' and after the separator.
        Dim lista = clCollezioneOpache.GetElementiTrasparenti(nomeDb)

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

        cmbNomeOpaca_Vetro.Items.AddRange(lista.ToArray)

        cmbNomeOpaca_Vetro.EndUpdate()

    End Sub

End Class
