''' <summary>
''' Edits one storage tank of the archive (Elementi.Bollitore): a new one, the one set by
''' idAccumulo, or a copy made by Duplica. OK writes it to the archive database.
''' </summary>
Public Class frmNuovoAccumulo
    Inherits RensaTra.LogicalForm

    Private pBollitore As New Elementi.Bollitore
    Private griglia As New PropertyGrid With {.Dock = DockStyle.Fill}
    Private WithEvents btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Accumulo"
        Size = New Size(420, 480)
        Controls.Add(griglia)
        Controls.Add(btnOK)
        griglia.SelectedObject = pBollitore
    End Sub

    Public Property idAccumulo As Integer
        Get
            Return pBollitore.ID
        End Get
        Set(value As Integer)
            pBollitore.RetrieveFromDb(value)
            griglia.Refresh()
        End Set
    End Property

    ''' <summary>Opens the tank idB as a new record: OK saves a copy.</summary>
    Public Sub Duplica(ByVal idB As Integer)
        idAccumulo = idB
        pBollitore.ID = 0
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If pBollitore.WriteOnDB() Then DialogResult = DialogResult.OK
    End Sub

End Class
