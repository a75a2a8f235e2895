' Handles the events of the ventilation user control: it computes a room's ventilation flow, shows
' or hides panels for natural versus mechanical ventilation and for direct or indirect flows,
' flags the control as modified, and keeps labels lined up beside controls that resize. The two
' link handlers refresh ilServizio for the active service, pass zone, room and service to the
' shared vCons, then format the result by unit. A change of cmbTipoVent runs
' Scelta_Naturale_Meccanica, which calls HO_Diretta_Indirette; that sets the HO_Diretta and
' HO_Indiretta fields, which belong to the class, not to this file.
Imports System.Math
Imports System.Drawing
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.ClGlobal

Partial Public Class ctrVentilazione
    Inherits System.Windows.Forms.UserControl


    Public Shared Function vCons(ByVal Zr As Archivi.Edificio.clZonaRiscaldata_11300, ByVal illocale As Archivi.Edificio.clLocale_11300, ByVal ilServizio As Archivi.Edificio.clLocale_Ventilazione_Servizio, ByVal mcubo As Boolean, ByVal dizona As Boolean, ByVal _10339_2013 As Boolean) As Double
        ' Any failing statement is skipped, so a value it should have set stays at 0 and the
        ' function still returns whatever vCons holds.
        On Error Resume Next
        'legge dati dalla zona ...
        If dizona Then
            ' With dizona the room passed in is discarded and replaced by the one
            ' vConsMaxLocaleFittizio builds from the zone.
            illocale = vConsMaxLocaleFittizio(Zr)
        End If
        'metodologia completa conforme 10339:2013
        If _10339_2013 Then
            ' Runs before illocale.outINV_VENT_2013 is read below; the flag chooses the 10339:2013
            ' routine or the 1995 one without its extra option.
            Zr.Ventilazione_2013_qop_qos_nBase_10339_2013(illocale)
        Else
            Zr.Ventilazione_2013_qop_qos_nBase_10339_1995(illocale, False)
        End If
        Dim eta_v As Double = Zr.Ventilazione_2013_epsilon_ve(ilServizio)
        Dim aff As Double = Zr.Ventilazione_2013_IndiceAffollamento(illocale, _10339_2013)
        Dim c1 As Double = Zr.Ventilazione_2013_c1(ilServizio)
        Dim fp3 As Double = 1.0 'non ventilazione forzata

        ' Example: SUtile 100, aff 0.1, qop 10, qos 1.5, c1 1, eta_v 1 gives 100*(1+1.5)*0.8/1000
        ' = 0.2; fp3 is fixed at 1, so it never changes the result.
        vCons = (illocale.SUtile * (aff * illocale.outINV_VENT_2013.qop + illocale.outINV_VENT_2013.qos) * 0.8) * c1 * fp3 / eta_v / 1000

        'qgl in mc/h del gas di scarico e ventilazione
        vCons += illocale.outINV_VENT_2013.nBase * illocale.VolumeNetto / 3600
        'qgl viene espresso in m3/h
        If mcubo Then vCons = vCons * 3600 'e' previsto "W" nelle unita UNI: manticenendo mc/h risultava il valore piu alto dalla successiva conversione in W
        'Control Termolog K020=corrispettivo K007 Check Termolog
        Return vCons
    End Function


    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        ' The service is looked up again on each click so the formula uses the active one, not a
        ' stale ilServizio.
        ilServizio = ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio_Attivo)

        ' Unit index 1 asks vCons for the hourly value; index 0 is shown with four decimals, any
        ' other index with one.
        Dim _ValSupM As Double = vCons(ZR, ilLocale, ilServizio, cmbUM.SelectedIndex = 1, DiZonaVent, prog.IsLombardia)
        If cmbUM.SelectedIndex = 0 Then
            txtqve_sup.Text = _ValSupM.ToString("N4")
        Else
            txtqve_sup.Text = _ValSupM.ToString("N1")
        End If
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        ilServizio = ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio_Attivo)

        ' Same computation as LinkLabel1, but the result goes to the extraction box rather than
        ' the supply box.
        Dim _ValSupM As Double = vCons(ZR, ilLocale, ilServizio, cmbUM.SelectedIndex = 1, DiZonaVent, prog.IsLombardia)

        If cmbUM.SelectedIndex = 0 Then
            txtqve_ext.Text = _ValSupM.ToString("N4")
        Else
            txtqve_ext.Text = _ValSupM.ToString("N1")
        End If
    End Sub

    ''' <summary>
    ''' Bound to SizeChanged despite the name: it keeps the tip box 5 pixels to the right of the
    ''' label as its text changes width.
    ''' </summary>
    Private Sub lblqvesupmax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblqvesupmax.SizeChanged
        LogicalTipBox3.Left = lblqvesupmax.Left + lblqvesupmax.Width + 5
    End Sub
    Private Sub lblqveextmax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblqveextmax.SizeChanged
        LogicalTipBox4.Left = lblqveextmax.Left + lblqveextmax.Width + 5
    End Sub

    Private Sub cmbTipoVent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoVent.SelectedIndexChanged
        On Error Resume Next
        ' Index 0 means natural and index 1 direct; with no selection both flags are False.
        boolDiretta = cmbTipoVent.SelectedIndex = 1
        boolNaturale = cmbTipoVent.SelectedIndex = 0

        Scelta_Naturale_Meccanica()
        ' The auxiliary panel is shown only for index 1.
        PanelVent_Aux.Visible = cmbTipoVent.SelectedIndex = 1
        Modificato = True
        settaIconaVentilazione()
    End Sub

    Private Sub HO_Diretta_Indirette()

        On Error Resume Next
        HO_Diretta = chkPresente_PortataDiretta.Checked
        ' Natural ventilation forces HO_Diretta off whatever the checkbox says; HO_Indiretta
        ' follows its checkbox in both branches.
        If cmbTipoVent.SelectedIndex = 0 Then
            HO_Diretta = False
            HO_Indiretta = chkPresenti_PortateIndirette.Checked
        Else
            HO_Indiretta = chkPresenti_PortateIndirette.Checked
        End If

        LinkLabel_INDIRETTE.Visible = HO_Indiretta
        txtA.Visible = HO_Indiretta
        Label49.Visible = HO_Indiretta
        Label70.Visible = HO_Indiretta

        ' The direct mechanical panel needs both the checkbox and the type at index 1.
        PanelTop_PortataDirettaMeccanica.Visible = chkPresente_PortataDiretta.Checked AndAlso cmbTipoVent.SelectedIndex = 1

    End Sub
    Private Sub Scelta_Naturale_Meccanica(Optional ByVal MECCANICA_permettoPotateIndirette As Boolean = True)
        On Error Resume Next
        ' Indirect flows are offered only when the active service is not Ventilazione and the
        ' caller allows them.
        chkPresenti_PortateIndirette.Visible = Not (QualeServizio_Attivo = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione) And MECCANICA_permettoPotateIndirette
        ' Unchecking a hidden box raises its CheckedChanged, which sets Modificato and reruns
        ' HO_Diretta_Indirette.
        If Not chkPresenti_PortateIndirette.Visible Then chkPresenti_PortateIndirette.Checked = False
        HO_Diretta_Indirette()
    End Sub

    Private Sub chkPresente_PortataDiretta_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPresente_PortataDiretta.CheckedChanged
        On Error Resume Next
        HO_Diretta_Indirette()
        Modificato = True
    End Sub

    ''' <summary>
    ''' chkPresente_PortataDiretta is also handled at 107, so one toggle of it runs
    ''' HO_Diretta_Indirette twice.
    ''' </summary>
    Private Sub chkPresente_PortataDirettaMeccanica_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPresenti_PortateIndirette.CheckedChanged, chkPresente_PortataDiretta.CheckedChanged
        On Error Resume Next
        Modificato = True
        HO_Diretta_Indirette()
    End Sub

    Private Sub chkImponiPortateAriaIndici_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImponiPortateAriaIndici.CheckedChanged
        On Error Resume Next
        ' The forced-index panel is shown only for the Ventilazione service, while Modificato is
        ' set on every toggle.
        PanelImponiPortateAriaIndici.Visible = chkImponiPortateAriaIndici.Checked AndAlso QualeServizio_Attivo = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
        If chkImponiPortateAriaIndici.Checked Then txtQop.Focus()

        Modificato = True
    End Sub

    Private Sub txtNome_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtA.TextChanged, txtNome.TextChanged, txtIndiceAffollamento.TextChanged, txtNBase.TextChanged, txtQos.TextChanged, txtQop.TextChanged, txtfve_t_k.TextChanged
        Modificato = True
    End Sub

    Private Sub lblTitolo_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitolo.SizeChanged
        cmbTipoVent.Left = lblTitolo.Left + lblTitolo.Width + 5
    End Sub

    Private Sub txtEtahru_eff_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEtahru_eff.GotFocus, txtEtahru_eff_C.GotFocus, txtEtahru_eff_V.GotFocus
        On Error Resume Next
        Dim mytextbox As RensaTra.Controlli.LogicalTextBox = CType(sender, RensaTra.Controlli.LogicalTextBox)
        Dim aaa As String = ToolTip1.GetToolTip(mytextbox)
        ' Shows the box's own tooltip text just below it for 5000 ms while it has focus; LostFocus
        ' hides it.
        Me.ToolTip1.Show(aaa, mytextbox, 0, mytextbox.Height, 5000)
    End Sub

    Private Sub txtEtahru_eff_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEtahru_eff.LostFocus, txtEtahru_eff_C.LostFocus, txtEtahru_eff_V.LostFocus
        On Error Resume Next
        ToolTip1.Hide(sender)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        ' Draws a 600-pixel silver separator on the panel's last pixel row.
        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, Panel1.Height - 1, 600, Panel1.Height - 1)
    End Sub

    Private Sub cmbTipoVent_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoVent.SelectionChangeCommitted
        On Error Resume Next
        ' SelectionChangeCommitted fires on a user choice, so the mechanical data is reloaded only
        ' when the user picks index 1.
        If cmbTipoVent.SelectedIndex = 1 Then
            Mostra_DatiVentilazioneMeccanica(PortataDirettaMeccanica.PortataMeccanica)
            Mostra_DatiPortataDiretta_VentilazioneMeccanica()
        End If
    End Sub

    Private Sub txtEtahru_eff_V_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEtahru_eff_V.VisibleChanged
        lblEta_V.Visible = txtEtahru_eff_V.Visible
    End Sub

    Private Sub txtEtahru_eff_C_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEtahru_eff_C.VisibleChanged
        lblEta_C.Visible = txtEtahru_eff_C.Visible
    End Sub

    Private Sub txtEtahru_eff_H_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEtahru_eff.VisibleChanged
        ' The H label also depends on VisibileAiuto, unlike the C and V labels.
        lblEta_H.Visible = txtEtahru_eff.Visible And VisibileAiuto
    End Sub

    Private Sub Panel_8_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel_8.Paint

    End Sub

    Private Sub Panel2_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub

    Private Sub PanelTFlussoAria_Paint(sender As Object, e As PaintEventArgs) Handles PanelTFlussoAria.Paint

    End Sub

    Private Sub Panel_Diretta_Immissione_Estrazione_10_Paint(sender As Object, e As PaintEventArgs) Handles Panel_Diretta_Immissione_Estrazione_10.Paint

    End Sub

    Private Sub txtT_ImmissioneFlussoAriah_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles txtT_ImmissioneFlussoAriah.VisibleChanged, txtT_ImmissioneFlussoAriac.VisibleChanged
        ' Label25 sits 10 pixels after the cooling box when it is visible, otherwise after the
        ' heating box.
        If txtT_ImmissioneFlussoAriac.Visible Then
            Label25.Left = txtT_ImmissioneFlussoAriac.Left + txtT_ImmissioneFlussoAriac.Width + 10
        Else
            Label25.Left = txtT_ImmissioneFlussoAriah.Left + txtT_ImmissioneFlussoAriah.Width + 10
        End If
    End Sub
End Class
