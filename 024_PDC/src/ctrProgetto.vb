''' <summary>
''' Shows a project as a title label plus an image button, and turns a click on either into one
''' ClickProgetto event. The button can be swapped for another ButtonX at run time.
''' </summary>
Public Class ctrProgetto
    Public Event ClickProgetto(ByVal sender As Object, ByVal e As EventArgs)

    Public Property Titolo() As String
        Get
            Return lblNome.Text
        End Get
        Set(value As String)
            lblNome.Text = value
        End Set
    End Property

    Public Property Immagine() As Image
        Get
            Return btnPulsante.Image
        End Get
        Set(value As Image)
            ' The image's fixed drawing size is set from the button's size at the moment the image
            ' is assigned.
            btnPulsante.ImageFixedSize = btnPulsante.Size
            btnPulsante.Image = value
        End Set
    End Property

    Public Property ControlloPrincipale() As DevComponents.DotNetBar.ButtonX
        Get
            Return btnPulsante
        End Get
        Set(value As DevComponents.DotNetBar.ButtonX)
            ' The new button takes the old one's place, so it docks as the old one did.
            Dim contenitore As Control = btnPulsante.Parent
            ' If the old button has no parent, only the field is replaced and nothing is added to
            ' any Controls collection.
            If contenitore IsNot Nothing AndAlso value IsNot Nothing AndAlso value IsNot btnPulsante Then
                contenitore.Controls.Add(value)
                contenitore.Controls.SetChildIndex(value, contenitore.Controls.GetChildIndex(btnPulsante))
                contenitore.Controls.Remove(btnPulsante)
            End If
            ' Because btnPulsante is WithEvents, this assignment moves the Click handler from the
            ' old button to the new one.
            btnPulsante = value
        End Set
    End Property
    Public Sub AnnullaSimbolo()
        btnPulsante.Symbol = ""
    End Sub
    Public Sub SimboloNuovo()
        btnPulsante.Symbol = ChrW(&HF016)
    End Sub

    Private Sub btnPulsante_Click(sender As Object, e As EventArgs) Handles btnPulsante.Click, lblNome.Click
        ' Sender is always this control, whether the button or the label was clicked.
        RaiseEvent ClickProgetto(Me, New EventArgs)
    End Sub

End Class
