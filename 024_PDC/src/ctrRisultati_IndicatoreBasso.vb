' A user control that shows a title, a value and its unit, keeps the value centred below Line5
' with the unit beside it, and shows one of two labels as a yes/no mark.
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar

Public Class ctrRisultati_IndicatoreBasso

    Public Property Titolo As String
        Get
            Return lblTitolo.Text
        End Get
        Set(value As String)
            lblTitolo.Text = value
            Sistema()
        End Set
    End Property
    Public Property Valore As String
        Get
            Return lblValore.Text
        End Get
        Set(value As String)
            lblValore.Text = value
            Sistema()
        End Set
    End Property
    Public Property UM As String
        Get
            Return lblUM.Text
        End Get
        Set(value As String)
            lblUM.Text = value
            Sistema()
        End Set
    End Property

    Public Sub EsponiVoto(valore As Boolean)
        ' After any call exactly one of the two labels is visible: True shows LabelX1, False shows
        ' LabelX2.
        If valore Then
            LabelX1.Visible = True
            LabelX2.Visible = False
        Else
            LabelX2.Visible = True
            LabelX1.Visible = False
        End If
    End Sub

    Private Sub lblValore_TextChanged(sender As Object, e As EventArgs) Handles lblValore.TextChanged, lblUM.TextChanged
        Sistema()
    End Sub

    Private Sub Sistema()
        ' If a layout step fails, the later steps still run.
        On Error Resume Next
        ' Centres the value between Line5 and the bottom edge: with Height 100, Line5.Top 40 and a
        ' value height of 20, Top = 40 + (30 - 10) = 60.
        lblValore.Top = Line5.Top + ((Me.Height - Line5.Top) / 2 - lblValore.Height / 2)
        lblUM.Left = lblValore.Left + lblValore.Width
        ' Bottom-aligns the unit with the value.
        lblUM.Top = lblValore.Top + lblValore.Height - lblUM.Height
        ' Both labels get the same 3-pixel right margin.
        LabelX1.Left = Me.Width - LabelX1.Width - 3
        LabelX2.Left = Me.Width - LabelX2.Width - 3
    End Sub


    ''' <summary>
    ''' Every position depends on Height or Width, so layout is redone after a resize.
    ''' </summary>
    Private Sub ctrRisultati_Indicatore_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Sistema()
    End Sub
End Class
