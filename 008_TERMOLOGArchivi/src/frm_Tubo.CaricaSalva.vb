' Moves a pipe record held in tubo to and from this form's controls, and rearranges the form to
' suit the chosen pipe type and layout. CaricaTubo fills the controls from tubo and SalvaTubo
' writes them back, each control paired with the same field in both directions. PreparaPerTipo
' resets the option panels, refills cmbDisposizione through one of four fill helpers and then
' calls CalcolaU. PanelZonaCompetenza_Enabled decides from the chosen layout whether a zone
' applies and rebuilds the zone combo through Carica_cmbZona, whose items carry a signed id so
' that load and save can tell which tubo field the zone belongs to. Most methods run under On
' Error Resume Next, so a failing statement is skipped and the following ones still run.
Imports LOGICAL.strumenti.Convert
Imports TERMOLOG.Strumenti.LetteraASimbolo
Imports TERMOLOG.Computo
Imports RensaTra
Imports logical.Archivio
Imports LOGICAL.ArchivioBase
Partial Public Class frm_Tubo
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Any toggle of the flange checkbox sets pModificato, flagging the record as changed even when
    ''' the box is switched back to its earlier state.
    ''' </summary>
    Private Sub chkFlangiaBocchettone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlangiaBocchettone.CheckedChanged

        pModificato = True

    End Sub

    ''' <summary>
    ''' One handler serves both diameter pictures and shows them the same resource text.
    ''' </summary>
    Private Sub PictureBoxD1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxD1.Click, PictureBoxD2.Click
        MsgBox(My.Resources.Diametro_esterno_del_tubo_comp, MsgBoxStyle.Information, "TERMOLOG")
    End Sub

    Private Sub PictureBox_d_piccola_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_d_piccola.Click
        MsgBox(My.Resources.Diametro_esterno_della_sola_tu, MsgBoxStyle.Information, "TERMOLOG")
    End Sub

    ''' <summary>
    ''' Each click flips the suggestion list between shown and hidden.
    ''' </summary>
    Private Sub cmdAiuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAiuto.Click

        ListView_Suggerisci.Visible = Not (ListView_Suggerisci.Visible)

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' The imposed Ui/Ue inputs and the opaque element selector are never visible at the same time:
    ''' checking the box shows the six Ui/Ue controls and hides lblOpaca and cmbOpaca, and
    ''' unchecking does the reverse.
    ''' </summary>
    Private Sub chkUiUeImposte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUiUeImposte.CheckedChanged
        On Error Resume Next

        lblUiImposto.Visible = chkUiUeImposte.Checked
        txtUiImposta.Visible = chkUiUeImposte.Checked
        lblUMUiImposta.Visible = chkUiUeImposte.Checked

        lblUeImposto.Visible = chkUiUeImposte.Checked
        txtUeImposta.Visible = chkUiUeImposte.Checked
        lblUMUeImposta.Visible = chkUiUeImposte.Checked

        lblOpaca.Visible = Not (chkUiUeImposte.Checked)
        cmbOpaca.Visible = Not (chkUiUeImposte.Checked)


    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver frame. The size is reduced by one because DrawRectangle covers
    ''' width + 1 pixels, so a 100 x 50 box gets a frame from (0,0) to (99,49) that stays inside the
    ''' control.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        On Error Resume Next

        Dim p As System.Windows.Forms.PictureBox
        p = CType(sender, System.Windows.Forms.PictureBox)
        e.Graphics.DrawRectangle(System.Drawing.Pens.Silver, 0, 0, p.Width - 1, p.Height - 1)

    End Sub

    ''' <summary>
    ''' Copies tubo into the controls. The lists must already be filled: the zone and opaque combos
    ''' are searched by id, and an empty list means nothing is selected. A SelectedIndex out of
    ''' range throws, is skipped, and the earlier selection stays.
    ''' </summary>
    Private Sub CaricaTubo()
        On Error Resume Next

        txtDescrizione.Text = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(tubo.Descrizione)
        cmbTipo.SelectedIndex = tubo.Tipo

        txtL.Text = Format(tubo.Lunghezza, "#,##0.00")

        ' The layout is chosen by its display string, the same string the fill helpers add, so it
        ' only matches an entry if PreparaPerTipo has listed that layout for the current type.
        cmbDisposizione.Text = clTubazione.E_Disposizione_2013_DaEnum_aString(tubo.Disposizione_2013)


        ' The computation mode decides which stored id names the zone, mirroring the branches in
        ' SalvaTubo.
        Select Case clTubazione.E_Disposizione_2013_ComeCalcoloTa(tubo.Disposizione_2013)
            Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati
                'devo cercare quale tra IDZR e ID_Zona confinante è presente. 
                'se è presente IDZR (positivo) controllo le zone riscaldate
                'se è presente ID_Zona confinante (negativo) controllo le zone non riscaldate
                If tubo.IDZR > 0 Then
                    'vuol dire che questa è una codifica secondo il vecchio metodo e quindi 
                    'devo cercarmi il valroe tra quelle riscaldate
                    For Each ElementoCombo As TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva In cmbZonaCompetenza.Items
                        ' Climatized zones are listed with positive ids, so a positive IDZR is
                        ' compared directly.
                        If ElementoCombo.InfoAggiuntiva = tubo.IDZR Then
                            cmbZonaCompetenza.SelectedItem = ElementoCombo
                            Exit For
                        End If
                    Next
                Else
                    'se sono qui il valore è di tipo negativo ed è la ricerca delle ID_Zona confinante
                    'ora dovrebbe essere in negativo cambio di segno 
                    If tubo.ID_ZonaConfinante_2013 > 0 Then
                        For Each ElementoCombo As TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva In cmbZonaCompetenza.Items
                            ' Sunspace-type unheated zones are listed with negated ids in the
                            ' climatized mode, so a stored 7 matches the item whose InfoAggiuntiva
                            ' is -7.
                            If ElementoCombo.InfoAggiuntiva = -tubo.ID_ZonaConfinante_2013 Then
                                cmbZonaCompetenza.SelectedItem = ElementoCombo
                                Exit For
                            End If
                        Next

                    End If

                End If

            Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre

                For Each ElementoCombo As TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva In cmbZonaCompetenza.Items
                    ' In this mode Carica_cmbZona lists unheated zones with positive ids, so no
                    ' sign change is needed.
                    If ElementoCombo.InfoAggiuntiva = tubo.ID_ZonaConfinante_2013 Then
                        cmbZonaCompetenza.SelectedItem = ElementoCombo
                        Exit For
                    End If
                Next

        End Select

        ' If no item carries ID_Opaca_2013 the loop ends without selecting, and the combo keeps
        ' whatever it showed before.
        For Each ElementoCombo As TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva In cmbOpaca.Items
            If ElementoCombo.InfoAggiuntiva = tubo.ID_Opaca_2013 Then
                cmbOpaca.SelectedItem = ElementoCombo
                Exit For
            End If
        Next

        chkEscludiRecupero_2013.Checked = tubo.boolEscludiRecupero_2013

        ' Setting Checked raises chkUiUeImposte_CheckedChanged only when the value actually
        ' changes, and that handler is what swaps the visible controls.
        chkUiUeImposte.Checked = tubo.boolUiUeImposte_2013
        ' txtUiImposta is tied to Ui_Imposta_2013 and txtUeImposta to Ue_Imposta_2013.
        ' SalvaTubo uses the same pairing, so changing only one side would swap the stored
        ' values.
        txtUiImposta.Text = Format(tubo.Ui_Imposta_2013, "#,##0.000")
        txtUeImposta.Text = Format(tubo.Ue_Imposta_2013, "#,##0.000")

        chkStaffaggiLinea.Checked = tubo.chkStaffaggiLinea
        chkPompaCircolazione.Checked = tubo.chkPompaCircolazione
        chkValvolaMiscelatrice.Checked = tubo.chkValvolaMiscelatrice
        chkFlangiaBocchettone.Checked = tubo.chkFlangiaBocchettone
        cmbNStratiIsolanti.Text = tubo.NStratiIsolanti
        txtLambdaG.Text = Format(tubo.Lambda_G, "#,##0.000")
        ' Diameters are shown with all their decimals, and saving reads the text back. For
        ' example, 21.3 is displayed and saved as 21.3.
        txtd.Text = CStr(tubo.Diametro_est)
        txtLambda1.Text = Format(tubo.Lambda(1), "#,##0.000")
        txtD1.Text = CStr(tubo.Diametro(1))
        txtLambda2.Text = Format(tubo.Lambda(2), "#,##0.000")
        txtD2.Text = CStr(tubo.Diametro(2))
        txtLambda3.Text = Format(tubo.Lambda(3), "#,##0.000")
        txtD3.Text = CStr(tubo.Diametro(3))
        txtLambda4.Text = Format(tubo.Lambda(4), "#,##0.000")
        txtD4.Text = CStr(tubo.Diametro(4))
        txtLambda5.Text = Format(tubo.Lambda(5), "#,##0.000")
        txtD5.Text = CStr(tubo.Diametro(5))
        txtLambda6.Text = Format(tubo.Lambda(6), "#,##0.000")
        txtD6.Text = CStr(tubo.Diametro(6))
        ' PreparaPerTipo writes a fixed 4 or 10 into lblAlfa for types 2 and 3, so whichever of
        ' the two runs later decides the value shown and later saved.
        lblAlfa.Text = Format(tubo.Alfa, "#,##0.00")

        txtz.Text = Format(tubo.Z, "#,##0.00")
        txtE.Text = Format(tubo.E, "#,##0.00")

        chkUAutomatica.Checked = tubo.calcoloUAutomatico

        ' With automatic U the text box is left untouched, keeping whatever it already held.
        If Not (tubo.calcoloUAutomatico) Then
            txtU.Text = Format(tubo.Uutente, "#,##0.0000")
        End If

        cmbPrecalcolate.SelectedIndex = tubo.cmbPrecalcolateIndex

    End Sub

    ''' <summary>
    ''' Writes the controls back into tubo. Text is converted to numbers implicitly. If a conversion
    ''' throws, for example on a non-numeric length, that assignment is skipped and the field keeps
    ''' its earlier value.
    ''' </summary>
    Private Sub SalvaTubo()

        On Error Resume Next

        tubo.Descrizione = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtDescrizione.Text, False)
        tubo.Tipo = cmbTipo.SelectedIndex
        tubo.Lunghezza = txtL.Text

        ' All three ids are cleared before the branches below, so only the id that fits the
        ' current layout ends up non-zero. A pipe moved from a zone layout to an outdoor one saves
        ' 0 in both zone ids.
        tubo.IDZR = 0
        tubo.ID_ZonaConfinante_2013 = 0
        tubo.ID_Opaca_2013 = 0

        tubo.Disposizione_2013 = clTubazione.E_Disposizione_2013_DaString_aEnum(cmbDisposizione.Text)

        Select Case clTubazione.E_Disposizione_2013_ComeCalcoloTa(tubo.Disposizione_2013)
            Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati
                ' A positive id is a climatized zone and goes to IDZR. A negative one is a
                ' sunspace-type unheated zone and is stored as its absolute value, so -7 is saved
                ' as 7 and CaricaTubo negates it back when matching.
                If CType(cmbZonaCompetenza.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva > 0 Then
                    tubo.IDZR = CType(cmbZonaCompetenza.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
                Else
                    tubo.ID_ZonaConfinante_2013 = Math.Abs(CInt(CType(cmbZonaCompetenza.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva))
                End If
            Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre
                ' In the unheated mode the combo ids are already positive and are stored as they
                ' are.
                tubo.ID_ZonaConfinante_2013 = CType(cmbZonaCompetenza.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Select

        ' The opaque element id is saved whether or not imposed Ui/Ue values are in use.
        tubo.ID_Opaca_2013 = CType(cmbOpaca.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva

        tubo.boolEscludiRecupero_2013 = chkEscludiRecupero_2013.Checked
        tubo.boolUiUeImposte_2013 = chkUiUeImposte.Checked

        ' Both imposed values are read back even when their boxes are hidden, so the values
        ' formatted in by CaricaTubo make the round trip unchanged.
        tubo.Ui_Imposta_2013 = CType(txtUiImposta.Text, Double)
        tubo.Ue_Imposta_2013 = CType(txtUeImposta.Text, Double)


        tubo.chkStaffaggiLinea = chkStaffaggiLinea.Checked
        tubo.chkPompaCircolazione = chkPompaCircolazione.Checked
        tubo.chkValvolaMiscelatrice = chkValvolaMiscelatrice.Checked
        tubo.chkFlangiaBocchettone = chkFlangiaBocchettone.Checked

        tubo.NStratiIsolanti = cmbNStratiIsolanti.Text

        tubo.Lambda_G = txtLambdaG.Text
        tubo.Diametro_est = txtd.Text

        tubo.Lambda(1) = txtLambda1.Text
        tubo.Diametro(1) = txtD1.Text

        tubo.Lambda(2) = txtLambda2.Text
        tubo.Diametro(2) = txtD2.Text

        tubo.Lambda(3) = txtLambda3.Text
        tubo.Diametro(3) = txtD3.Text

        tubo.Lambda(4) = txtLambda4.Text
        tubo.Diametro(4) = txtD4.Text

        tubo.Lambda(5) = txtLambda5.Text
        tubo.Diametro(5) = txtD5.Text

        tubo.Lambda(6) = txtLambda6.Text
        tubo.Diametro(6) = txtD6.Text

        ' Alfa is read back from the label, so a fixed 4 or 10 written by PreparaPerTipo is what
        ' gets stored.
        tubo.Alfa = CType(lblAlfa.Text, Double)

        tubo.Z = txtz.Text
        tubo.E = txtE.Text

        tubo.calcoloUAutomatico = chkUAutomatica.Checked
        ' Uutente changes only when the text is numeric, so a blank box, such as one never filled
        ' because U was automatic, keeps the previous value.
        If IsNumeric(txtU.Text) Then tubo.Uutente = txtU.Text

        tubo.cmbPrecalcolateIndex = cmbPrecalcolate.SelectedIndex

    End Sub

    ''' <summary>
    ''' Enables the zone panel only for the two zone-based computation modes, then always rebuilds
    ''' the zone combo. This order matters because Carica_cmbZona checks
    ''' PanelZonaCompetenza.Enabled, and a disabled panel leaves the combo empty.
    ''' </summary>
    Private Sub PanelZonaCompetenza_Enabled()
        On Error Resume Next

        Select Case clTubazione.E_Disposizione_2013_ComeCalcoloTa(clTubazione.E_Disposizione_2013_DaString_aEnum(cmbDisposizione.Text))
            Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre, clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati
                PanelZonaCompetenza.Enabled = True
            Case Else
                PanelZonaCompetenza.Enabled = False
        End Select
        Carica_cmbZona()
    End Sub

    ''' <summary>
    ''' Clears and refills cmbZonaCompetenza for the current layout. The climatized mode lists every
    ''' climatized zone with its id, then unheated zones with TipoZNR 2 under a negated id. The
    ''' unheated mode lists zones with TipoZNR 0 or 1 under their plain id. Zone arrays are read
    ''' from index 1 up to the stored count.
    ''' </summary>
    Private Sub Carica_cmbZona()
        On Error Resume Next
        Dim t As TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva
        cmbZonaCompetenza.Items.Clear()

        If PanelZonaCompetenza.Enabled Then
            Select Case clTubazione.E_Disposizione_2013_ComeCalcoloTa(clTubazione.E_Disposizione_2013_DaString_aEnum(cmbDisposizione.Text))

                Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati
                    lblZonaCompetenza.Text = "Zona climatizzata di competenza"
                    Dim numzone As Short
                    numzone = progettoCorrente.IstanzaProprieta.gb_numZone
                    Dim i As Short
                    Dim iTipoZona As clProprietaProgetto.TIPO_ZONE
                    For i = 1 To numzone
                        iTipoZona = progettoCorrente.IstanzaProprieta.gb_Zone(i)
                        t = New TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva()
                        t.Text = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(iTipoZona.Nome)
                        t.InfoAggiuntiva = iTipoZona.id
                        cmbZonaCompetenza.Items.Add(t)
                        t = Nothing
                        iTipoZona = Nothing
                    Next

                    '27032023 XIII gradi giorno - nuovo tipo zona non riscaldata solo serra e giardino d'inverno 
                    Dim numzoneNon As Short
                    numzoneNon = progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    For i = 1 To numzoneNon
                        Dim iTipoZona1 As clProprietaProgetto.TIPO_ZONE = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                        If iTipoZona1.TipoZNR = 2 Then
                            t = New TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva()
                            t.Text = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(iTipoZona1.Nome)
                            ' The minus sign is the only mark that tells this unheated entry apart
                            ' from a climatized zone in the same list; SalvaTubo and CaricaTubo
                            ' both rely on it.
                            t.InfoAggiuntiva = -iTipoZona1.id
                            cmbZonaCompetenza.Items.Add(t)
                            t = Nothing
                        End If
                        iTipoZona1 = Nothing
                    Next

                    cmbZonaCompetenza.DisplayMember = "Text"
                    ' Preselects the first entry, so a record with no matching zone ends up on the
                    ' first zone. On an empty list this assignment throws and is skipped.
                    cmbZonaCompetenza.SelectedIndex = 0

                Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre
                    lblZonaCompetenza.Text = "Zona non climatizzata"
                    Dim numzoneNon As Short
                    numzoneNon = progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    Dim i As Short

                    For i = 1 To numzoneNon
                        Dim iTipoZona As clProprietaProgetto.TIPO_ZONE = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                        ' Zones with TipoZNR 2 are left out here; they appear only in the
                        ' climatized list above.
                        If iTipoZona.TipoZNR = 0 Or iTipoZona.TipoZNR = 1 Then
                            t = New TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva()
                            t.Text = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(iTipoZona.Nome)
                            t.InfoAggiuntiva = iTipoZona.id
                            cmbZonaCompetenza.Items.Add(t)
                            t = Nothing
                        End If
                        iTipoZona = Nothing
                    Next

                    cmbZonaCompetenza.DisplayMember = "Text"
                    ' Same preselection as the climatized branch, also skipped when no unheated
                    ' zone qualifies.
                    cmbZonaCompetenza.SelectedIndex = 0
            End Select

        End If

    End Sub


    ''' <summary>
    ''' Type 6 lists the outdoor layout, the two embedded and buried layouts, and the four interior
    ''' layouts, seven entries in all.
    ''' </summary>
    Private Sub cmbDisposizione_Precalcolate()
        On Error Resume Next

        Dim aZona(0) As String
        progettoCorrente.IstanzaProprieta.Recupera_Nomi_ZoneNon(aZona)
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Corrente_esterno))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Incassata_interna))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Interrata))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Corrente_in_ambienti_climatizzati))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.In_centrale_termica))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Corrente_ambiente_non_climatizzato_adiacente_ambienti_climatizzati))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Corrente_altri_ambienti_non_climatizzati))

        ' Every fill helper selects its first entry, so a change of type resets the layout until
        ' CaricaTubo sets it again.
        cmbDisposizione.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' The outdoor types offer a single layout, so the selection is fixed.
    ''' </summary>
    Private Sub cmbDisposizione_Esterno()
        On Error Resume Next

        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Corrente_esterno))
        cmbDisposizione.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Types 4 and 5 list seven layouts, all of them embedded or buried.
    ''' </summary>
    Private Sub cmbDisposizione_Incassate()
        On Error Resume Next

        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Incassata_interna))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Interrata))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Incassata_isolata_interno))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Incassata_isolata_esterno))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Incassata_non_isolata))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Incassata_isolata_esterno_ambienti_non_climatizzati))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Incassata_non_isolata_esterno_ambienti_non_climatizzati))

        cmbDisposizione.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Lists the four interior layouts used by types 0 and 2.
    ''' </summary>
    Private Sub cmbDisposizione_Interno()
        On Error Resume Next

        Dim aZona(0) As String
        progettoCorrente.IstanzaProprieta.Recupera_Nomi_ZoneNon(aZona)
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Corrente_in_ambienti_climatizzati))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.In_centrale_termica))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Corrente_ambiente_non_climatizzato_adiacente_ambienti_climatizzati))
        cmbDisposizione.Items.Add(clTubazione.E_Disposizione_2013_DaEnum_aString(clTubazione.E_Disposizione_2013.Corrente_altri_ambienti_non_climatizzati))

        cmbDisposizione.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Sets the form up for cmbTipo's index. Six panels are disabled first and only the current
    ''' type turns some back on, so no panel stays enabled from a previous type. Type 0 forces
    ''' automatic U and locks the checkbox. Other types unlock it but leave its state as it was.
    ''' </summary>
    Private Sub PreparaPerTipo()
        On Error Resume Next

        PanelAlfa.Enabled = False

        PanelPrecalcolate.Enabled = False

        PanelStrati.Enabled = False

        PanelLambdaG.Enabled = False

        Panelz.Enabled = False

        PanelE.Enabled = False

        If cmbTipo.SelectedIndex = 0 Then
            chkUAutomatica.Enabled = False
            chkUAutomatica.Checked = True
        Else
            chkUAutomatica.Enabled = True
        End If

        ' The fill helpers only append, so without this Clear the layouts of successive types
        ' would pile up in the list.
        cmbDisposizione.Items.Clear()

        Select Case cmbTipo.SelectedIndex
            Case 0
                ' Images load from the immagini folder beside the executable. If the file is
                ' missing, Load throws and the picture keeps its previous image.
                PictureBox1.Load(TERMOLOG.Strumenti.Programma.Folder_Eseguibile() & "\immagini\tubo1.png")
                cmbDisposizione_Interno()
            Case 1
                PictureBox1.Load(TERMOLOG.Strumenti.Programma.Folder_Eseguibile() & "\immagini\tubo1.png")
                cmbDisposizione_Esterno()
            Case 2
                PictureBox1.Load(TERMOLOG.Strumenti.Programma.Folder_Eseguibile() & "\immagini\tubo2.png")
                cmbDisposizione_Interno()
                ' This repeated condition keeps a panel disabled when the service is W and the
                ' pipe is Di_Utenza_Secondario. For example, type 2 in that case leaves both
                ' PanelAlfa and PanelStrati off.
                PanelAlfa.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                PanelStrati.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                ' Overwrites any Alfa loaded by CaricaTubo with the fixed value for this type.
                lblAlfa.Text = "4"
            Case 3
                PictureBox1.Load(TERMOLOG.Strumenti.Programma.Folder_Eseguibile() & "\immagini\tubo2.png")
                cmbDisposizione_Esterno()
                PanelAlfa.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                PanelStrati.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                lblAlfa.Text = "10"
            Case 4
                PictureBox1.Load(TERMOLOG.Strumenti.Programma.Folder_Eseguibile() & "\immagini\tubo3.png")
                cmbDisposizione_Incassate()
                PanelStrati.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                PanelLambdaG.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                ' Panelz is enabled for types 4 and 5 whatever the service and ownership are.
                Panelz.Enabled = True
            Case 5
                PictureBox1.Load(TERMOLOG.Strumenti.Programma.Folder_Eseguibile() & "\immagini\tubo4.png")
                cmbDisposizione_Incassate()
                PanelStrati.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                PanelLambdaG.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                PanelE.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                Panelz.Enabled = True
            Case 6
                PictureBox1.Load(TERMOLOG.Strumenti.Programma.Folder_Eseguibile() & "\immagini\tubo1.png")
                cmbDisposizione_Precalcolate()
                PanelPrecalcolate.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
        End Select


        ' CalcolaU runs last, once the panels, the layout list and lblAlfa all reflect the new
        ' type.
        CalcolaU()

    End Sub

End Class
