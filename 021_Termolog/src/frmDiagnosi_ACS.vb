' Dialog that estimates a demand figure from an activity type, a consumption level, a number of
' people and a number of days, and returns it through Qint. The constructor fills the combos and
' defaults, and Shown clears pEsci and runs the first calculation. After that, every edit of the
' inputs recomputes the value into txtQacs. OK reads txtQacs back into Qint, so a value typed
' there by hand is what the caller gets, and the dialog stays open while that value is not
' positive.
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi


Public Class frmDiagnosi_ACS
    Inherits RensaTra.LogicalForm


    ''' <summary>
    ''' Set only by Registra when OK is accepted; Calcola writes to a local variable of the same
    ''' name, not to this property.
    ''' </summary>
    Public Property Qint As Double

    ''' <summary>
    ''' True until the form is shown, so the SelectedIndexChanged events fired by initForm inside
    ''' the constructor do not run Calcola early.
    ''' </summary>
    Private pEsci As Boolean = True
    '============================================================================
    Private Sub initForm()
        '============================================================================
        On Error Resume Next


        Me.cmbAttivita.Items.Clear()
        Me.cmbAttivita.Items.Add("Abitazione")
        Me.cmbAttivita.Items.Add("Spogliatoi e bagni industrie")
        Me.cmbAttivita.Items.Add("Uffici")
        Me.cmbAttivita.Items.Add("Strutture ricettive di tipo alberghiero")
        Me.cmbAttivita.Items.Add("Palestre")
        Me.cmbAttivita.Items.Add("Lavanderie")
        Me.cmbAttivita.Items.Add("Ristoranti")
        Me.cmbAttivita.Items.Add("Bar")
        Me.cmbAttivita.SelectedIndex = 0

        Me.cmbConsumo.Items.Add("Alto")
        Me.cmbConsumo.Items.Add("Medio")
        Me.cmbConsumo.Items.Add("Basso")

        ' Index 2 is Basso, which Calcola maps to the factor 0.7.
        Me.cmbConsumo.SelectedIndex = 2

        Me.txtNumeroPersone.Text = "1"
        Me.txtNumGiorni.Text = "200"

    End Sub
    Private Function Registra() As Boolean

        Qint = CDbl(Me.txtQacs.Text)

        ' Zero or negative values are rejected with a message and False, which keeps the dialog
        ' open.
        If Qint <= 0 Then
            MsgBox(My.Resources.Attenzione_il_valore_del_fabbi, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        Return True


    End Function

    Private Sub Mostra()

        Calcola()

    End Sub
    Private Sub Calcola()

        Dim consumoGiornaliero As Double
        Dim numeroGiorni As Integer
        Dim consumoPersona As Double
        Dim numeroPersone As Integer
        Dim Qint As Double

        On Error Resume Next

        If pEsci Then Exit Sub

        ' Under On Error Resume Next, a non-numeric entry skips this assignment and leaves the
        ' count at 0, so the result shows 0.00.
        numeroGiorni = Me.txtNumGiorni.Text
        numeroPersone = Me.txtNumeroPersone.Text
        ' Choose is 1-based, so index 0 (Alto) gives 1.3, 1 (Medio) gives 1 and 2 (Basso) gives
        ' 0.7.
        Dim K As Double = Choose(Me.cmbConsumo.SelectedIndex + 1, 1.3, 1, 0.7)

        Select Case Me.cmbAttivita.SelectedIndex

            Case 0
                consumoPersona = 1.92
            Case 1
                consumoPersona = 0.767
            Case 2
                consumoPersona = 0.192
            Case 3
                consumoPersona = 3.84
            Case 4
                consumoPersona = 1.34
            Case 5
                consumoPersona = 0.23
            Case 6
                consumoPersona = 0.38
            Case 7
                consumoPersona = 0.076

        End Select
        ' With the defaults (Abitazione 1.92, Basso 0.7, 1 person, 200 days) this is 0.7 × 1.92 ×
        ' 1 × 200 = 268.8, shown as 268.80.
        Qint = K * consumoPersona * numeroPersone * numeroGiorni

        Me.txtQacs.Text = Qint.ToString("N2")

    End Sub
    '============================================================================
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        '============================================================================
        If Me.Registra Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub
    '============================================================================
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        '============================================================================
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    '============================================================================
    Private Sub txtNumeroPersone_TextChanged(sender As Object, e As EventArgs) Handles txtNumeroPersone.TextChanged, txtNumGiorni.TextChanged
        '============================================================================
        Me.Calcola()
    End Sub
    '============================================================================
    Private Sub cmbAttivita_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAttivita.SelectedIndexChanged
        '============================================================================
        Me.Calcola()
    End Sub

    '============================================================================
    Private Sub cmbConsumo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbConsumo.SelectedIndexChanged
        '============================================================================
        Me.Calcola()
    End Sub

    ''' <summary>
    ''' Clearing pEsci before Mostra lets the first Calcola run only once every control holds its
    ''' initial value.
    ''' </summary>
    Private Sub frmDiagnosi_ApportiInterni_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        pEsci = False
        Me.Mostra()

    End Sub

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        '
        initForm()

    End Sub

End Class
