' Event handlers for a UserControl that edits a heated zone and its rooms. Changing the
' classification drives most of the rest: it sets E_CLASSIFICAZIONE and residenziale, rebuilds the
' sub-classification list, and refreshes dependent data, panels, default temperatures and
' humidities, and lighting visibility. Area and height text boxes recompute volumes and push them
' to the schedule and lighting sub-controls. Expandable panels create schedule controls just
' before they open and drop them when they close. Most handlers end by setting the shared modified
' state through Modificato, pModificato or FlipModificato, and skip work while pEsci is set or
' while dataListener is missing or suspended.
#Region "Imports"
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300
Imports TERMOLOG.Archivi.mdTipoAttivita_ACS_NonResidenziale
Imports System.Math
Imports DevComponents
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports TXTextControl

#End Region

Partial Public Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Recomputes everything that depends on the zone classification. E_CLASSIFICAZIONE and
    ''' residenziale are set first because every later step reads them. On Error Resume Next lets
    ''' the handler carry on past any step that fails.
    ''' </summary>
    Private Sub cmbClassificazione_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbClassificazione.SelectedIndexChanged
        On Error Resume Next
        Dim TuttiUmidima As Boolean

        Dim lista As List(Of String)
        Dim elemento As String

        TuttiUmidima = False

        ' TuttiUmidima becomes True only when the newly chosen text maps to a different enum than
        ' the stored one. Reselecting the same classification therefore leaves the ACS activity
        ' grid alone at the InitGrid_TipologiaAttivita_ACS call.
        If E_CLASSIFICAZIONE <> Archivi.clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text) Then
            TuttiUmidima = True
        End If

        E_CLASSIFICAZIONE = Archivi.clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text)
        ' residenziale is derived from the new classification and then decides the mass lock, the
        ' attenuation choices and lighting visibility below.
        residenziale = Archivi.clDati.CLASSIFICAZIONE_E_Residenziale(E_CLASSIFICAZIONE, False, True, ClGlobal.prog.IsTrento)

        ' The sub-classification list is rebuilt from scratch. Selecting index 0 afterwards
        ' changes the selection, which raises cmbSubClassificazione_SelectedIndexChanged and so
        ' refreshes E_SUBCLASSIFICAZIONE.
        cmbSubClassificazione.Items.Clear()
        If Archivi.Edificio.clZonaRiscaldata_11300.SubClassificazione_Esiste(E_CLASSIFICAZIONE) Then
            lblSubClassificazione.Visible = True
            cmbSubClassificazione.Visible = True
            lista = RiempiCombo_SubClassificazione(E_CLASSIFICAZIONE)
            For Each elemento In lista
                cmbSubClassificazione.Items.Add(elemento)
            Next
            cmbSubClassificazione.SelectedIndex = 0
            lista = Nothing
        Else
            lblSubClassificazione.Visible = False
            cmbSubClassificazione.Visible = False
            ' With no sub-classification, index -1 leaves nothing selected. The lighting tests on
            ' SelectedIndex = 1 are then False, so a residential zone without a sub-classification
            ' hides the lighting controls.
            cmbSubClassificazione.SelectedIndex = -1
        End If

        AggiornaDatiDipendentiDa_Classificazione_Subclassificazione()

        Visibile_ExpandablePanel_ZONA_ACS()
        Visibile_ExpandablePanel_ZONA_CONSIP()
        If TuttiUmidima Then
            InitGrid_TipologiaAttivita_ACS(True)
        End If

        ' The temperature and humidity inputs are handed to ClGlobal helpers together with the new
        ' classification, so their values follow the chosen classification.
        ClGlobal.TemperatureRISC_RAFF_RispettoClassificazione(TIntRisc, TIntRaff, E_CLASSIFICAZIONE, True)
        ClGlobal.UmiditaINV_EST_RispettoClassificazione(UmiditaInvernale, UmiditaEstiva, E_CLASSIFICAZIONE)

        ' Residential zones are forced to the third mass option (index 2) and the combo is locked.
        ' Non-residential zones only re-enable it and keep whatever index was already selected.
        If residenziale Then
            cmbMassaEdificio.SelectedIndex = 2
            cmbMassaEdificio.Enabled = False
        Else
            cmbMassaEdificio.Enabled = True
        End If

        ' The attenuation temperature-drop choices depend on residenziale: residential zones offer
        ' 1, 2 and 3, non-residential zones 2, 3 and 4. The list is emptied first, so no previous
        ' choice survives.
        cmbCadutaTempAttenuazione.Items.Clear()
        If residenziale Then
            cmbCadutaTempAttenuazione.Items.Add("1")
            cmbCadutaTempAttenuazione.Items.Add("2")
            cmbCadutaTempAttenuazione.Items.Add("3")
        Else
            cmbCadutaTempAttenuazione.Items.Add("2")
            cmbCadutaTempAttenuazione.Items.Add("3")
            cmbCadutaTempAttenuazione.Items.Add("4")
        End If

        '*******ILLUMINAZIONE
        lblPresenteIlluminazione.Visible = (Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) AndAlso _
                                           ((Not residenziale) Or _
                                           (residenziale And (cmbSubClassificazione.SelectedIndex = 1)))
        ' Lighting is shown only if the building is not flagged as lacking a lighting system, and
        ' the zone is either non-residential or residential with sub-classification index 1. For
        ' example, residential with index 0 is hidden, while any non-residential zone is shown.
        chkPresenteILLUMINAZIONE.Visible = (Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) AndAlso _
                                           ((Not residenziale) Or _
                                           (residenziale And (cmbSubClassificazione.SelectedIndex = 1)))

        ' The zone-level checkbox needs the same conditions plus a checked building-level lighting
        ' checkbox.
        chkPresenteILLUMINAZIONE_Zona.Visible = (Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) AndAlso _
                                                ((Not residenziale) Or _
                                                (residenziale And (cmbSubClassificazione.SelectedIndex = 1))) AndAlso _
                                                chkPresenteILLUMINAZIONE.Checked

        ' The lighting sub-controls may not exist yet, hence the Nothing checks. The room control
        ' takes its surface from TextBox.Value, while the zone control takes it from the Text of
        ' txtSupUtile_Zona.
        If Not CtrIlluminazioneLocale1 Is Nothing Then
            CtrIlluminazioneLocale1.Classificazione = cmbClassificazione.SelectedIndex
            CtrIlluminazioneLocale1.SupLocale = txtSupUtile_Locale.TextBox.Value
        End If
        If Not CtrIlluminazioneZona1 Is Nothing Then
            CtrIlluminazioneZona1.Classificazione = cmbClassificazione.SelectedIndex
            CtrIlluminazioneZona1.SupLocale = txtSupUtile_Zona.Text
        End If

        If Not ExpandablePanelZona_Illuminazione Is Nothing Then
            ' The zone lighting panel stays hidden for residential zones even when its checkbox is
            ' checked.
            ExpandablePanelZona_Illuminazione.Visible = chkPresenteILLUMINAZIONE_Zona.Checked AndAlso Not residenziale
        End If
    End Sub
    ''' <summary>
    ''' Mass, attenuation drop and recovery time share this handler, so a change to any of the three
    ''' recomputes the zone value through Aggiorna_fRH_Zona.
    ''' </summary>
    Private Sub cmbMassaEdificio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMassaEdificio.SelectedIndexChanged, cmbCadutaTempAttenuazione.SelectedIndexChanged, cmbTempoRipresa.SelectedIndexChanged
        Aggiorna_fRH_Zona()
    End Sub
    ''' <summary>
    ''' The percentage text box is usable only while the checkbox is checked. Every toggle marks the
    ''' control as modified.
    ''' </summary>
    Private Sub chkLocale_VentilazionePercentuale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZona_VentilazionePercentuale.CheckedChanged
        On Error Resume Next

        If Not txtVentilazionePercentuale Is Nothing Then
            txtVentilazionePercentuale.Enabled = chkZona_VentilazionePercentuale.Checked
        End If

        Modificato = True
    End Sub
    ''' <summary>
    ''' Rebuilds the room ventilation controls when switching between the simplified and advanced
    ''' modes. SuspendLayout and ResumeLayout bracket the rebuild so the panel lays out once at the
    ''' end.
    ''' </summary>
    Private Sub chkLocale_VentilazioneAvanzata_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLocale_VentilazioneAvanzata.CheckedChanged
        On Error Resume Next

        ' A non-empty Tag on the checkbox makes the handler do nothing, so code that sets Tag can
        ' toggle the box without a rebuild.
        If chkLocale_VentilazioneAvanzata.Tag <> "" Then Exit Sub
        ExpandablePanel_LOCALE_Ventilazione.SuspendLayout()

        ' Registra runs on the current heating control before CaricaDati_Locale_CreaVentilazione
        ' recreates the controls. The recreation gets True (simplified) when the box is unchecked.
        ventilazioneLocale_H.Registra(IlLocale)
        CaricaDati_Locale_CreaVentilazione(Not chkLocale_VentilazioneAvanzata.Checked)
        IlLocale.VentilazioneAvanzata = chkLocale_VentilazioneAvanzata.Checked
        ventilazioneLocale_H.Semplificato = Not chkLocale_VentilazioneAvanzata.Checked


        ' NewLoad for the heating service runs only after the Semplificato flag has been set from
        ' the checkbox.
        ventilazioneLocale_H.NewLoad(LaZonaR, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, IlLocale)
        ' The five children get fixed indexes 0 to 4 in the panel's control collection, so their
        ' stacking order is the same after every rebuild.
        ExpandablePanel_LOCALE_Ventilazione.Controls.SetChildIndex(ventilazioneLocale_V, 0)
        ExpandablePanel_LOCALE_Ventilazione.Controls.SetChildIndex(ventilazioneLocale_C, 1)
        ExpandablePanel_LOCALE_Ventilazione.Controls.SetChildIndex(ventilazioneLocale_H, 2)
        ExpandablePanel_LOCALE_Ventilazione.Controls.SetChildIndex(ventilazioneLocale_PannelloQuota, 3)
        ExpandablePanel_LOCALE_Ventilazione.Controls.SetChildIndex(ventilazioneLocale_Pannello, 4)

        ExpandablePanel_LOCALE_Ventilazione.ResumeLayout()
        Modificato = True
    End Sub
    ''' <summary>
    ''' When dimensions come from the drawing, the message panel is shown and manual geometry input
    ''' is disabled. Unchecking reverses both.
    ''' </summary>
    Private Sub chkRicavaDimensioniGrafica_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRicavaDimensioniGrafica.CheckedChanged
        On Error Resume Next

        PanelGeometria_Zona_msg.Visible = chkRicavaDimensioniGrafica.Checked
        PanelGeometria_Zona.Enabled = Not chkRicavaDimensioniGrafica.Checked
    End Sub
    ''' <summary>
    ''' Both radio buttons of the period choice only mark the control as modified.
    ''' </summary>
    Private Sub RadioAnnoIntero_11300_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioAnnoIntero_11300.CheckedChanged, RadioGGAnno_11300.CheckedChanged
        FlipModificato(True)
    End Sub
    Private Sub txtDescrizione_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescrizione_Zona.TextChanged
        On Error Resume Next

        ' The caption is updated only while the description box is visible and Tag is non-empty.
        ' For example, Tag "Zona" and description "Piano terra" give the caption "Zona: Piano
        ' terra".
        If txtDescrizione_Zona.Visible Then
            If Me.Tag <> "" Then
                Me.Text = Me.Tag + ": " + txtDescrizione_Zona.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps the days-per-year text box enabled exactly when its radio button is enabled.
    ''' </summary>
    Private Sub RadioGGAnno_11300_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioGGAnno_11300.EnabledChanged
        txtGGAnno_11300.Enabled = RadioGGAnno_11300.Enabled
    End Sub
    ''' <summary>
    ''' Both the simplified and detailed radio buttons go to the same visibility routine, which
    ''' shows the matching panel.
    ''' </summary>
    Private Sub RadioUmDeum_Semplificato_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioUmDeum_Semplificato.CheckedChanged, RadioUmDeum_Dettagliato.CheckedChanged
        On Error Resume Next
        Visibile_PanelSemplificato_Dettagliato_UmDeum()
    End Sub
    ''' <summary>
    ''' Checking humidification or dehumidification both refresh the same panel-visibility routine.
    ''' </summary>
    Private Sub chkPresenteUmidificazione_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPresenteUmidificazione.CheckedChanged, chkPresenteDeumidificazione.CheckedChanged
        Visibile_ExpandablePanel_ZONA_UmDeum_PermettiDettagliata_UmDeum()
    End Sub
    ''' <summary>
    ''' Reads E_CLASSIFICAZIONE and residenziale as the classification handler left them. Unlike
    ''' that handler, it leaves the ACS grid, the CONSIP panel and the temperature and humidity
    ''' defaults unchanged.
    ''' </summary>
    Private Sub cmbSubClassificazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSubClassificazione.SelectedIndexChanged
        On Error Resume Next

        FlipModificato(True)
        ' The sub-classification enum is found from the selected index together with the current
        ' classification, so the same index can mean different values under different
        ' classifications.
        E_SUBCLASSIFICAZIONE = SubClassificazione_DaIndex_aEnum(E_CLASSIFICAZIONE, cmbSubClassificazione.SelectedIndex)
        AggiornaDatiDipendentiDa_Classificazione_Subclassificazione()

        Visibile_ExpandablePanel_ZONA_ACS()

        '*******ILLUMINAZIONE
        lblPresenteIlluminazione.Visible = (Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) AndAlso _
                                              ((Not residenziale) Or _
                                              (residenziale And (cmbSubClassificazione.SelectedIndex = 1)))

        chkPresenteILLUMINAZIONE.Visible = (Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) AndAlso _
                                           ((Not residenziale) Or _
                                           (residenziale And (cmbSubClassificazione.SelectedIndex = 1)))

        chkPresenteILLUMINAZIONE_Zona.Visible = (Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) AndAlso _
                                                ((Not residenziale) Or _
                                                (residenziale And (cmbSubClassificazione.SelectedIndex = 1))) AndAlso _
                                                chkPresenteILLUMINAZIONE.Checked
    End Sub
    ''' <summary>
    ''' The activity enum depends on both E_CLASSIFICAZIONE and E_SUBCLASSIFICAZIONE, so those must
    ''' already be up to date when this runs.
    ''' </summary>
    Private Sub cmbUmDeum_TipoAttivita_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUmDeum_TipoAttivita.SelectedIndexChanged
        On Error Resume Next
        E_UMDEUM_TIPO_ATTIVITA = UmDeum_TipoAttivita_DaIndex_aEnum(E_CLASSIFICAZIONE, E_SUBCLASSIFICAZIONE, cmbUmDeum_TipoAttivita.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Renderer.ControlText holds the text chosen in the dropdown that just closed. It is converted
    ''' to an activity enum and applied to the current row through
    ''' TipologiaAttivita_ACS_SettaNu_RispettoSceltaTipo.
    ''' </summary>
    Private Sub Grid_TipoAttivita_ACS_CurrentCellCloseDropDown(ByVal sender As System.Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles Grid_TipoAttivita_ACS.CurrentCellCloseDropDown
        On Error Resume Next
        Dim CurrentCell As Syncfusion.Windows.Forms.Grid.GridCurrentCell
        Dim ind As Integer
        Dim tipo As mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013

        FlipModificato(True)

        CurrentCell = Grid_TipoAttivita_ACS.CurrentCell
        ind = CurrentCell.RowIndex
        tipo = TipoAttivita_ACS_2013_DaString_aEnum(CurrentCell.Renderer.ControlText)


        TipologiaAttivita_ACS_SettaNu_RispettoSceltaTipo(ind, tipo)


        ' The warning box is shown only when the chosen enum's numeric value is 16 or 8, and
        ' hidden for every other type.
        If tipo = 16 _
        OrElse tipo = 8 Then
            WarningBoxACS.Show()
        Else
            WarningBoxACS.Hide()
        End If

        ' Turns off the grid's horizontal scroll bar and redraws the grid after the row update.
        Grid_TipoAttivita_ACS.HScroll = False
        Grid_TipoAttivita_ACS.Refresh()
    End Sub
    ''' <summary>
    ''' After an equipment type is picked in column 1, column 4 of the same row is overwritten with
    ''' function_Gwv_p for that type. Column 4 therefore always follows the chosen equipment.
    ''' </summary>
    Private Sub GridUmDeum_CurrentCellCloseDropDown(ByVal sender As System.Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles GridUmDeum.CurrentCellCloseDropDown
        On Error Resume Next
        Dim CurrentCell As Syncfusion.Windows.Forms.Grid.GridCurrentCell
        Dim Riga As Integer
        Dim strTipoApparecchiatura As String
        Dim tipoAppareecchiatura As Archivi.Edificio.clZR_Apparecchiatura_UmDeum.E_APPARECCHIATURA

        FlipModificato(True)
        CurrentCell = GridUmDeum.CurrentCell
        Riga = CurrentCell.RowIndex
        strTipoApparecchiatura = CurrentCell.Renderer.ControlText
        tipoAppareecchiatura = Archivi.Edificio.clZR_Apparecchiatura_UmDeum.DaTesto_aENUM_Apparecchiatura(strTipoApparecchiatura)
        GridUmDeum(Riga, 4).CellValue = Archivi.Edificio.clZR_Apparecchiatura_UmDeum.function_Gwv_p(tipoAppareecchiatura)
    End Sub
    ''' <summary>
    ''' Any key in either grid marks the data as modified. Delete is marked handled, so the grid
    ''' itself never processes it.
    ''' </summary>
    Private Sub TutteLeGrid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridUmDeum.KeyDown, Grid_TipoAttivita_ACS.KeyDown
        On Error Resume Next
        pModificato = True
        Select Case e.KeyCode
            Case Keys.Delete
                e.Handled = True
            Case Else

        End Select
    End Sub
    ''' <summary>
    ''' Normalises the decimal separator. If "." or "," is typed and differs from Programma.Sep_Dec,
    ''' the keystroke is suppressed and Sep_Dec is appended to the end of the edited text. For
    ''' example, with Sep_Dec "," typing "." in "12" gives "12,". The append goes to the end of the
    ''' text, not to the caret position.
    ''' </summary>
    Private Sub Grid_TipoAttivita_ACS_CurrentCellKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Grid_TipoAttivita_ACS.CurrentCellKeyPress
        On Error Resume Next
        Dim gruppo As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer
        pModificato = True
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                With Grid_TipoAttivita_ACS.CurrentCell
                    gruppo = CType(.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                End With
                gruppo.ControlText += Programma.Sep_Dec
                gruppo.TextBox.SelectionStart = gruppo.TextBox.TextLength
                gruppo.TextBox.SelectionLength = 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same separator handling as in the ACS grid, applied to the humidification grid.
    ''' </summary>
    Private Sub GridUmDeum_CurrentCellKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridUmDeum.CurrentCellKeyPress
        On Error Resume Next
        Dim gruppo As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer
        pModificato = True
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                With GridUmDeum.CurrentCell
                    gruppo = CType(.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                End With
                gruppo.ControlText += Programma.Sep_Dec
                gruppo.TextBox.SelectionStart = gruppo.TextBox.TextLength
                gruppo.TextBox.SelectionLength = 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Gross volume is gross area times mean gross height, for example 120 × 3 = 360. Nothing is
    ''' recomputed or flagged while pEsci is set.
    ''' </summary>
    Private Sub txtHMediaLorda_Zona_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHMediaLorda_Zona.TextChanged, txtSupLorda_Zona.TextChanged
        On Error Resume Next
        If pEsci Then Exit Sub

        txtVLordo_Zona.TextBox.Value = CDbl(txtSupLorda_Zona.TextBox.Value) * CDbl(txtHMediaLorda_Zona.TextBox.Value)

        FlipModificato(True)

    End Sub
    ''' <summary>
    ''' Net volume is useful area times mean net height. When the zone schedule control exists, it
    ''' receives both the area and the new volume.
    ''' </summary>
    Private Sub txtHMediaNetta_Zona_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHMediaNetta_Zona.TextChanged, txtSupUtile_Zona.TextChanged
        On Error Resume Next
        If pEsci Then Exit Sub

        txtVNetto_Zona.TextBox.Value = CDbl(txtSupUtile_Zona.TextBox.Value) * CDbl(txtHMediaNetta_Zona.TextBox.Value)

        If Not ctrSchedule1 Is Nothing Then
            ctrSchedule1.SUtileZona = CDbl(txtSupUtile_Zona.TextBox.Value)
            ctrSchedule1.VolumeNettoZona = CDbl(txtVNetto_Zona.TextBox.Value)
        End If
        FlipModificato(True)
    End Sub
    ''' <summary>
    ''' A net volume typed or set directly still reaches the zone schedule control when it exists.
    ''' </summary>
    Private Sub txtVNetto_Zona_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVNetto_Zona.TextChanged
        On Error Resume Next
        If Not ctrSchedule1 Is Nothing Then
            ctrSchedule1.VolumeNettoZona = CDbl(txtVNetto_Zona.TextBox.Value)
        End If

        FlipModificato(True)

    End Sub
    Private Sub txtVLordo_Zona_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtVLordo_Zona.TextChanged
        FlipModificato(True)
    End Sub
    ''' <summary>
    ''' Re-evaluates the ACS panel visibility whenever the ACS checkbox changes.
    ''' </summary>
    Private Sub chkPresenteACS_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPresenteACS.CheckedChanged
        Visibile_ExpandablePanel_ZONA_ACS()
    End Sub
    ''' <summary>
    ''' AggiornaIstanzaZonaR first copies the on-screen values into LaZonaR, so the results dialog
    ''' works on current data. The Using block disposes the dialog once it closes.
    ''' </summary>
    Private Sub butRisultati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRisultati.Click
        On Error Resume Next
        AggiornaIstanzaZonaR(LaZonaR, False)
        Using fSsu As New frmSsuV
            fSsu.ZR = LaZonaR
            fSsu.MostraProgetto()
            fSsu.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' The two shading-class combos mirror each other. Setting the partner raises its handler,
    ''' which writes back the index it already holds, so the pair settles after one round.
    ''' </summary>
    Private Sub cmbClasseSchermatura_Ventilazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClasseSchermatura_Ventilazione.SelectedIndexChanged, cmbClasseSchermatura_ProgettoInvernale.SelectedIndexChanged
        On Error Resume Next

        If sender Is cmbClasseSchermatura_Ventilazione Then
            cmbClasseSchermatura_ProgettoInvernale.SelectedIndex = cmbClasseSchermatura_Ventilazione.SelectedIndex
        Else
            If sender Is cmbClasseSchermatura_ProgettoInvernale Then
                cmbClasseSchermatura_Ventilazione.SelectedIndex = cmbClasseSchermatura_ProgettoInvernale.SelectedIndex
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same mirroring for construction type. CalcolaN50 runs only when the ventilation combo is the
    ''' sender. A change made in the winter-design combo still reaches it, because setting the
    ''' ventilation combo raises this handler again with that combo as the sender.
    ''' </summary>
    Private Sub cmbTipoCostruzione_Ventilazione_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTipoCostruzione_Ventilazione.SelectedIndexChanged, cmbTipoCostruzione_ProgettoInvernale.SelectedIndexChanged
        On Error Resume Next
        If sender Is cmbTipoCostruzione_Ventilazione Then
            cmbTipoCostruzione_ProgettoInvernale.SelectedIndex = cmbTipoCostruzione_Ventilazione.SelectedIndex
            CalcolaN50()
        Else
            If sender Is cmbTipoCostruzione_ProgettoInvernale Then
                cmbTipoCostruzione_Ventilazione.SelectedIndex = cmbTipoCostruzione_ProgettoInvernale.SelectedIndex
            End If
        End If
    End Sub
    ''' <summary>
    ''' Envelope permeability is the other input that triggers CalcolaN50.
    ''' </summary>
    Private Sub cmbPermeabilitaInvolucro_2013_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPermeabilitaInvolucro.SelectedIndexChanged
        CalcolaN50()
    End Sub
    ''' <summary>
    ''' Sends focus to the room description as soon as the general-data panel receives it.
    ''' </summary>
    Private Sub ExpandablePanel_LOCALE_DatiGenerali_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpandablePanel_LOCALE_DatiGenerali.GotFocus
        txtDescrizione_Locale.Focus()
    End Sub
    ''' <summary>
    ''' After the panel expands, DoEvents lets pending layout finish before the panel is scrolled
    ''' into view. The panel height is then set to the bottom of the schedule control created in the
    ''' ExpandedChanging handler.
    ''' </summary>
    Private Sub ExpandablePanelZona_Schedule_ExpandedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelZona_Schedule.ExpandedChanged
        If dataListener Is Nothing Then Exit Sub
        If dataListener.IsSospeso Then Exit Sub
        If e.NewExpandedValue Then
            Application.DoEvents()
            ExpandablePanelZona_Schedule.ScrollControlIntoView(ExpandablePanelZona_Schedule)
            ExpandablePanelZona_Schedule.Height = ctrSchedule1.Bottom
        End If
    End Sub
    ''' <summary>
    ''' Same as the zone schedule panel, but the room schedule is shown only while
    ''' chkSchedulingDiLocale is checked.
    ''' </summary>
    Private Sub ExpandablePanel_LOCALE_ProfiliUso_ExpandedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_LOCALE_ProfiliUso.ExpandedChanged
        If dataListener Is Nothing Then Exit Sub
        If dataListener.IsSospeso Then Exit Sub
        If e.NewExpandedValue Then
            ctrScheduleLocale.Visible = chkSchedulingDiLocale.Checked
            Application.DoEvents()
            ExpandablePanel_LOCALE_ProfiliUso.ScrollControlIntoView(ExpandablePanel_LOCALE_ProfiliUso)
            ExpandablePanel_LOCALE_ProfiliUso.Height = ctrScheduleLocale.Bottom
        End If
    End Sub
    Private Sub ExpandablePanel_LOCALE_DatiGenerali_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_LOCALE_DatiGenerali.ExpandedChanged
        Sistema_DatiGenerali_Locale()
    End Sub
    ''' <summary>
    ''' The zone description receives focus only while idZona is 0.
    ''' </summary>
    Private Sub ExpandablePanel_ZONA_DatiGenerali_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpandablePanel_ZONA_DatiGenerali.GotFocus
        If idZona = 0 Then
            txtDescrizione_Zona.Focus()
        End If
    End Sub
    Private Sub ExpandablePanel_ZONA_DatiGenerali_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ZONA_DatiGenerali.ExpandedChanged
    End Sub
    Private Sub ExpandablePanel_ZONA_ACS_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ZONA_ACS.ExpandedChanged
        Sistema_ACS_Zona()
    End Sub
    Private Sub ExpandablePanel_ZONA_UmDeum_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ZONA_UmDeum.ExpandedChanged
        Sistema_UmDeum_ZONA()
    End Sub
    ''' <summary>
    ''' ExpandedChanging runs before ExpandedChanged. The schedule control is therefore created
    ''' before the panel sizes itself from it, and removed and set to Nothing when the panel
    ''' collapses. This is why other handlers check ctrSchedule1 for Nothing.
    ''' </summary>
    Private Sub ExpandablePanelZona_Schedule_ExpandedChanging(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelZona_Schedule.ExpandedChanging
        On Error Resume Next
        If dataListener Is Nothing Then Exit Sub
        If dataListener.IsSospeso Then Exit Sub
        If e.NewExpandedValue Then
            CreaControllo_Schedule(False)
        Else
            ExpandablePanelZona_Schedule.Controls.Remove(ctrSchedule1)
            ctrSchedule1 = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same create-on-expand and drop-on-collapse cycle for the room schedule control, created with
    ''' True.
    ''' </summary>
    Private Sub ExpandablePanel_LOCALE_ProfiliUso_ExpandedChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_LOCALE_ProfiliUso.ExpandedChanging
        On Error Resume Next
        If dataListener Is Nothing Then Exit Sub
        If dataListener.IsSospeso Then Exit Sub
        If e.NewExpandedValue Then
            CreaControllo_Schedule(True)
        Else
            ExpandablePanel_LOCALE_ProfiliUso.Controls.Remove(ctrScheduleLocale)
            ctrScheduleLocale = Nothing
        End If
    End Sub
    ''' <summary>
    ''' In a Syncfusion grid, row 0 is the column header. Delete is therefore enabled only when rows
    ''' exist and the current cell is on a data row.
    ''' </summary>
    Private Sub AbilitaDisabilita_EliminaTipologiaAttivita_ACS()
        On Error Resume Next
        btnTipoAttivita_ACS_Elimina.Enabled = Grid_TipoAttivita_ACS.RowCount > 0 And Grid_TipoAttivita_ACS.CurrentCell.RowIndex > 0
    End Sub
    Private Sub AbilitaDisabilita_EliminaApparecchiature()
        On Error Resume Next
        btnApparecchiatura_Elimina.Enabled = GridUmDeum.RowCount > 0 And GridUmDeum.CurrentCell.RowIndex > 0
    End Sub
    ''' <summary>
    ''' Inserts one row right after the current row, or after the header when there is no current
    ''' row. For example, with the current row at 3 the new row is 4, and with RowIndex -1 it is row
    ''' 1.
    ''' </summary>
    Private Sub btnApparecchiatura_Nuova_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApparecchiatura_Nuova.Click
        On Error Resume Next
        Dim N_Rosso As Integer
        Dim tipoApp As Archivi.Edificio.clZR_Apparecchiatura_UmDeum.E_APPARECCHIATURA

        pModificato = True

        N_Rosso = 0
        If GridUmDeum.RowCount > 0 Then
            N_Rosso = GridUmDeum.CurrentCell.RowIndex
            If N_Rosso = -1 Then N_Rosso = 0
        End If

        GridUmDeum.Rows.InsertRange(N_Rosso + 1, 1)

        ' New rows start as equipment type 0, with columns 2 and 3 set to zero and column 4
        ' derived from that type.
        tipoApp = 0 'umidifica
        GridUmDeum(N_Rosso + 1, 1).Text = Archivi.Edificio.clZR_Apparecchiatura_UmDeum.DaENUM_aTesto_Apparecchiatura(tipoApp)
        GridUmDeum(N_Rosso + 1, 2).CellValue = 0
        GridUmDeum(N_Rosso + 1, 3).CellValue = 0
        GridUmDeum(N_Rosso + 1, 4).CellValue = Archivi.Edificio.clZR_Apparecchiatura_UmDeum.function_Gwv_p(tipoApp)

        ' Moves the current cell to the new row without activating editing, then refreshes the
        ' Delete button.
        GridUmDeum.CurrentCell.SetPositionNoActivate(N_Rosso + 1, 1)
        AbilitaDisabilita_EliminaApparecchiature()

    End Sub
    Private Sub btnApparecchiatura_Elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApparecchiatura_Elimina.Click
        On Error Resume Next
        Dim N_Rosso As Integer

        ' pModificato is set to True only after the user answers Yes.
        If MsgBox(My.Resources.Si_desidera_eliminare_la_tipol, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then Exit Sub

        pModificato = True

        ' BeginUpdate and EndUpdate bracket the removal and repositioning, so the grid repaints
        ' once. The current cell is moved back to the same row index only when rows remain.
        GridUmDeum.BeginUpdate()
        N_Rosso = GridUmDeum.CurrentCell.RowIndex
        GridUmDeum.Rows.RemoveRange(N_Rosso, N_Rosso)

        If GridUmDeum.RowCount > 0 Then
            GridUmDeum.CurrentCell.SetPositionNoActivate(N_Rosso, 1)
        End If

        GridUmDeum.EndUpdate()
        GridUmDeum.Refresh()

        AbilitaDisabilita_EliminaApparecchiature()
    End Sub
    ''' <summary>
    ''' Room net volume is area times net height. The lighting control receives the area and
    ''' classification index, the room schedule receives the area and volume, and then
    ''' CalcolaIlluminazione runs on the updated values.
    ''' </summary>
    Private Sub txtSupUtile_Locale_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSupUtile_Locale.TextChanged, txtHMediaNetta_Locale.TextChanged
        On Error Resume Next
        If pEsci Then Exit Sub

        txtVNetto_Locale.TextBox.Value = CDbl(txtSupUtile_Locale.TextBox.Value) * CDbl(txtHMediaNetta_Locale.TextBox.Value)
        If Not CtrIlluminazioneLocale1 Is Nothing Then
            CtrIlluminazioneLocale1.SupLocale = txtSupUtile_Locale.TextBox.Value
            CtrIlluminazioneLocale1.Classificazione = cmbClassificazione.SelectedIndex
        End If
        If Not ctrScheduleLocale Is Nothing Then
            ctrScheduleLocale.SUtileLocale = CDbl(txtSupUtile_Locale.TextBox.Value)
            ctrScheduleLocale.VolumeNettoLocale = CDbl(txtVNetto_Locale.TextBox.Value)
        End If
        CalcolaIlluminazione()
    End Sub
    ''' <summary>
    ''' idZona comes from InfoAggiuntiva of the selected item. If the selection is empty or not a
    ''' clElementoComboInfoAggiuntiva, the error is swallowed and idZona keeps its previous value.
    ''' </summary>
    Private Sub cmbZonaRiscaldata_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbZonaRiscaldata.SelectedIndexChanged
        On Error Resume Next
        idZona = CInt(CType(cmbZonaRiscaldata.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva)
    End Sub

End Class
