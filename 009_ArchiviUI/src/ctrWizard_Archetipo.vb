''' <summary>
''' The opaque-structure wizard's tile: the plant wizard's archetype tile (title, picture, check) with a
''' subtitle line under the title.
''' </summary>
Public Class ctrWizard_Archetipo
    Inherits ctrWizardImpianti_Archetipo

    Private ReadOnly lblSottoTitolo As New Label With {.Dock = DockStyle.Bottom, .AutoSize = False, .Height = 18}

    Public Sub New()
        MyBase.New()
        Me.Controls.Add(lblSottoTitolo)
    End Sub

    Public Property SottoTitolo As String
        Get
            Return lblSottoTitolo.Text
        End Get
        Set(value As String)
            lblSottoTitolo.Text = value
        End Set
    End Property

    ''' <summary>As a click on the tile: its button is pressed, which switches the tile and tells Checked_Changed.</summary>
    Public Sub RaiseClick()
        InvokeOnClick(ButtonX1, EventArgs.Empty)
    End Sub
End Class
