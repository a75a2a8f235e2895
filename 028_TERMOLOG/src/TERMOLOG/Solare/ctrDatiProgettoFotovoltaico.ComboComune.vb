' Drives the municipality combo of the photovoltaic project control and the condominium button.
' Typing in the combo clears the MaiCercato flag and Enter starts a search. Picking a municipality
' fills p_Provincia and the GIS coordinates, shows or hides the residential fields, reruns the
' date handler and raises CambiatoComune. The condominium button keeps txtNumUnita and the
' apartment count of impiantoSolareF.Condominio in step around the frmCondominio dialog.
Imports System.IO
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
Partial Public Class ctrDatiProgettoFotovoltaico
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub CambiatoComuneEventHandler(sender As Object, e As System.EventArgs)

    Private Sub immaginePronta(ByVal nomeImmagine As String)
        CtrImmagine1.NomeImmagine = Path.Combine(folderTemp, "copertina_phv.jpg")
    End Sub

    Private Sub cmbComune_GotFocus(sender As Object, e As System.EventArgs) Handles cmbComune.GotFocus
        ' The text is wiped on focus only until the first key press, so text the user has typed
        ' survives later focus changes.
        If MaiCercato Then
            cmbComune.Text = ""
        End If
    End Sub

    Private Sub cmbComune_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbComune.KeyDown
        MaiCercato = False
        If e.KeyCode = Keys.Enter Then
            Comune_Cerca(cmbComune.Text, False)
            ' Suppressing the key keeps Enter from reaching the combo's own handling after the
            ' search.
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub cmbComune_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) _
        Handles cmbComune.SelectedIndexChanged

        ' Any failing statement, such as a selected item that is not a
        ' clElementoComboInfoAggiuntiva, is skipped. Coordinates that are never set stay at zero.
        On Error Resume Next
        p_Provincia = CType(cmbComune.SelectedItem, TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        Dim latitudine As Double, longitudine As Double
        TERMOLOG.Archivi.Elementi.Comune.RecuperaLatitudineLongitudineComune_SqlCE(cmbComune.Text, latitudine, longitudine)
        ' Rounding to six decimals turns 44.4949123 into 44.494912.
        txtCoordinateGISLat.Text = Math.Round(latitudine, 6)
        txtCoordinateGISLon.Text = Math.Round(longitudine, 6)

        ' The event payload uses the unrounded values and the current culture's decimal separator.
        Dim Retval As String = latitudine.ToString & "|" & longitudine.ToString
        mostraControlliEmilia()
        dataProgetto_ValueChanged(Nothing, System.EventArgs.Empty)
        ' Listeners get the "lat|lon" string as sender, not the control.
        RaiseEvent CambiatoComune(Retval, New System.EventArgs)

        RimuoviHighlight(cmbComune)
    End Sub

    Private Sub RimuoviHighlight(ByRef cmb As DevComponents.DotNetBar.Controls.ComboBoxEx)
        ' BeginInvoke queues the deselection to run after the current event finishes, so the
        ' combo's own selection handling does not undo it.
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             cmbComune.Select(0, 0)
                                         End Sub))
    End Sub

    Private Sub ricalcolaDatiClimatici()
        Dim Sostituito As Boolean
        ' Only one forced recalculation can happen per call. Missing 1994 data triggers it and
        ' skips the 2013 check.
        If Not TERMOLOG.Archivi.Elementi.Comune.Comune_HaDatiCimatici_1994_SqlCE(ControlliStringhe.controlloStringaDaRegistrare(Comune, False), Programma.Nome_db) Then
            TERMOLOG.Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(Comune, False), False)
            Sostituito = True
        End If
        If (Not Sostituito) AndAlso Not TERMOLOG.Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ControlliStringhe.controlloStringaDaRegistrare(Comune, False), Programma.Nome_db) Then
            TERMOLOG.Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(Comune, False), False)
        End If
    End Sub

    Private Sub mostraControlliEmilia()
        Dim idprovincia As Integer = 0
        Dim provincia As String = String.Empty
        TERMOLOG.Archivi.Elementi.Comune.GetProvinciaRegione_SqlCE(Programma.Nome_db, Me.cmbComune.Text, idprovincia, provincia)
        If idprovincia = 8 AndAlso cmbNormativa.SelectedIndex = 1 Then 'Emilia
            chkResidenziale.Visible = True
            ' Changing Visible does not raise CheckedChanged, so the handler is called directly to
            ' show the fields that match the current check state.
            CheckBoxX1_CheckedChanged(chkResidenziale, System.EventArgs.Empty)
        Else
            lblNuiRes.Visible = False
            txtNUIRes.Visible = False
            lblMQNonRes.Visible = False
            txtMQNonRes.Visible = False
            chkResidenziale.Visible = False
            lblum2.Visible = False
        End If
    End Sub

    Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkResidenziale.CheckedChanged
        ' When checked, only the unit count field shows. When unchecked, the non-residential area
        ' field and its m² label show.
        If sender.checked Then
            txtNUIRes.Visible = True
            lblNuiRes.Visible = True
            txtMQNonRes.Visible = False
            lblMQNonRes.Visible = False
            lblum2.Visible = False
        Else
            txtNUIRes.Visible = False
            lblNuiRes.Visible = False
            txtMQNonRes.Visible = True
            lblMQNonRes.Visible = True
            lblum2.Visible = True
        End If
    End Sub

    Public Sub New()
        ' La chiamata è richiesta da Progettazione Windows.
        InitializeComponent()
        ' initForm runs after InitializeComponent so the controls it uses already exist.
        initForm()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Private Sub btnCondo_Click(sender As System.Object, e As System.EventArgs) Handles btnCondo.Click
        On Error Resume Next
        Dim oldvalore As Integer = impiantoSolareF.Condominio.Edifici.NrAppartamenti
        impiantoSolareF.NumUnita = txtNumUnita.Value
        If txtNumUnita.Value <> oldvalore Then
            ' The prompt appears only when the previous count was above one. Going from 1 to 5
            ' rebuilds without asking. Going from 4 to 6 asks first, and answering No restores 4
            ' and skips the dialog.
            If oldvalore > 1 Then
                If MsgBox("Attenzione, il numero di unità è cambiato. Vuoi continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                    txtNumUnita.Value = oldvalore
                    impiantoSolareF.NumUnita = oldvalore
                    Exit Sub
                End If
            End If
            oldvalore = txtNumUnita.Value
            ' The condominium is rebuilt with the new count before the dialog opens.
            CreaCondominioMinimo(oldvalore, 0, 0)
        End If

        Dim frmCondo As New frmCondominio
        frmCondo.foldertemp = folderTemp
        frmCondo.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        frmCondo.Dispose()
        oldvalore = impiantoSolareF.Condominio.Edifici.NrAppartamenti
        ' The count is read back because the dialog may have changed the apartments.
        txtNumUnita.Value = oldvalore

    End Sub
End Class
End Namespace
