''' <summary>
''' The heading of one section of the bill-of-quantities questionnaire (ctrDomandeComputo puts one above each section's
''' questions): the section's code in bold, its description beside it.
''' </summary>
Public Class ctrSeparatoreComputo
    Inherits UserControl

    Private ReadOnly lblTitolo As New Label With {.Dock = DockStyle.Left, .AutoSize = True, .TextAlign = ContentAlignment.MiddleLeft, .Padding = New Padding(3, 0, 6, 0)}
    Private ReadOnly lblDescrizione As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}

    Public Sub New()
        Me.Height = 26
        Me.BackColor = Color.WhiteSmoke
        lblTitolo.Font = New Font(Me.Font, FontStyle.Bold)
        Me.Controls.Add(lblDescrizione)
        Me.Controls.Add(lblTitolo)
    End Sub

    Public Property Titolo As String
        Get
            Return lblTitolo.Text
        End Get
        Set(value As String)
            lblTitolo.Text = value
        End Set
    End Property

    Public Property Descrizione As String
        Get
            Return lblDescrizione.Text
        End Get
        Set(value As String)
            lblDescrizione.Text = value
        End Set
    End Property
End Class
