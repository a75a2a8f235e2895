''' <summary>
''' Header bar that keeps its title label horizontally centred when the text changes, the control
''' resizes, or New_Load is called. Clicking the panel, the title or the button swaps the button's
''' symbol between two values and raises Toggle for the host to react to.
''' </summary>
Public Class ctrRisultati_Header
    Public Event Toggle(sender As Object, e As EventArgs)
    Public Property Titolo As String
        Get
            Return lblTitolo.Text
        End Get
        Set(value As String)
            lblTitolo.Text = value
        End Set
    End Property

    Private Sub lblTitolo_TextChanged(sender As Object, e As EventArgs) Handles lblTitolo.TextChanged
        Call CentraScritta()
    End Sub

    Public Sub New_Load()
        Call CentraScritta()
    End Sub

    Private Sub CentraScritta()
        On Error Resume Next
        ' For example, a width of 300 and a label width of 100 give Left = 100.
        lblTitolo.Left = (Me.Width - lblTitolo.Width) / 2
    End Sub

    Private Sub LabelX1_Click(sender As Object, e As EventArgs) Handles PanelTitolo.Click, btnChiudi.Click, lblTitolo.Click
        On Error Resume Next
        ' Any symbol other than "58830" is set to "58830".
        If btnChiudi.Symbol = "58830" Then
            btnChiudi.Symbol = "58831"
        Else
            btnChiudi.Symbol = "58830"
        End If
        RaiseEvent Toggle(Me, New EventArgs)
    End Sub

    Private Sub ctrRisultati_Header_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Call CentraScritta()
    End Sub

End Class
