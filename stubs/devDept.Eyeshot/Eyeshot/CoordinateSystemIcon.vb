' Stand-in for devDept.Eyeshot.CoordinateSystemIcon: the axes icon of a viewport: kept, not drawn.
Imports System.Drawing

Namespace devDept.Eyeshot
    Public Class CoordinateSystemIcon
        Public Property Visible As Boolean = True
        Public Property Position As coordinateSystemPositionType

        Public Sub New()
        End Sub

        Public Sub New(labelColor As Color, arrowColorX As Color, arrowColorY As Color, arrowColorZ As Color, labelOrigin As String, labelX As String, labelY As String, labelZ As String, visible As Boolean, position As coordinateSystemPositionType, size As Integer, lighting As Boolean)
            Me.Visible = visible
            Me.Position = position
        End Sub
    End Class
End Namespace
