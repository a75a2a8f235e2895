' Lets the user choose, for each existing-state thermal plant, whether it is replaced, and edit
' its new generators in CtrGestioneGeneratori1. Per-plant choices live in the shared
' ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.CentraliTermiche, keyed by GUID. Init fills the
' combo and New_Load selects the first plant. Each selection change saves the plant shown before,
' whose GUID is kept in cmbCentrale.Tag, and then loads the new one.
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio

Namespace Superbonus
Public Class ctrWizard_ConfrontaSuperbonusImpianto


    Sub New()
        InitializeComponent()
        Init()
    End Sub

    Private Sub Init()
        On Error Resume Next

        cmbCentrale.DropDownStyle = ComboBoxStyle.DropDownList

        cmbCentrale.Items.Clear()
        For Each x In ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO")
            ' Only plants with Serve_SoloC False are offered, each item carrying the plant's text
            ' and GUID.
            If x.Serve_SoloC = False Then
                cmbCentrale.Items.Add(New Strumenti.clElementoCombo() With {.Text = x.Text, .GUID = x.GUID})
            End If
        Next
        cmbCentrale.DisplayMember = "Text"
        cmbCentrale.ValueMember = "GUID"
        ' Stays disabled until CheckBoxX2 is checked.
        CtrGestioneGeneratori1.Enabled = False


    End Sub


    Sub New_Load()
        On Error Resume Next


        ' Raises SelectedIndexChanged, which shows the first plant; if the list is empty, On Error
        ' Resume Next skips the error.
        cmbCentrale.SelectedIndex = 0


    End Sub

    Private Sub MostraDatiCentrale(ByVal guid As String)
        On Error Resume Next
        Dim Cn = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.CentraliTermiche.Item(guid)
        CheckBoxX2.Checked = Cn.Sostituisci
        CtrGestioneGeneratori1.Centrale = Nothing
        CtrGestioneGeneratori1.New_Load(True, Cn.GUIDCentraleNuova, Cn.StatoGeneratori, Cn.StatoImpianto, guid, False)
        Cn = Nothing
        CtrGestioneGeneratori1.Refresh()


    End Sub

    Public Function Controlla() As Boolean
        On Error Resume Next
        If CheckBoxX2.Checked Then
            ' When replacement is checked, the first root node of the generator tree needs at
            ' least one child, and the combined-plant check must also pass.
            If CtrGestioneGeneratori1.AdvTree1.Nodes(0).Nodes.Count = 0 Then
                MsgBox(My.Resources.E_necessario_inserire_almeno_u, MsgBoxStyle.Information, "TERMOLOG")
                Return False
            End If
            If CtrGestioneGeneratori1.ControllaGeneratoriCentraleCombinata() = False Then
                Return False
            End If

        End If


        Return True
    End Function

    Public Sub Registra()
        On Error Resume Next
        RegistraDatiCentrale(CType(cmbCentrale.SelectedItem, Strumenti.clElementoCombo).GUID)

    End Sub

    Private Sub RegistraDatiCentrale(ByVal guid As String)
        On Error Resume Next
        ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.CentraliTermiche.Item(guid).Sostituisci = CheckBoxX2.Checked
        ' Generator priorities are written only when the plant is replaced.
        If CheckBoxX2.Checked Then CtrGestioneGeneratori1.RegistraDB_OpzioniGenerazione_Priorita()
    End Sub

    Private Sub cmbCentrale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCentrale.SelectedIndexChanged
        ' Saves the previously shown plant before the controls are overwritten; on the first
        ' selection Tag is still empty, so nothing is saved.
        If cmbCentrale.Tag IsNot Nothing AndAlso Not String.IsNullOrEmpty(CStr(cmbCentrale.Tag)) Then RegistraDatiCentrale(CStr(cmbCentrale.Tag))

        If cmbCentrale.SelectedItem Is Nothing Then Exit Sub
        Dim guid As String = CType(cmbCentrale.SelectedItem, Strumenti.clElementoCombo).GUID
        MostraDatiCentrale(guid)
        cmbCentrale.Tag = guid
    End Sub

    Private Sub CheckBoxX2_CheckedChangedEx(sender As Object, e As DevComponents.DotNetBar.Controls.CheckBoxXChangeEventArgs) Handles CheckBoxX2.CheckedChangedEx
        CtrGestioneGeneratori1.Enabled = CheckBoxX2.Checked
    End Sub
End Class
End Namespace
