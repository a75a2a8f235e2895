' Fills the general settings form's choice lists and defaults at setup: print limitation flag,
' spreadsheet viewer and print style options, number format combos, energy units and the quick
' calculation checkbox.
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti.AppObjects
Imports TERMOLOG.Strumenti

Imports TERMOLOG.ArchiviUI

Partial Public Class frmImpostazioniGenerali
    Inherits RensaTra.LogicalForm

    Private WithEvents Label35 As Label


    Private Sub initForm()
        ' Any failing step is skipped silently, so the remaining lists are still filled.
        On Error Resume Next
        ' True only when IsProva() holds and NGP is at most 10.
        pPresentiLimitazioniStampa = (Programma.IsProva() And Programma.NGP <= 10)
        cmbStampa_FogliDiCalcolo.Items.Add("Applicazione di sistema assegnata (es. Microsoft Excel)")
        cmbStampa_FogliDiCalcolo.Items.Add("Visualizzatore di TERMOLOG")

        cmbStampa_Stile.Items.Add("Verde TERMOLOG")
        cmbStampa_Stile.Items.Add("Nero consegna")
        cmbStampa_Stile.Items.Add("Rosso Logical")

        riempiCombo(Me.cmbFormat_Spessore)
        riempiCombo(Me.cmbFormat_R)
        riempiCombo(Me.cmbFormat_U)
        riempiCombo(Me.cmbFormat_Area)
        riempiCombo(Me.cmbFormat_Volume)
        riempiCombo(Me.cmbFormat_L)
        riempiCombo(Me.cmbFormat_Epi)
        riempiCombo(Me.cmbFormat_Potenza)
        riempiCombo(Me.cmbFormat_Densita)
        riempiCombo(Me.cmbFormat_CapacitaTermica)

        ' Clearing first keeps the two units from being added twice; index 0 makes kWh the
        ' default.
        cmbUMEner.Items.Clear()
        cmbUMEner.Items.Add("kWh")
        cmbUMEner.Items.Add("MJ")
        cmbUMEner.SelectedIndex = 0

        chkCalcoloRapido.Visible = True
        chkCalcoloRapido.Checked = True

    End Sub


End Class
