''' <summary>
''' Shows a project as a name label and a picture button. The title and image properties read and
''' write those two controls directly, so no separate copy is kept. A click on either the button or
''' the label raises ClickProgetto with this control as sender, not the inner control. Swapping the
''' button keeps its place in the parent's control order. The symbol methods only set or clear the
''' glyph on whichever button is current.
''' </summary>
Public Class ctrProgetto
    
    Public Event ClickProgetto(sender As Object, e As EventArgs)

    Public Property Titolo As String
        Get
            Return lblNome.Text
        End Get
        Set(value As String)
            lblNome.Text = value
        End Set
    End Property

    Public Property Immagine As Image
        Get
            Return btnPulsante.Image
        End Get
        Set(value As Image)
            btnPulsante.Image = value
        End Set
    End Property

    Public Property ControlloPrincipale As DevComponents.DotNetBar.ButtonX
        Get
            Return Me.btnPulsante
        End Get
        Set(value As DevComponents.DotNetBar.ButtonX)
            ' The new button takes the old one's place, so it shows and raises ClickProgetto.
            Dim contenitore As Control = btnPulsante.Parent
            If contenitore IsNot Nothing AndAlso value IsNot Nothing AndAlso value IsNot btnPulsante Then
                contenitore.Controls.Add(value)
                contenitore.Controls.SetChildIndex(value, contenitore.Controls.GetChildIndex(btnPulsante))
                contenitore.Controls.Remove(btnPulsante)
            End If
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
        RaiseEvent ClickProgetto(Me, New EventArgs)
    End Sub


End Class
