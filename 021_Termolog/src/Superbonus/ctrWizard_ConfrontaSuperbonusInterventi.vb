' Wizard page that lets the user pick which of eight intervention types, A to H, apply, one check
' box per type. Init labels the boxes, New_Load copies the current choices from the shared
' WizardSuperbonus object on ctrWizard_ConfrontaSuperbonus into them, Controlla checks the
' selection, and Registra writes it back to that same object. Registra does not call Controlla, so
' a selection is only checked if Controlla is called before it.
Imports DevComponents.DotNetBar.Controls

Namespace Superbonus
Public Class ctrWizard_ConfrontaSuperbonusInterventi

    Public Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()
    End Sub


    ''' <summary>
    ''' On Error Resume Next lets a failure while labelling one box leave the later boxes still
    ''' labelled and docked.
    ''' </summary>
    Private Sub Init()

        On Error Resume Next

        SetCheckBox(CheckBoxX1, clWizard_ConfrontaSuperbonus.TipoInterventi.A)
        SetCheckBox(CheckBoxX2, clWizard_ConfrontaSuperbonus.TipoInterventi.B)
        SetCheckBox(CheckBoxX3, clWizard_ConfrontaSuperbonus.TipoInterventi.C)
        SetCheckBox(CheckBoxX4, clWizard_ConfrontaSuperbonus.TipoInterventi.D)
        SetCheckBox(CheckBoxX5, clWizard_ConfrontaSuperbonus.TipoInterventi.E)
        SetCheckBox(CheckBoxX6, clWizard_ConfrontaSuperbonus.TipoInterventi.F)
        SetCheckBox(CheckBoxX7, clWizard_ConfrontaSuperbonus.TipoInterventi.G)
        SetCheckBox(CheckBoxX8, clWizard_ConfrontaSuperbonus.TipoInterventi.H)

    End Sub

    ''' <summary>
    ''' String.Format turns the enum value into its name, so type B gives a caption of "B. "
    ''' followed by InterventoToString(B). Fill docking makes each box take its whole layout cell.
    ''' </summary>
    Private Sub SetCheckBox(ByRef chk As CheckBoxX, i As clWizard_ConfrontaSuperbonus.TipoInterventi)

        chk.Text = String.Format("{0}. {1}", i, clWizard_ConfrontaSuperbonus.InterventoToString(i))

        chk.Dock = DockStyle.Fill


    End Sub

    ''' <summary>
    ''' Each box is set from InterventoSelezionato on the shared wizard object, so a box is checked
    ''' only where that type is already selected. If a lookup fails, the error is skipped and that
    ''' box keeps its previous state.
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next

        CheckBoxX1.Checked = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventoSelezionato(clWizard_ConfrontaSuperbonus.TipoInterventi.A)
        CheckBoxX2.Checked = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventoSelezionato(clWizard_ConfrontaSuperbonus.TipoInterventi.B)
        CheckBoxX3.Checked = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventoSelezionato(clWizard_ConfrontaSuperbonus.TipoInterventi.C)
        CheckBoxX4.Checked = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventoSelezionato(clWizard_ConfrontaSuperbonus.TipoInterventi.D)
        CheckBoxX5.Checked = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventoSelezionato(clWizard_ConfrontaSuperbonus.TipoInterventi.E)
        CheckBoxX6.Checked = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventoSelezionato(clWizard_ConfrontaSuperbonus.TipoInterventi.F)
        CheckBoxX7.Checked = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventoSelezionato(clWizard_ConfrontaSuperbonus.TipoInterventi.G)
        CheckBoxX8.Checked = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventoSelezionato(clWizard_ConfrontaSuperbonus.TipoInterventi.H)

    End Sub

    ''' <summary>
    ''' Only the first three boxes count: a selection of just D and E shows the message and returns
    ''' False, while A alone returns True.
    ''' </summary>
    Public Function Controlla() As Boolean

        On Error Resume Next

        If Not CheckBoxX1.Checked _
            AndAlso Not CheckBoxX2.Checked _
            AndAlso Not CheckBoxX3.Checked Then
            MsgBox("Per accedere al Superbonus 110% è necessario eseguire almeno uno degli interventi principali previsti all’Art. 119 comma 1 del Decreto Rilancio." & vbCrLf & "Scegli almeno un intervento tra A, B o C.", vbInformation, My.Resources.Attenzione)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' The list is emptied first so that types unchecked since the last save are dropped. Checked
    ''' types are then re-added in order A to H.
    ''' </summary>
    Public Sub Registra()

        On Error Resume Next

        ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventiSelezionati.Clear()

        If CheckBoxX1.Checked Then ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventiSelezionati.Add(clWizard_ConfrontaSuperbonus.TipoInterventi.A)
        If CheckBoxX2.Checked Then ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventiSelezionati.Add(clWizard_ConfrontaSuperbonus.TipoInterventi.B)
        If CheckBoxX3.Checked Then ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventiSelezionati.Add(clWizard_ConfrontaSuperbonus.TipoInterventi.C)
        If CheckBoxX4.Checked Then ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventiSelezionati.Add(clWizard_ConfrontaSuperbonus.TipoInterventi.D)
        If CheckBoxX5.Checked Then ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventiSelezionati.Add(clWizard_ConfrontaSuperbonus.TipoInterventi.E)
        If CheckBoxX6.Checked Then ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventiSelezionati.Add(clWizard_ConfrontaSuperbonus.TipoInterventi.F)
        If CheckBoxX7.Checked Then ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventiSelezionati.Add(clWizard_ConfrontaSuperbonus.TipoInterventi.G)
        If CheckBoxX8.Checked Then ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.InterventiSelezionati.Add(clWizard_ConfrontaSuperbonus.TipoInterventi.H)


    End Sub

    ''' <summary>
    ''' Handles both box 3 and box 4. When the BonusFiscali module is not enabled, the change is
    ''' cancelled, which blocks unchecking as well as checking, so the box keeps its current state.
    ''' </summary>
    Private Sub CheckBoxX3_CheckedChanging(sender As Object, e As CheckBoxXChangeEventArgs) Handles CheckBoxX3.CheckedChanging, CheckBoxX4.CheckedChanging

        If Not TERMOLOG.Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(TERMOLOG.Strumenti.Abilitazione.E_MODULI_DALNOTIX.BonusFiscali, False) Then
            e.Cancel = True
        End If

    End Sub


End Class
End Namespace
