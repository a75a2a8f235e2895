''' <summary>
''' Shows a title label kept horizontally centred. Setting Titolo or resizing the control recomputes
''' the label's Left, and SpegniSopra hides Line2.
''' </summary>
Public Class ctrRisultati_Titolo
    Public Property Titolo As String
        Get
            Return lblTitolo.Text
        End Get
        Set(ByVal Value As String)
            lblTitolo.Text = Value
            Sistema()
        End Set
    End Property
    Private Sub ctrRisultati_Titolo_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Sistema()
    End Sub
    Private Sub Sistema()
        On Error Resume Next
        ' For example, a control 200 wide with an 80-wide label gives Left 60; a label wider than
        ' the control gets a negative Left.
        lblTitolo.Left = CInt((Me.Width - lblTitolo.Width) / 2)
    End Sub
    Public Sub SpegniSopra()
        Line2.Visible = False
    End Sub
End Class
