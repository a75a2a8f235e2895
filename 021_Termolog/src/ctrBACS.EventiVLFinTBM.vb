' Shows the BACS class of each ventilation, lighting, window-opening and building-management
' choice beside its combo box, and enables each combo only while its checkbox is ticked. A tick
' change sets the combo's Enabled flag, which raises EnabledChanged. cmb_EnabledChanged then moves
' the selection to -1 or 0, which raises SelectedIndexChanged, and that handler writes the class
' into the matching label or clears it. For example, clearing chkTBM_Report disables
' cmbTBM_Report, its index becomes -1, and lblTBM_ClasseReport is blanked. Ticking it again
' enables the combo, its index becomes 0, and the label shows REPORT_CONSUMI_ToClasse(0). Classes
' come from the shared mappings BACS_V, BACS_L and BACS_Altro, indexed by the combo's position.
Imports Termolog.Archivi.BACS
Partial Public Class ctrBACS
    Inherits System.Windows.Forms.UserControl

    Private Sub cmbV_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbV_Tuttaria.SelectedIndexChanged, cmbV_Portata.SelectedIndexChanged, cmbV_Misto.SelectedIndexChanged, cmbV_PortataEsterna.SelectedIndexChanged, cmbV_Uta.SelectedIndexChanged, cmbV_Antighiaccio.SelectedIndexChanged, _
        cmbV_Recuperatore.SelectedIndexChanged, cmbV_Freecooling.SelectedIndexChanged, cmbV_Taria.SelectedIndexChanged, cmbV_Umidita.SelectedIndexChanged
        ' Any runtime error, for example one raised by a mapping for an index it does not handle,
        ' is skipped. The label then keeps its previous text.
        On Error Resume Next
        ' Every event in the Handles list comes from a ComboBoxEx, so sender is converted to that
        ' type without a check.
        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx = sender
        ' Select Case True runs only the first branch whose identity test on sender is true, so
        ' each combo updates only its own label.
        Select Case True
            Case sender Is cmbV_Portata
                ' An index of -1 means nothing is selected. The Enabled test also blanks the class
                ' for a combo that is disabled while it still holds an index, for example while
                ' the whole user control is disabled.
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblV_ClassePortata.Text = String.Empty
                Else
                    ' SelectedIndex goes straight to the mapping, so the order of the combo's
                    ' items must match the order of values the mapping expects.
                    lblV_ClassePortata.Text = BACS_V.CONTROLLO_PORTATA_AMBIENTI_ToClasse(cmb.SelectedIndex).ToString
                End If
            Case sender Is cmbV_Tuttaria
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblV_ClasseTuttaria.Text = String.Empty
                Else
                    lblV_ClasseTuttaria.Text = BACS_V.CONTROLLO_T_TUTTARIA_ToClasse(cmb.SelectedIndex).ToString
                End If
            Case sender Is cmbV_Misto
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblV_ClasseMisto.Text = String.Empty
                Else
                    lblV_ClasseMisto.Text = BACS_V.CONTROLLO_T_MISTO_ToClasse(cmb.SelectedIndex).ToString
                End If
            Case sender Is cmbV_PortataEsterna
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblV_ClassePortataEsterna.Text = String.Empty
                Else
                    lblV_ClassePortataEsterna.Text = BACS_V.CONTROLLO_PORTATA_ToClasse(cmb.SelectedIndex).ToString
                End If
            Case sender Is cmbV_Uta
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblV_ClasseUta.Text = String.Empty
                Else
                    lblV_ClasseUta.Text = BACS_V.CONTROLLO_PORTATA_UTA_ToClasse(cmb.SelectedIndex).ToString
                End If
            Case sender Is cmbV_Antighiaccio
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblV_ClasseAntighiaccio.Text = String.Empty
                Else
                    lblV_ClasseAntighiaccio.Text = BACS_V.CONTROLLO_ANTI_GHIACCIO_ToClasse(cmb.SelectedIndex).ToString
                End If
            Case sender Is cmbV_Recuperatore
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblV_ClasseRecuperatore.Text = String.Empty
                Else
                    lblV_ClasseRecuperatore.Text = BACS_V.CONTROLLO_RECUPERATORE_ToClasse(cmb.SelectedIndex).ToString
                End If
            Case sender Is cmbV_Freecooling
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblV_ClasseFreecooling.Text = String.Empty
                Else
                    lblV_ClasseFreecooling.Text = BACS_V.MODALITA_FREECOOLING_ToClasse(cmb.SelectedIndex).ToString
                End If
            Case sender Is cmbV_Taria
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblV_ClasseTaria.Text = String.Empty
                Else
                    lblV_ClasseTaria.Text = BACS_V.CONTROLLO_T_ARIA_ToClasse(cmb.SelectedIndex).ToString
                End If
            Case sender Is cmbV_Umidita
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblV_ClasseUmidita.Text = String.Empty
                Else
                    lblV_ClasseUmidita.Text = BACS_V.CONTROLLO_UMIDITA_ToClasse(cmb.SelectedIndex).ToString
                End If
        End Select
        cmb = Nothing
    End Sub
    ''' <summary>
    ''' Ticking or clearing a lighting checkbox only toggles its combo. The label is refreshed later
    ''' through cmb_EnabledChanged and cmbL_SelectedIndexChanged.
    ''' </summary>
    Private Sub chkL_CheckedChanged(sender As Object, e As EventArgs) Handles chkL_Naturale.CheckedChanged, chkL_Occupanti.CheckedChanged
        On Error Resume Next
        Dim chk As DevComponents.DotNetBar.Controls.CheckBoxX = sender
        Select Case True
            Case sender Is chkL_Occupanti
                ' sender is still typed Object here, so Checked is read through late binding
                ' rather than through chk.
                cmbL_Occupanti.Enabled = sender.Checked
            Case sender Is chkL_Naturale
                cmbL_Naturale.Enabled = sender.Checked
        End Select
        chk = Nothing
    End Sub
    Private Sub cmbL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbL_Occupanti.SelectedIndexChanged, cmbL_Naturale.SelectedIndexChanged
        On Error Resume Next
        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx = sender
        Select Case True
            Case sender Is cmbL_Occupanti
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblL_ClasseOccupanti.Text = String.Empty
                Else
                    ' The lighting mappings also take chkResidenziale, so the same index can give
                    ' a different class for residential and non-residential buildings. The label
                    ' is recomputed only when this combo's selection changes.
                    lblL_ClasseOccupanti.Text = BACS_L.CONTROLLO_OCCUPANTI_ToClasse(cmb.SelectedIndex, chkResidenziale.Checked).ToString
                End If
            Case sender Is cmbL_Naturale
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblL_ClasseNaturale.Text = String.Empty
                Else
                    lblL_ClasseNaturale.Text = BACS_L.E_CONTROLLO_NATURALE_ToClasse(cmb.SelectedIndex, chkResidenziale.Checked).ToString
                End If
        End Select
        cmb = Nothing
    End Sub
    ''' <summary>
    ''' This follows the same checkbox-to-combo pattern as the other sections, here for the
    ''' window-opening control.
    ''' </summary>
    Private Sub chkFin_CheckedChanged(sender As Object, e As EventArgs) Handles chkFin_Aperture.CheckedChanged
        On Error Resume Next
        Dim chk As DevComponents.DotNetBar.Controls.CheckBoxX = sender
        Select Case True
            Case sender Is chkFin_Aperture
                cmbFin_Aperture.Enabled = sender.Checked
        End Select
        chk = Nothing
    End Sub

    Private Sub cmbFin_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFin_Aperture.SelectedIndexChanged
        On Error Resume Next
        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx = sender
        Select Case True
            Case sender Is cmbFin_Aperture
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblFin_ClasseAperture.Text = String.Empty
                Else
                    ' The window-opening class also depends on the residential flag, read when the
                    ' selection changes.
                    lblFin_ClasseAperture.Text = BACS_Altro.CONTROLLO_APERTURE_ToClasse(cmb.SelectedIndex, chkResidenziale.Checked).ToString
                End If
        End Select
        cmb = Nothing
    End Sub
    ''' <summary>
    ''' Each building-management checkbox controls exactly one combo. Smartgrid is listed first in
    ''' the Handles clause but is tested last, which makes no difference because the sender tests do
    ''' not overlap.
    ''' </summary>
    Private Sub chkTBM_CheckedChanged(sender As Object, e As EventArgs) Handles chkTBM_Smartgrid.CheckedChanged, chkTBM_Setpoint.CheckedChanged, chkTBM_Texe.CheckedChanged, _
        chkTBM_Guasti.CheckedChanged, chkTBM_Report.CheckedChanged, chkTBM_Produzione.CheckedChanged, chkTBM_Recupero.CheckedChanged
        On Error Resume Next
        Dim chk As DevComponents.DotNetBar.Controls.CheckBoxX = sender
        Select Case True
            Case sender Is chkTBM_Setpoint
                cmbTBM_Setpoint.Enabled = sender.Checked
            Case sender Is chkTBM_Texe
                cmbTBM_Texe.Enabled = sender.Checked
            Case sender Is chkTBM_Guasti
                cmbTBM_Guasti.Enabled = sender.Checked
            Case sender Is chkTBM_Report
                cmbTBM_Report.Enabled = sender.Checked
            Case sender Is chkTBM_Produzione
                cmbTBM_Produzione.Enabled = sender.Checked
            Case sender Is chkTBM_Recupero
                cmbTBM_Recupero.Enabled = sender.Checked
            Case sender Is chkTBM_Smartgrid
                cmbTBM_Smartgrid.Enabled = sender.Checked
        End Select
        chk = Nothing
    End Sub
    Private Sub cmbTBM_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTBM_Texe.SelectedIndexChanged, cmbTBM_Setpoint.SelectedIndexChanged, cmbTBM_Guasti.SelectedIndexChanged, _
        cmbTBM_Report.SelectedIndexChanged, cmbTBM_Produzione.SelectedIndexChanged, cmbTBM_Recupero.SelectedIndexChanged, cmbTBM_Smartgrid.SelectedIndexChanged
        On Error Resume Next
        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx = sender
        Select Case True
            Case sender Is cmbTBM_Setpoint
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblTBM_ClasseSetpoint.Text = String.Empty
                Else
                    ' Setpoint management, external temperature and fault detection pass the
                    ' residential flag to their mappings.
                    lblTBM_ClasseSetpoint.Text = BACS_Altro.GESTIONE_SETPOINT_ToClasse(cmb.SelectedIndex, chkResidenziale.Checked).ToString
                End If
            Case sender Is cmbTBM_Texe
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblTBM_ClasseTexe.Text = String.Empty
                Else
                    lblTBM_ClasseTexe.Text = BACS_Altro.GESTIONE_T_EXE_ToClasse(cmb.SelectedIndex, chkResidenziale.Checked).ToString
                End If
            Case sender Is cmbTBM_Guasti
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblTBM_ClasseGuasti.Text = String.Empty
                Else
                    lblTBM_ClasseGuasti.Text = BACS_Altro.RILEVAMENTO_GUASTI_ToClasse(cmb.SelectedIndex, chkResidenziale.Checked).ToString
                End If
            Case sender Is cmbTBM_Report
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblTBM_ClasseReport.Text = String.Empty
                Else
                    ' Report, production, recovery and smart-grid mappings take only the index, so
                    ' chkResidenziale has no effect on these four classes.
                    lblTBM_ClasseReport.Text = BACS_Altro.REPORT_CONSUMI_ToClasse(cmb.SelectedIndex).ToString
                End If

            Case sender Is cmbTBM_Produzione
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblTBM_ClasseProduzione.Text = String.Empty
                Else
                    lblTBM_ClasseProduzione.Text = BACS_Altro.PRODUZIONE_ENERGIA_ToClasse(cmb.SelectedIndex).ToString
                End If
            Case sender Is cmbTBM_Recupero
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblTBM_ClasseRecupero.Text = String.Empty
                Else
                    lblTBM_ClasseRecupero.Text = BACS_Altro.RECUPERO_CALORE_ToClasse(cmb.SelectedIndex).ToString
                End If


            Case sender Is cmbTBM_Smartgrid
                If cmb.SelectedIndex < 0 OrElse cmb.Enabled = False Then
                    lblTBM_ClasseSmartgrid.Text = String.Empty
                Else
                    lblTBM_ClasseSmartgrid.Text = BACS_Altro.SMARTGRID_ToClasse(cmb.SelectedIndex).ToString
                End If
        End Select
        cmb = Nothing
    End Sub
    ''' <summary>
    ''' Without explicit values the members are numbered from 0 in declaration order: HWC 0, VL 1,
    ''' ALTRO 2, TUTTO 3.
    ''' </summary>
    Enum MODALITA
        HWC
        VL
        ALTRO
        TUTTO
    End Enum

    ''' <summary>
    ''' One handler covers the combos of every section, so each of them follows the same rule:
    ''' enabling guarantees a selection and disabling removes it.
    ''' </summary>
    Private Sub cmb_EnabledChanged(sender As Object, e As EventArgs) Handles cmbH_ControlloTABS.EnabledChanged, cmbH_ControlloEmissione.EnabledChanged, cmbH_RegolazioneAcqua.EnabledChanged, cmbH_ControlloCircolazione.EnabledChanged, _
                cmbH_ControlloIntermittente.EnabledChanged, cmbH_GenerazioneCaldaie.EnabledChanged, cmbH_GenerazionePDC.EnabledChanged, cmbH_GenerazioneUnita.EnabledChanged, _
                cmbH_GestioneSequenziale.EnabledChanged, cmbH_TES.EnabledChanged, cmbW_ControlloGeneratore.EnabledChanged, cmbW_ControlloPDC.EnabledChanged, cmbW_ControlloCollettore.EnabledChanged, _
                cmbW_ControlloCircolazione.EnabledChanged, cmbC_ControlloTABS.EnabledChanged, cmbC_ControlloEmissione.EnabledChanged, _
                cmbC_RegolazioneAcqua.EnabledChanged, cmbC_ControlloDistribuzione.EnabledChanged, cmbC_ControlloIntermittente.EnabledChanged, cmbC_Interlock.EnabledChanged, _
                cmbC_ControlloGeneratori.EnabledChanged, cmbC_GestioneSequenziale.EnabledChanged, cmbV_Tuttaria.EnabledChanged, cmbV_Portata.EnabledChanged, cmbV_Misto.EnabledChanged, cmbV_PortataEsterna.EnabledChanged, cmbV_Uta.EnabledChanged, cmbV_Antighiaccio.EnabledChanged, _
        cmbV_Recuperatore.EnabledChanged, cmbV_Freecooling.EnabledChanged, cmbV_Taria.EnabledChanged, cmbV_Umidita.EnabledChanged, cmbL_Occupanti.EnabledChanged, cmbL_Naturale.EnabledChanged, cmbFin_Aperture.EnabledChanged, cmbTBM_Texe.EnabledChanged, cmbTBM_Setpoint.EnabledChanged, cmbTBM_Guasti.EnabledChanged, cmbTBM_Report.EnabledChanged, cmbTBM_Produzione.EnabledChanged, cmbTBM_Recupero.EnabledChanged, cmbTBM_Smartgrid.EnabledChanged, _
                cmbH_DistribuzioneBilanciamento.EnabledChanged, cmbC_TES.EnabledChanged, cmbC_DistribuzioneBilanciamento.EnabledChanged
        ' Enabled here is the user control's own flag. When the whole control is disabled, its
        ' child combos can raise EnabledChanged too. Leaving early keeps their selections, so they
        ' reappear when the control is enabled again.
        If Not Enabled Then Exit Sub
        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx = sender
        ' cmb.Enabled is false when either the combo or its parent is disabled. Because of the
        ' earlier exit, reaching this point with false means the combo itself was disabled.
        If cmb.Enabled Then
            ' A combo that was just enabled with no selection gets its first item. This raises
            ' SelectedIndexChanged, which fills in the class label. A combo that already has a
            ' selection keeps it.
            If cmb.SelectedIndex < 0 Then cmb.SelectedIndex = 0
        Else
            ' Clearing the selection raises SelectedIndexChanged, whose index and Enabled tests
            ' then blank the class label.
            cmb.SelectedIndex = -1
        End If
        cmb = Nothing
    End Sub
End Class
