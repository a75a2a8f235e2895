''' <summary>
''' Wraps the lblTitolo label so callers read and write its text as Titolo.
''' </summary>
Public Class ctrRisultati_Titolo

    Public Property Titolo As String
        Get
            Return Me.lblTitolo.Text
        End Get
        Set(ByVal value As String)
            Me.lblTitolo.Text = value
        End Set
    End Property

End Class
