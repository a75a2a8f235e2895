''' <summary>
''' Shows six result values in labels: Init fills and shows or hides the three condition-dependent
''' ones, InitAltro fills the other three, Reset puts "-" in all six, and each text change
''' repositions the labels beside them.
''' </summary>
Public Class ctrOpaca_Risultati

    Public Sub New_Load()

    End Sub

    ''' <summary>
    ''' The texts are assigned even when cond is False.
    ''' </summary>
    Public Sub Init(cond As Boolean, c1 As String, c2 As String, yie As String)

        lblC11.Visible = cond
        lblC21.Visible = cond
        lblYIE1.Visible = cond
        Label25.Visible = cond
        Label26.Visible = cond
        Label27.Visible = cond
        Label28.Visible = cond
        Label29.Visible = cond
        Label30.Visible = cond
        lblC11.Text = c1
        lblC21.Text = c2
        lblYIE1.Text = yie
    End Sub

    Public Sub InitAltro(u As String, r As String, s As String)
        lblU1.Text = u
        lblR1.Text = r
        lblS1.Text = s
    End Sub
    ''' <summary>
    ''' Visibility is left as Init set it.
    ''' </summary>
    Public Sub Reset()

        lblU1.Text = "-"
        lblR1.Text = "-"
        lblS1.Text = "-"
        lblC11.Text = "-"
        lblC21.Text = "-"
        lblYIE1.Text = "-"


    End Sub

    ''' <summary>
    ''' Every trailing label moves to its value label's Left plus Width, so Left 10 and Width 40
    ''' gives 50.
    ''' </summary>
    Private Sub lblU1_TextChanged(sender As Object, e As EventArgs) Handles lblU1.TextChanged, lblR1.TextChanged, lblS1.TextChanged, lblC11.TextChanged, lblC21.TextChanged, lblYIE1.TextChanged
        Label66.Left = lblU1.Left + lblU1.Width
        Label28.Left = lblYIE1.Left + lblYIE1.Width
        Label67.Left = lblR1.Left + lblR1.Width
        Label65.Left = lblS1.Left + lblS1.Width
        Label29.Left = lblC11.Left + lblC11.Width
        Label30.Left = lblC21.Left + lblC21.Width
    End Sub
End Class
