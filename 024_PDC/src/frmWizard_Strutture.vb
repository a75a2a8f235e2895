''' <summary>
''' Hosts a structure wizard control in a form and turns its events into the form's result. The
''' control is loaded in OnShown, after the form is displayed. Crea sets OK before calling Genera
''' and closing, so FormClosing lets that close through without asking. Any other close, including
''' Annulla, asks for confirmation and then either sets Cancel or keeps the form open. Finestre
''' passes straight through to the control.
''' </summary>
Public Class frmWizard_Strutture

    Public Sub New()
        ' Chiamata richiesta da Windows Form Designer.
        InitializeComponent()

    End Sub

    Protected Overrides Sub OnShown(e As System.EventArgs)
        MyBase.OnShown(e)
        CtrStrutture_Wizard1.New_Load()
    End Sub

    Private Sub frmWizard_Strutture_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If MsgBox("Vuoi chiudere il wizard delle strutture?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    Private Sub CtrStrutture_Wizard1_Annulla() Handles CtrStrutture_Wizard1.Annulla
        Me.Close()
    End Sub

    Private Sub CtrStrutture_Wizard1_Crea() Handles CtrStrutture_Wizard1.Crea
        On Error Resume Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        CtrStrutture_Wizard1.Genera()
        Me.Close()
    End Sub

    Public Sub Finestre()
        CtrStrutture_Wizard1.Finestre()
    End Sub

End Class
