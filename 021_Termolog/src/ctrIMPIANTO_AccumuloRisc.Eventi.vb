' Event handlers that keep this control's fields in step with user choices and copy dialog edits
' back into the working object pAccumuloTemp. The service selection decides which of the three SI
' combos may be enabled, which texts the temperature labels show, and whether the second
' temperature input is usable. The integration link copies a type and twelve coefficients into a
' modal dialog and back, marking the control modified only on OK. A location change hands off to
' ZonaCompetenza. Each handler runs under On Error Resume Next, so a failing statement is skipped
' instead of ending the handler.
Option Explicit On


Partial Public Class ctrIMPIANTO_AccumuloRisc
    Inherits System.Windows.Forms.UserControl

    Private Sub cmb2014_Servizio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb2014_Servizio.SelectedIndexChanged
        On Error Resume Next

        ' All three SI combos are switched off, and the C-related label and combo hidden, before
        ' the Select, so each Case only turns on what its service needs; text matching no Case
        ' leaves everything off.
        Me.cmb2014_SIH.Enabled = False
        cmb2014_SIW.Enabled = False
        Me.cmb2014_SIC.Enabled = False

        Me.Label9.Visible = False
        Me.cmb2014_SIC.Visible = False
        ' Records whether the chosen service uses the second temperature field; it stays False for
        ' H, W, C and unmatched text, and after the Select it sets the Enabled state of five
        ' controls at once.
        Dim haSC As Boolean = False
        ' Cases compare the combo's display text with the strings from Servizio_DaEnum_aString, so
        ' the combo items must carry exactly those strings for any Case to match.
        Select Case Me.cmb2014_Servizio.Text
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                ' A combo is enabled only while the service combo itself is enabled, so a disabled
                ' form stays disabled while label texts still change.
                If (Me.cmb2014_Servizio.Enabled) Then
                    Me.cmb2014_SIH.Enabled = True
                End If
                haSC = False
                Me.lblTeta_s.Text = My.Resources.Temperatura_media_acqua_serbat0
                Me.lblTeta_s2.Text = My.Resources.Temperatura_media_acqua_serbat1

            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
                If (Me.cmb2014_Servizio.Enabled) Then
                    Me.cmb2014_SIW.Enabled = True
                End If
                haSC = False
                ' W swaps the label resources: the first label gets the text H puts on the second,
                ' and the second label gets a third resource.
                Me.lblTeta_s.Text = My.Resources.Temperatura_media_acqua_serbat1
                Me.lblTeta_s2.Text = My.Resources.Temperatura_media_acqua_serbat
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW)
                If (Me.cmb2014_Servizio.Enabled) Then
                    Me.cmb2014_SIH.Enabled = True
                    Me.cmb2014_SIW.Enabled = True
                End If
                Me.lblTeta_s.Text = My.Resources.Temperatura_media_acqua_serbat0
                Me.lblTeta_s2.Text = My.Resources.Temperatura_media_acqua_serbat1
                haSC = True

            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW)
                If (Me.cmb2014_Servizio.Enabled) Then
                    Me.cmb2014_SIH.Enabled = True
                    Me.cmb2014_SIW.Enabled = True
                    Me.cmb2014_SIC.Enabled = True
                End If
                Me.lblTeta_s.Text = My.Resources.Temperatura_media_acqua_serbat0
                Me.lblTeta_s2.Text = My.Resources.Temperatura_media_acqua_serbat1
                haSC = True
                Me.Label9.Visible = True
                Me.cmb2014_SIC.Visible = True
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
                If (Me.cmb2014_Servizio.Enabled) Then
                    Me.cmb2014_SIC.Enabled = True
                End If
                Me.Label9.Visible = True
                Me.cmb2014_SIC.Visible = True
                Me.lblTeta_s.Text = My.Resources.Temperatura_media_acqua_serbat
                ' Caps the first temperature for service C at 26, e.g. text 30 becomes 26 while 20
                ' is left as is.
                If (CDbl(Me.txtTeta_s.Text) > 26) Then
                    Me.txtTeta_s.Text = 26
                End If


        End Select
        ' Recomputed on every service change: the panel shows only when Tipo is Puffer and the
        ' current project IsLombardia.
        Me.Panelmgm.Visible = (Me.Accumulo.Tipo = Archivi.cl_Accumulo.E_TIPO.Puffer) AndAlso progettoCorrente.IsLombardia

        Me.lblTeta_s2.Enabled = haSC
        Me.Label3.Enabled = haSC
        Me.Label14.Enabled = haSC
        Me.Label15.Enabled = haSC
        Me.txtTeta_s2.Enabled = haSC

    End Sub
    Private Sub LinkLabelIntegrazione_2013_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelIntegrazione.LinkClicked
        On Error Resume Next
        ' Using disposes the dialog when the block ends, whatever result ShowDialog returned.
        Using Integrazione As New TERMOLOG.Solare.frmSistemaIntegrazione_11320_11300
            ' Array indices 0 to 11 map in order to txtCoeffX1 through txtCoeffX12.
            Integrazione.cmbTipoIntegrazione.SelectedIndex = pAccumuloTemp.TipoIntegrazione_2013
            Integrazione.txtCoeffX1.Text = pAccumuloTemp.CoeffX_2013(0)
            Integrazione.txtCoeffX2.Text = pAccumuloTemp.CoeffX_2013(1)
            Integrazione.txtCoeffX3.Text = pAccumuloTemp.CoeffX_2013(2)
            Integrazione.txtCoeffX4.Text = pAccumuloTemp.CoeffX_2013(3)
            Integrazione.txtCoeffX5.Text = pAccumuloTemp.CoeffX_2013(4)
            Integrazione.txtCoeffX6.Text = pAccumuloTemp.CoeffX_2013(5)
            Integrazione.txtCoeffX7.Text = pAccumuloTemp.CoeffX_2013(6)
            Integrazione.txtCoeffX8.Text = pAccumuloTemp.CoeffX_2013(7)
            Integrazione.txtCoeffX9.Text = pAccumuloTemp.CoeffX_2013(8)
            Integrazione.txtCoeffX10.Text = pAccumuloTemp.CoeffX_2013(9)
            Integrazione.txtCoeffX11.Text = pAccumuloTemp.CoeffX_2013(10)
            Integrazione.txtCoeffX12.Text = pAccumuloTemp.CoeffX_2013(11)
            Integrazione.cmbTipoIntegrazione.SelectedIndex = pAccumuloTemp.TipoIntegrazione_2013

            ' Only OK copies values back; Cancel or closing the dialog leaves pAccumuloTemp
            ' unchanged and raises no modified flag.
            If (Integrazione.ShowDialog() = DialogResult.OK) Then
                pAccumuloTemp.TipoIntegrazione_2013 = Integrazione.cmbTipoIntegrazione.SelectedIndex
                pAccumuloTemp.CoeffX_2013(0) = Integrazione.txtCoeffX1.Text
                pAccumuloTemp.CoeffX_2013(1) = Integrazione.txtCoeffX2.Text
                pAccumuloTemp.CoeffX_2013(2) = Integrazione.txtCoeffX3.Text
                pAccumuloTemp.CoeffX_2013(3) = Integrazione.txtCoeffX4.Text
                pAccumuloTemp.CoeffX_2013(4) = Integrazione.txtCoeffX5.Text
                pAccumuloTemp.CoeffX_2013(5) = Integrazione.txtCoeffX6.Text
                pAccumuloTemp.CoeffX_2013(6) = Integrazione.txtCoeffX7.Text
                pAccumuloTemp.CoeffX_2013(7) = Integrazione.txtCoeffX8.Text
                pAccumuloTemp.CoeffX_2013(8) = Integrazione.txtCoeffX9.Text
                pAccumuloTemp.CoeffX_2013(9) = Integrazione.txtCoeffX10.Text
                pAccumuloTemp.CoeffX_2013(10) = Integrazione.txtCoeffX11.Text
                pAccumuloTemp.CoeffX_2013(11) = Integrazione.txtCoeffX12.Text
                ' Signals that the held data changed, after all twelve coefficients and the type
                ' are written.
                FlipModificato(True)
            End If
        End Using

    End Sub
    Private Sub cmbUbicazioneAccumulo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUbicazioneAccumulo.SelectedIndexChanged
        On Error Resume Next
        ' The zone is recomputed whenever the location choice changes, with any error it raises
        ' suppressed.
        ZonaCompetenza()
    End Sub

End Class
