' Flat button with a green fill and white text. Its colors, text and font are set once the window
' handle exists. Hovering turns the fill white and the text green, so the label stays readable.
Imports TERMOLOG.Strumenti

Namespace LogicalTool.gAIa
Public Class ButtonHoCapito
    Inherits Button

    Public Sub New()
        Size = New Size(154, 28)
    End Sub

    Private Sub ButtonHoCapito_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        Me.Cursor = Cursors.Hand
        Text = "Ho capito!"
        Font = clFont.FontBold(12, False)

        FlatStyle = FlatStyle.Flat
        UseVisualStyleBackColor = False
        BackColor = CostantiColori.VERDE_GAIA
        ForeColor = Color.White
        FlatAppearance.MouseOverBackColor = Color.White
        ' Pressing keeps the hover color, so a click shows no extra color change.
        FlatAppearance.MouseDownBackColor = FlatAppearance.MouseOverBackColor
        FlatAppearance.BorderSize = 2
        FlatAppearance.BorderColor = CostantiColori.VERDE_GAIA
    End Sub

    Protected Overrides Sub OnMouseEnter(eventargs As EventArgs)
        MyBase.OnMouseEnter(eventargs)
        ' The hover fill is white, so the text switches to green to stay visible.
        ForeColor = CostantiColori.VERDE_GAIA
    End Sub
    Protected Overrides Sub OnMouseLeave(eventargs As EventArgs)
        MyBase.OnMouseLeave(eventargs)
        ForeColor = Color.White
    End Sub
End Class
End Namespace
