' Mirror image of ButtonHoCapito: a white button with green text and a green border. When the
' pointer is over it, the fill turns green and the text turns white, and both revert when the
' pointer leaves.
Imports TERMOLOG.Strumenti

Namespace LogicalTool.gAIa
Public Class ButtonTutor
    Inherits Button

    Public Sub New()
        Size = New Size(154, 28)
    End Sub

    Private Sub ButtonHoCapito_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        Me.Cursor = Cursors.Hand
        Text = "Chiedi all'esperto"
        Font = clFont.FontBold(12, False)

        FlatStyle = FlatStyle.Flat
        UseVisualStyleBackColor = False
        BackColor = Color.White
        ForeColor = CostantiColori.VERDE_GAIA
        FlatAppearance.MouseOverBackColor = CostantiColori.VERDE_GAIA
        ' Pressing keeps the green hover fill instead of showing a separate pressed color.
        FlatAppearance.MouseDownBackColor = FlatAppearance.MouseOverBackColor
        FlatAppearance.BorderSize = 2
        FlatAppearance.BorderColor = CostantiColori.VERDE_GAIA
    End Sub

    Protected Overrides Sub OnMouseEnter(eventargs As EventArgs)
        MyBase.OnMouseEnter(eventargs)
        ' White text here because the hover fill is green; OnMouseLeave restores green on the
        ' white fill.
        ForeColor = Color.White
    End Sub
    Protected Overrides Sub OnMouseLeave(eventargs As EventArgs)
        MyBase.OnMouseLeave(eventargs)
        ForeColor = CostantiColori.VERDE_GAIA
    End Sub
End Class
End Namespace
