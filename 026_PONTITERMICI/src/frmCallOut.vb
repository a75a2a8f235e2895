' The callout dialog: the callout's text and font height in the grid, and "Solo testo" (a text without leader).
Public Class frmCallOut
    Inherits frmProprieta

    Friend WithEvents CheckBoxX1 As New DevComponents.DotNetBar.Controls.CheckBoxX With {.Text = "Solo testo", .Dock = DockStyle.Top, .Height = 26}

    Public Sub New()
        Text = "Etichetta"
        Controls.Add(CheckBoxX1)
        CheckBoxX1.BringToFront()
        Griglia.BringToFront()
    End Sub

    Public Property CallOut As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CallOut
        Get
            Return CType(Elemento, TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CallOut)
        End Get
        Set(value As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CallOut)
            Elemento = value
            If value IsNot Nothing Then CheckBoxX1.Checked = value.SoloTesto
        End Set
    End Property

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If CallOut IsNot Nothing Then CallOut.SoloTesto = CheckBoxX1.Checked
    End Sub
End Class
