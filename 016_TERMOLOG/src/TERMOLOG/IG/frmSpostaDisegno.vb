' A dialog for picking two levels of the building being edited: a reference level in the left list
' and a current level in the right list. The caller sets LivelloCorrente before showing it, and
' loading fills both lists and marks that level. OK writes both chosen positions back to
' LivelloCorrente and Riferimento.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class frmSpostaDisegno
    ' the building being edited: ClGlobal's, which the file's Imports of the Edificio namespace would otherwise hide
    Private ReadOnly Property edificio As Archivi.Edificio.Edificio
        Get
            Return ClGlobal.edificio
        End Get
    End Property
    ''' <summary>
    ''' This is an index into edificio.Livelli. initForm reads it to label and preselect the current
    ''' level, so it must be set before Load.
    ''' </summary>
    Public Property LivelloCorrente As Integer
    Public Property Riferimento As Integer

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Each list position equals a Livelli index, because initForm adds one item per level in
        ' order. If nothing is selected, -1 is stored.
        Me.LivelloCorrente = cmbRight.SelectedIndex
        Me.Riferimento = cmbLeft.SelectedIndex
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub initForm()
        On Error Resume Next
        cmbLeft.Items.Clear()
        cmbRight.Items.Clear()
        For i As Integer = 0 To edificio.Livelli.Count - 1
            If i = LivelloCorrente Then
                cmbRight.Items.Add(edificio.Livelli(i).Nome & " (livello corrente)")
                cmbLeft.Items.Add(edificio.Livelli(i).Nome & " (livello corrente)")
            Else
                cmbRight.Items.Add(edificio.Livelli(i).Nome)
                cmbLeft.Items.Add(edificio.Livelli(i).Nome)
            End If
        Next
        ' With no levels, index 0 is out of range, and On Error Resume Next skips both
        ' assignments.
        cmbLeft.SelectedIndex = 0
        cmbRight.SelectedIndex = Me.LivelloCorrente
    End Sub

    Private Sub frmSpostaDisegno_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.initForm()
    End Sub

    Private Sub frmSpostaDisegno_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        cmbLeft.Focus()
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click, Label4.Click

    End Sub
End Class
End Namespace
