' A dialog that lets the user type a reflectivity value or pick one from a list of surfaces. Load
' fills the combo with fifteen labels and copies the incoming Riflettività into the text box.
' Shown then selects the first entry, whose change handler overwrites that text with 0.75. On OK
' the text is converted back into Riflettività and zero is rejected. The caller reads the property
' once ShowDialog returns OK.
Namespace TERMOLOG.Solare
Public Class frmRiflettività

    ''' <summary>
    ''' Backing field for the value the caller sets before showing the dialog and reads back
    ''' afterwards.
    ''' </summary>
    Private _Riflettività As Single
    Public Property Riflettività() As Single
        Get
            Return _Riflettività
        End Get
        Set(value As Single)
            _Riflettività = value
        End Set
    End Property


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'gestione degli errori
        On Error Resume Next

        ' The implicit String-to-Single conversion uses the current culture. If it throws, On
        ' Error Resume Next skips the assignment, so the previous value stays and the zero check
        ' runs on it.
        Riflettività = txtRiflettività.Text
        ' Only exactly zero is refused, and the dialog stays open for another try. Negative or
        ' large values pass.
        If Riflettività = 0 Then
            MsgBox(My.Resources.Valore_non_accettabile, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtRiflettività.Focus()
            Exit Sub
        End If

        ' Setting DialogResult before Close lets the ShowDialog caller tell OK from Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmRiflettività_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'gestione degli errori
        On Error Resume Next
        ' Selecting index 0 raises SelectedIndexChanged, which replaces the text copied in Load
        ' with 0.75.
        ComboBox1.SelectedIndex = 0

        txtRiflettività.Focus()

    End Sub

    Private Sub frmRiflettività_Load(sender As Object, e As EventArgs) Handles Me.Load

        'gestione degli errori
        On Error Resume Next

        ' The order of these items must match the Case indices in ComboBox1_SelectedIndexChanged,
        ' because the value is chosen by position.
        ComboBox1.Items.Add(My.Resources.Neve_caduta_di_fresco_o_con_fi)
        ComboBox1.Items.Add(My.Resources.Superfici_acquose_0_07)
        ComboBox1.Items.Add(My.Resources.Suolo_creta_marne_0_14)
        ComboBox1.Items.Add(My.Resources.Strade_sterrate_0_04)
        ComboBox1.Items.Add(My.Resources.Bosco_di_conifere_d_inverno_0_)
        ComboBox1.Items.Add(My.Resources.Bosco_in_autunno_Campi_con_rac)
        ComboBox1.Items.Add(My.Resources.Asfalto_invecchiato_0_10)
        ComboBox1.Items.Add(My.Resources.Calcestruzzo_invecchiato_0_22)
        ComboBox1.Items.Add(My.Resources.Foglie_morte_0_30)
        ComboBox1.Items.Add(My.Resources.Erba_secca_0_20)
        ComboBox1.Items.Add(My.Resources.Erba_verde_0_26)
        ComboBox1.Items.Add(My.Resources.Tetti_o_terrazze_in_bitume_0_1)
        ComboBox1.Items.Add(My.Resources.Pietrisco_0_2)
        ComboBox1.Items.Add(My.Resources.Superfici_scure_di_edifici_mat)
        ComboBox1.Items.Add(My.Resources.Superfici_chiare_di_edifici_ma)

        ' The Single is turned into text with the current culture, so OK can convert it back the
        ' same way.
        txtRiflettività.Text = Riflettività

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        'gestione degli errori
        On Error Resume Next

        ' The index maps to a fixed value. For example, index 11 writes 0.13. Index -1 matches no
        ' Case and leaves the text as it is.
        Select Case ComboBox1.SelectedIndex
            Case 0
                ' Neve caduta di fresco
                txtRiflettività.Text = 0.75
            Case 1
                ' Superfici acquose
                txtRiflettività.Text = 0.07
            Case 2
                ' Suolo creta marne
                txtRiflettività.Text = 0.14
            Case 3
                ' Strade sterrate
                txtRiflettività.Text = 0.04
            Case 4
                ' Bosco di conifere d'inverno
                txtRiflettività.Text = 0.07
            Case 5
                ' Bosco in autunno, campi con raccolto
                txtRiflettività.Text = 0.26
            Case 6
                ' Asfalto invecchiato
                txtRiflettività.Text = 0.1
            Case 7
                ' Calcestruzzo invecchiato
                txtRiflettività.Text = 0.22
            Case 8
                ' Foglie morte
                txtRiflettività.Text = 0.3
            Case 9
                ' Erba secca
                txtRiflettività.Text = 0.2
            Case 10
                ' Erba verde
                txtRiflettività.Text = 0.26
            Case 11
                ' Tetti o terrazze in bitume
                txtRiflettività.Text = 0.13
            Case 12
                ' Pietrisco
                txtRiflettività.Text = 0.2
            Case 13
                ' Superfici scure di edifici
                txtRiflettività.Text = 0.27
            Case 14
                ' Superfici chiare di edifici
                txtRiflettività.Text = 0.6
        End Select

    End Sub
End Class
End Namespace
