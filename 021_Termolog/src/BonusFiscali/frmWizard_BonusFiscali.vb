Imports RensaTra
Namespace BonusFiscali
Public Class frmWizard_BonusFiscali
    Inherits LogicalForm
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub

    ''' <summary>
    ''' Inizializzazione iniziale della maschera
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initForm()
        ' A setting that fails is skipped and the rest are still applied.
        On Error Resume Next
        Me.Text = "BONUS FISCALI - Riqualifica l'involucro dell'edificio, verifica la rispondenza ai requisiti di legge e l'accesso alle detrazioni fiscali"

        Me.Size = New Size(1400, 800)
        Me.MinimumSize = New Size(1000, 700)
        Me.StartPosition = FormStartPosition.CenterScreen
        ' verifico se la maschera è più grande dello schermo
        If Screen.PrimaryScreen.Bounds.Height < Me.Height OrElse Screen.PrimaryScreen.Bounds.Width < Me.Width Then
            ' riporto la maschera alla dimensione minima
            Me.Size = Me.MinimumSize
        End If

        ' Maximizing comes last, so the size chosen above is what the window returns to when
        ' restored.
        Me.WindowState = FormWindowState.Maximized


    End Sub

    ''' <summary>
    ''' Cancella
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctrWizard_Cancel(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctrWizard.Cancel
        ' Abort skips the closing confirmation; the Modello handler returns it too.
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    ''' <summary>
    ''' Conclude
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctrWizard_Finish(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrWizard.Finish
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Conclude
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctrWizard_SuperBonus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrWizard.SuperBonus
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub ctrWizard_Importa(sender As Object, e As EventArgs) Handles ctrWizard.Importa
        Me.DialogResult = DialogResult.Ignore
        Me.Close()
    End Sub

    ''' <summary>
    ''' Provenienza modello
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctrWizard_Modello(ByVal sender As Object, ByVal e As EventArgs) Handles ctrWizard.Modello
        Me.DialogResult = DialogResult.Abort
        Me.Close()
    End Sub


    ''' <summary>
    ''' SHOW FORM
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmWizard_Relazione_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        On Error Resume Next
        ' Loading runs on Shown, after the form is visible and maximized; any error is ignored and
        ' the form stays open.
        ctrWizard.New_Load()
    End Sub

    ''' <summary>
    ''' CHIUSURA FORM
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmWizard_Relazione_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' Only OK, No, Abort or Ignore, set by a wizard handler, close without asking; closing
        ' from the title bar, Alt+F4 or the system reaches the confirmation.
        If Not (Me.DialogResult <> Windows.Forms.DialogResult.OK AndAlso Me.DialogResult <> Windows.Forms.DialogResult.No AndAlso Me.DialogResult <> Windows.Forms.DialogResult.Abort) OrElse Me.DialogResult = Windows.Forms.DialogResult.Ignore Then
            Exit Sub
        End If
        ' Answering Yes lets the close go ahead and reports Cancel to the caller; No keeps the
        ' form open.
        If MsgBox(My.Resources.Resources.BonusFiscali_MsgWizard, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.Yes Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            e.Cancel = True
        End If
    End Sub
End Class
End Namespace
