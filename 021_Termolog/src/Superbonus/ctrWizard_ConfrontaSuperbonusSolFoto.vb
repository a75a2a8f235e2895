' Edits the photovoltaic panel settings held on the shared
' ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.PannelloFotovoltaico object. Init prepares the
' controls at construction, New_Load copies the object's values into them, and Registra writes
' them back. Controlla accepts the page unconditionally. Every method runs under On Error Resume
' Next, so a failing step is skipped silently.
Option Explicit On

Imports RensaTra
Imports RensaTra.HelperUserControl
Imports TERMOLOG.Archivi.Elementi

Namespace Superbonus
Public Class ctrWizard_ConfrontaSuperbonusSolFoto

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione in qualsiasi punto successivo alla chiamata InitializeComponent().
        Init()
    End Sub
    Private Sub Init()
        On Error Resume Next
        cmbPannelli.DropDownStyle = ComboBoxStyle.DropDownList
        clPannelloFotovoltaico.RiempiComboCollettori(cmbPannelli, False)
        HelperTextBox.InitNumericTextbox(txtNumPannelli, Int32.MaxValue, 0, 0)
        HelperTextBox.InitNumericTextbox(txtArea, Single.MaxValue, 2, 0)
        ' Azimuth is bounded to -180…180 and tilt to 0…90.
        HelperTextBox.InitNumericTextbox(txtAzimut, 180, 1, -180)
        HelperTextBox.InitNumericTextbox(txtInclinazione, 90, 1, 0)
    End Sub
    Public Sub New_Load()
        On Error Resume Next
        Dim fv As clFotovoltaico
        fv = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.PannelloFotovoltaico
        ' Selects the item whose Id equals IDCollettore; with no match the selection stays
        ' unchanged.
        For i As Integer = 0 To cmbPannelli.Items.Count - 1
            If CType(cmbPannelli.Items(i), TERMOLOG.Strumenti.clElementoCombo).Id = fv.IDCollettore Then
                cmbPannelli.SelectedIndex = i
                Exit For
            End If
        Next
        txtNumPannelli.Value = fv.NumPannelli
        txtArea.Value = fv.Area
        txtAzimut.Value = fv.Azimut
        txtInclinazione.Value = fv.Inclinazione

        fv = Nothing
    End Sub

    Public Function Controlla() As Boolean
        On Error Resume Next
        Return True
    End Function
    Public Sub Registra()
        On Error Resume Next
        Dim fv As clFotovoltaico
        fv = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.PannelloFotovoltaico
        ' With no selected item the cast fails, so IDCollettore keeps its previous value while the
        ' remaining fields are still saved.
        fv.IDCollettore = CInt(CType(cmbPannelli.SelectedItem, TERMOLOG.Strumenti.clElementoCombo).Id)
        fv.NumPannelli = CInt(txtNumPannelli.Value)
        fv.Area = CSng(txtArea.Value)
        fv.Azimut = CSng(txtAzimut.Value)
        fv.Inclinazione = CSng(txtInclinazione.Value)
        fv = Nothing
    End Sub

End Class
End Namespace
