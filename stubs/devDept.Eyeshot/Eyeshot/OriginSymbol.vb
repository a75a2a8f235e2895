' Stand-in for devDept.Eyeshot.OriginSymbol: the origin symbol of a viewport: kept, not drawn.
Imports System.Drawing

Namespace devDept.Eyeshot
    Public Class OriginSymbol
        Public Property Visible As Boolean = True
        Public Property Style As originSymbolStyleType

        Public Sub New()
        End Sub

        Public Sub New(size As Integer, style As originSymbolStyleType, labelColor As Color, ballColor As Color, arrowColorX As Color, arrowColorY As Color, labelOrigin As String, labelX As String, labelY As String, labelZ As String, visible As Boolean, font As Font, lighting As Boolean)
            Me.Visible = visible
            Me.Style = style
        End Sub
    End Class
End Namespace
