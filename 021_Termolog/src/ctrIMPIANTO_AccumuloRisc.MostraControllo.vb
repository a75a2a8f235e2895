' Loads a storage tank (the Accumulo object) into this control's fields and checks the user's
' input before it is accepted. Mostra copies the object's values into the controls, picks combo
' items by matching GUIDs or zone ids, and keeps a reference to the object in pAccumuloTemp.
' Controllo runs its checks in a fixed order and stops at the first failure, showing a message and
' moving focus to that field. Event handlers keep derived values current: surface and volume from
' diameter and height, Kboll through CalcolaKboll, and the visibility of the backup-volume fields,
' whose flag Controllo then reads.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports RensaTra.Controlli

Partial Public Class ctrIMPIANTO_AccumuloRisc
    Inherits System.Windows.Forms.UserControl

    Public Sub Mostra()
        ' On Error Resume Next skips any failing statement and goes on, so one bad value does not
        ' stop the remaining fields from loading.
        On Error Resume Next

        ' The selection is cleared first, so that setting Text afterwards selects the item
        ' matching the tank's service string instead of keeping an earlier index.
        cmb2014_Servizio.SelectedIndex = -1
        cmb2014_Servizio.Text = cl_CentraleTermica.Servizio_DaEnum_aString(Accumulo.Servizio)

        Dim i, j As Integer


        ' Each list is searched only when the tank serves that service. The position of the GUID
        ' match is used as the combo index, so the combo items must be in the same order as the
        ' collection. If nothing matches, the combo's selection is left unchanged.
        If Accumulo.Serve_W Then
            For i = 0 To SistemiImpiantistici_W.Count - 1
                If Accumulo.GUID_SI_W = SistemiImpiantistici_W.Item(i).GUID Then
                    cmb2014_SIW.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        If Accumulo.Serve_H Then
            For j = 0 To SistemiImpiantistici_H.Count - 1
                If Accumulo.GUID_SI_H = SistemiImpiantistici_H.Item(j).GUID Then
                    cmb2014_SIH.SelectedIndex = j
                    Exit For
                End If
            Next
        End If

        Dim k As Integer

        If Accumulo.Serve_C Then
            For k = 0 To SistemiImpiantistici_C.Count - 1
                If Accumulo.GUID_SI_C = SistemiImpiantistici_C.Item(k).GUID Then
                    cmb2014_SIC.SelectedIndex = k
                    Exit For
                End If
            Next
        End If

        ' A tank used by the solar thermal system has its service and system selectors locked. The
        ' location and storage panels are disabled, and the explanatory labels are shown.
        If Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013 Then
            cmb2014_Servizio.Enabled = False
            cmb2014_SIH.Enabled = False
            cmb2014_SIW.Enabled = False
            cmb2014_SIC.Enabled = False
        End If
        PanelUbicazione.Enabled = Not Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013
        Panel_SistemaAccumulo.Enabled = Not Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013

        Label20.Visible = Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013
        Label22.Visible = Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013

        LookupBollitori1.ID = Accumulo.IDdb
        txtNomeAccumulo.Text = ControlliStringhe.controlloStringaDaVisualizzare(Accumulo.Nome)
        txtFi.Value = Accumulo.Fi
        txtH.Value = Accumulo.H
        chkConoscoDim.Checked = Accumulo.ConoscoDim
        txtKboll.TextBox.Value = Accumulo.Kboll

        ' For service W, Teta_s is capped at 26 on the Accumulo object itself, not only in the
        ' field. For example, a stored 40 becomes 26 in both places.
        If Accumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
            If Accumulo.Teta_s > 26 Then Accumulo.Teta_s = 26
        End If

        txtTeta_s.Value = Accumulo.Teta_s

        txtTeta_s2.Value = Accumulo.Teta_s_HW_2013

        chkRicavaKboll.Checked = Accumulo.boolRicavaKboll
        txtSs.Value = Accumulo.Ss
        txtds.Value = Accumulo.ds
        txtLambda_s.Value = Accumulo.Lambda_s
        txtVolumeAccumulo.Value = Accumulo.VolumeAccumulo
        txtmgm.Value = Accumulo.m_g_av_punto

        Label2.Visible = Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013

        ' The group's visibility is set directly because assigning Checked raises no
        ' CheckedChanged event when the value is already the same.
        GroupBoxRicavaKboll.Visible = chkRicavaKboll.Checked

        ' The location text must be set before ZonaCompetenza, because that call decides from this
        ' text which zones to load into the zone combo.
        cmbUbicazioneAccumulo.Text = cl_Accumulo.DaEnumAString_Ubicazione_2013(Accumulo.Ubicazione_2013)

        ' ZonaCompetenza may select the first zone by default. The Select below replaces that
        ' default with the zone stored on the tank.
        ZonaCompetenza()

        chkBackup.Checked = Accumulo.boolPresenteBackup_2013
        chkAccumuloUsatoDaPannello.Checked = Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013
        ' Vbu_2013 is stored in m3 and displayed in litres, so 0.15 becomes 150.
        txtVbu.Value = Accumulo.Vbu_2013 * 1000 '(da m3 a litri)

        'Seleziono zona di competenza
        Select Case cmbUbicazioneAccumulo.Text
            ' In a conditioned space a positive ID_ZR selects a conditioned zone. Otherwise the
            ' bordering zone is matched by its negated id, because CaricaComboZonaCompetenza
            ' stores those items with a negative sign. For example, ID_ZonaConfinante_2013 = 4
            ' selects the item whose InfoAggiuntiva is -4.
            Case cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato)
                If Accumulo.ID_ZR > 0 Then
                    For Each element As clElementoComboInfoAggiuntiva In cmbZonaCompetenza.Items
                        If element.InfoAggiuntiva = Accumulo.ID_ZR Then
                            cmbZonaCompetenza.SelectedItem = element
                            Exit For
                        End If
                    Next
                Else
                    If Accumulo.ID_ZonaConfinante_2013 > 0 Then
                        For Each element As clElementoComboInfoAggiuntiva In cmbZonaCompetenza.Items
                            If element.InfoAggiuntiva = -Accumulo.ID_ZonaConfinante_2013 Then
                                cmbZonaCompetenza.SelectedItem = element
                                Exit For
                            End If
                        Next
                    End If
                End If
            ' For an unconditioned location the loaded zones carry positive ids, so the bordering
            ' zone id is compared as it is.
            Case cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato)
                For Each element As clElementoComboInfoAggiuntiva In cmbZonaCompetenza.Items
                    If element.InfoAggiuntiva = Accumulo.ID_ZonaConfinante_2013 Then
                        cmbZonaCompetenza.SelectedItem = element
                        Exit For
                    End If
                Next
        End Select

        ' pAccumuloTemp now refers to the same object that was just shown, including any Teta_s
        ' cap applied above.
        pAccumuloTemp = Accumulo

    End Sub


    ''' <summary>
    ''' Returns True only when every check passes. On the first failure it shows a message, focuses
    ''' that field and returns False. Because of On Error Resume Next, a statement that raises an
    ''' error is skipped and checking continues.
    ''' </summary>
    Public Function Controllo() As Boolean
        On Error Resume Next
        Dim teta_s As Single
        Dim teta_s_HW As Single
        Dim kboll As Single
        Dim VolBack As Double

        ' teta_s is later reused as a scratch variable for the diameter, height, thickness and
        ' volume checks.
        teta_s = txtTeta_s.Value
        teta_s_HW = txtTeta_s2.Value
        kboll = txtKboll.TextBox.Value

        If kboll <= 0 Then
            MsgBox(My.Resources.Il_valore_del_coefficiente_di_, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtKboll.Focus()
            Return False
        End If

        If teta_s <= 0 Then
            MsgBox(My.Resources.La_temperatura_media_dell_acqu, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtTeta_s.Focus()
            Return False
        End If

        ' The second temperature is required only while its field is enabled.
        If txtTeta_s2.Enabled AndAlso teta_s_HW <= 0 Then
            MsgBox(My.Resources.La_temperatura_media_dell_acqu1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtTeta_s2.Focus()
            Return False
        End If

        If txtNomeAccumulo.Text.Trim = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_nome_0, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNomeAccumulo.Focus()
            Return False
        End If

        If cmb2014_Servizio.SelectedIndex = -1 Then
            MsgBox(My.Resources.E_necessario_selezionare_il_se0, MsgBoxStyle.Information, My.Resources.Attenzione)
            cmb2014_Servizio.Focus()
            Return False
        End If

        ' Panel_Vbu_Enabled is set by Visualizza_Vbu, so the backup volume is required only when
        ' the tank is both used by the solar panel and has a backup.
        If Panel_Vbu_Enabled Then
            VolBack = txtVbu.Value
            If txtVbu.Enabled AndAlso VolBack <= 0 Then
                MsgBox(My.Resources.E_necessario_impostare_il_volu, MsgBoxStyle.Information, My.Resources.Attenzione)
                txtVbu.Focus()
                Return False
            End If
        End If


        ' When dimensions are entered, the diameter must be between 0.1 and 100 and the height
        ' between 0.1 and 5. A non-positive value gets its own message before the range check. For
        ' example, 0.05 passes the first test and fails the range.
        If chkConoscoDim.Checked Then
            teta_s = txtFi.Value
            If teta_s <= 0 Then
                MsgBox(My.Resources.Il_valore_del_diametro_non_può, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtFi.Focus()
                Return False
            Else
                If Not (teta_s >= 0.1 And teta_s <= 100) Then
                    MsgBox(My.Resources.Il_valore_del_diametro_deve_es, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtFi.Focus()
                    Return False
                End If
            End If

            teta_s = txtH.Value
            If teta_s <= 0 Then
                MsgBox(My.Resources.Il_valore_dell_altezza_non_può, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtH.Focus()
                Return False
            Else
                If Not (teta_s >= 0.1 And teta_s <= 5) Then
                    MsgBox(My.Resources.Il_valore_del_diametro_deve_es0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtH.Focus()
                    Return False
                End If
            End If

        End If

        ' When Kboll is derived, the insulation thickness must be between 1 and 100.
        If chkRicavaKboll.Checked Then
            teta_s = txtds.Value
            If teta_s <= 0 Then
                MsgBox(My.Resources.Il_valore_dello_spessore_di_st, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtds.Focus()
                Return False
            Else
                If Not (teta_s >= 1 And teta_s <= 100) Then
                    MsgBox(My.Resources.Il_valore_dello_spessore_di_st1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtds.Focus()
                    Return False
                End If
            End If
        End If

        If chkAccumuloUsatoDaPannello.Checked Then
            teta_s = txtVolumeAccumulo.Value
            If teta_s <= 0 Then
                MsgBox(My.Resources.Il_valore_del_serbatoio_di_acc, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtVolumeAccumulo.Focus()
                Return False
            End If
        End If

        Dim SommaDimensioni As Double

        ' A zone is required only when the location combo is at index 1 and no zone is selected.
        If cmbZonaCompetenza.SelectedIndex = -1 And cmbUbicazioneAccumulo.SelectedIndex = 1 Then
            MsgBox(My.Resources.Non_hai_impostato_la_zona_non_, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            cmbZonaCompetenza.Focus()
            Return False
        End If

        ' The backup volume must be smaller than the storage volume by at least 1. With a volume
        ' of 200, a backup of 199.5 (difference 0.5) is rejected and reset to 100. A backup of 199
        ' (difference exactly 1) is accepted.
        If chkAccumuloUsatoDaPannello.Checked And Panel_Vbu_Enabled Then
            SommaDimensioni = txtVolumeAccumulo.Value
            VolBack = txtVbu.Value
            If SommaDimensioni > 0 Then
                If VolBack > SommaDimensioni Or Math.Abs(VolBack - SommaDimensioni) < 1 Then
                    MsgBox("Il volume di backup non può essere maggiore o uguale al volume di accumulo", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtVbu.Value = 0.5 * SommaDimensioni
                    txtVbu.Focus()
                    Return False
                End If
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Treats the tank as a cylinder with r = Fi/2. The surface is the two bases plus the side,
    ''' 2πr² + 2πrh, and the volume is πr²h multiplied by 1000. For example, Fi = 0.5 and H = 1.2
    ''' give r = 0.25, a surface of about 2.28 and a volume of about 235.6. Nothing is written when
    ''' the dimensions checkbox is off.
    ''' </summary>
    Private Sub CalcolaSS()
        On Error Resume Next
        If chkConoscoDim.Checked Then
            Dim ss As Double = 0
            Dim r As Double = txtFi.Value / 2
            Dim h As Double = txtH.Value
            ss = (2 * Math.PI * r ^ 2) + (2 * Math.PI * r * h)
            txtSs.Value = ss

            Dim VolumeAccumulo As Double
            VolumeAccumulo = h * Math.PI * r ^ 2 * 1000
            txtVolumeAccumulo.Value = VolumeAccumulo

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the zone list from the current project; without a project the combo is left as it
    ''' is.
    ''' </summary>
    Private Sub CaricaComboZonaCompetenza()
        On Error Resume Next
        If progettoCorrente Is Nothing Then Exit Sub

        ' For any location other than the two handled below, the combo stays empty after this
        ' Clear.
        cmbZonaCompetenza.Items.Clear()

        'Carica le zone congruenti al progetto
        'Visto che non ho un indice come unico di riferimento inserisco l'id nella proprietà infoaggiuntiva di itemcombo
        Dim ItemCombo As clElementoComboInfoAggiuntiva
        ' The project's zone arrays are read from index 1 up to their count.
        Dim INITipo As clProprietaProgetto.TIPO_ZONE

        Select Case cmbUbicazioneAccumulo.Text
            ' A conditioned location lists every conditioned zone with its positive id. It then
            ' adds unconditioned zones with TipoZNR = 2 under their negated id, so Mostra can tell
            ' the two kinds apart by sign.
            Case cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato)

                Dim i As Short
                For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZone

                    INITipo = progettoCorrente.IstanzaProprieta.gb_Zone(i)

                    ItemCombo = New clElementoComboInfoAggiuntiva
                    ItemCombo.Text = ControlliStringhe.controlloStringaDaVisualizzare(INITipo.Nome)
                    ItemCombo.InfoAggiuntiva = INITipo.id
                    cmbZonaCompetenza.Items.Add(ItemCombo)
                    ItemCombo = Nothing
                    INITipo = Nothing
                Next

                Dim j As Short
                For j = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon

                    INITipo = progettoCorrente.IstanzaProprieta.gb_ZoneNon(j)

                    If INITipo.TipoZNR = 2 Then
                        ItemCombo = New clElementoComboInfoAggiuntiva
                        ItemCombo.Text = ControlliStringhe.controlloStringaDaVisualizzare(INITipo.Nome)
                        ItemCombo.InfoAggiuntiva = -INITipo.id
                        cmbZonaCompetenza.Items.Add(ItemCombo)
                        ItemCombo = Nothing
                    End If
                    INITipo = Nothing
                Next


            ' An unconditioned location lists only zones with TipoZNR 0 or 1, under their positive
            ' id.
            Case cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato)
                Dim k As Short
                For k = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon

                    INITipo = progettoCorrente.IstanzaProprieta.gb_ZoneNon(k)


                    If INITipo.TipoZNR = 0 Or INITipo.TipoZNR = 1 Then
                        ItemCombo = New clElementoComboInfoAggiuntiva
                        ItemCombo.Text = ControlliStringhe.controlloStringaDaVisualizzare(INITipo.Nome)
                        ItemCombo.InfoAggiuntiva = INITipo.id

                        cmbZonaCompetenza.Items.Add(ItemCombo)
                        ItemCombo = Nothing

                    End If
                    INITipo = Nothing
                Next

        End Select
        cmbZonaCompetenza.Refresh()

        ' The first zone is preselected whenever the list is not empty, so Mostra has to override
        ' this choice with the stored zone.
        cmbZonaCompetenza.DisplayMember = "Text"
        If cmbZonaCompetenza.Items.Count > 0 Then cmbZonaCompetenza.SelectedIndex = 0


    End Sub

    ''' <summary>
    ''' Re-enables the zone controls, then loads the combo and sets the label for the current
    ''' location. Select Case runs only the first matching Case, so Ambiente_Non_Climatizzato is
    ''' handled by the second branch. The third branch, which clears and disables the zone controls,
    ''' is reached only for Esterno.
    ''' </summary>
    Private Sub ZonaCompetenza()
        On Error Resume Next
        lblZonaCompetenza.Enabled = True
        cmbZonaCompetenza.Enabled = True

        Select Case cmbUbicazioneAccumulo.Text
            Case cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato)
                CaricaComboZonaCompetenza()
                lblZonaCompetenza.Text = My.Resources.Zona_climatizzata_di_competenz


            Case cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato)
                CaricaComboZonaCompetenza()
                lblZonaCompetenza.Text = My.Resources.Zona_non_climatizzata

            Case cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato), cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Esterno)
                cmbZonaCompetenza.SelectedIndex = -1
                lblZonaCompetenza.Enabled = False
                cmbZonaCompetenza.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' The backup-volume fields are shown only when both checkboxes are ticked. The same flag is
    ''' used later by Controllo to decide whether Vbu is checked.
    ''' </summary>
    Private Sub Visualizza_Vbu()
        On Error Resume Next
        Panel_Vbu_Enabled = chkAccumuloUsatoDaPannello.Checked And chkBackup.Checked
        Label11.Visible = Panel_Vbu_Enabled
        Label12.Visible = Panel_Vbu_Enabled
        Label13.Visible = Panel_Vbu_Enabled
        LinkLabelIntegrazione.Visible = Panel_Vbu_Enabled
        txtVbu.Visible = Panel_Vbu_Enabled
    End Sub

    ''' <summary>
    ''' Does nothing while the listener is suspended. Setting the flag back to False also resets the
    ''' listener.
    ''' </summary>
    Private Sub FlipModificato(ByVal Valore As Boolean)
        If dataListener.IsSospeso Then Return
        pModificato = Valore
        If Valore = False Then
            dataListener.ResetListener()
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the Kboll inputs, recalculates Kboll, and moves focus to the first input when
    ''' derivation is turned on.
    ''' </summary>
    Private Sub chkRicavaKboll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRicavaKboll.CheckedChanged
        On Error Resume Next

        GroupBoxRicavaKboll.Visible = chkRicavaKboll.Checked

        CalcolaKboll()

        If chkRicavaKboll.Checked Then
            txtSs.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A change to surface, thickness or conductivity recalculates Kboll.
    ''' </summary>
    Private Sub txtSs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtds.TextChanged, txtLambda_s.TextChanged, txtSs.TextChanged
        CalcolaKboll()
    End Sub

    ''' <summary>
    ''' Each menu item fills the insulation conductivity with a fixed value for that material.
    ''' </summary>
    Private Sub PoliuretanoEspansopreformatiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PoliuretanoEspansopreformatiToolStripMenuItem.Click
        txtLambda_s.Value = 0.042

    End Sub

    Private Sub LanaDiRocciaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LanaDiRocciaToolStripMenuItem.Click
        txtLambda_s.Value = 0.06
    End Sub

    Private Sub LanaDiVetroMassaVolumica100KgmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LanaDiVetroMassaVolumica100KgmToolStripMenuItem.Click
        txtLambda_s.Value = 0.042
    End Sub

    Private Sub LanaDiVetroMassaVolumica50kgmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LanaDiVetroMassaVolumica50kgmToolStripMenuItem.Click
        txtLambda_s.Value = 0.045
    End Sub

    Private Sub MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem.Click
        txtLambda_s.Value = 0.04
    End Sub

    ''' <summary>
    ''' Opens the materials menu just below the button.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ContextMenuStrip1.Show(Button1, New System.Drawing.Point(0, Button1.Height))
    End Sub

    ''' <summary>
    ''' Recalculates first, so that surface and volume already hold derived values when they become
    ''' read-only. Diameter and height are editable only while dimensions are known.
    ''' </summary>
    Private Sub chkConoscoDim_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConoscoDim.CheckedChanged
        CalcolaSS()

        txtSs.ReadOnly = chkConoscoDim.Checked
        txtVolumeAccumulo.ReadOnly = chkConoscoDim.Checked

        txtFi.Enabled = chkConoscoDim.Checked
        txtH.Enabled = chkConoscoDim.Checked

        If chkConoscoDim.Checked Then
            txtFi.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Every edit of diameter or height recalculates surface and volume.
    ''' </summary>
    Private Sub txtFi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFi.TextChanged, txtH.TextChanged
        CalcolaSS()
    End Sub

    ''' <summary>
    ''' Both checkboxes decide the backup-volume visibility, so they share this handler.
    ''' </summary>
    Private Sub chkAccumuloUsatoDaPannello_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAccumuloUsatoDaPannello.CheckedChanged, chkBackup.CheckedChanged
        On Error Resume Next
        Visualizza_Vbu()
    End Sub

#Region "Bollitori Terminek"


    ''' <summary>
    ''' Fills the fields from the selected catalogue boiler and ignores an empty selection.
    ''' </summary>
    Private Sub LookupBollitori1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LookupBollitori1.ValueChanged
        On Error Resume Next

        If LookupBollitori1.BollitoreSelezionato Is Nothing Then Exit Sub

        Dim bollitore As Archivi.Elementi.Bollitore = LookupBollitori1.BollitoreSelezionato

        ' Both derivation options are unchecked first, so diameter and height no longer drive
        ' surface and volume while the catalogue values are written.
        chkConoscoDim.Checked = False
        chkRicavaKboll.Checked = False

        txtKboll.TextBox.Value = bollitore.Kboll
        txtVolumeAccumulo.Value = bollitore.Volume
        txtSs.Value = bollitore.Superficie
        txtds.Value = bollitore.Spessore
        txtLambda_s.Value = bollitore.Lambda

        txtNomeAccumulo.Text = bollitore.Nome

        bollitore = Nothing

    End Sub

#End Region


End Class
