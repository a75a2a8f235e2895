' Stand-in for LibraryEvidenzia.SpotLight: one area of the window left undimmed (AreaSpot, or the area of the control or
' tool strip button it was made for), with the title and description written next to it.
Namespace LibraryEvidenzia
    Public Class SpotLight
        Public Property AreaSpot As System.Drawing.Rectangle
        Public Property Tag As Object
        Public Property Titolo As String
        Public Property Descrizione As String
        Public Property FontTitolo As System.Drawing.Font
        Public Property FontDescrizione As System.Drawing.Font
        Public Property LocationTitolo As System.Drawing.Point
        Public Property Skippable As Boolean = True
        Public Property Arrow As Boolean
        Public ReadOnly Property Controllo As System.Windows.Forms.Control

        Public Sub New()
        End Sub

        Public Sub New(controllo As System.Windows.Forms.Control)
            Me.Controllo = controllo
        End Sub

        ' named by 021 (frmConfronta_Scenario): a button of a tool strip, lit where it sits on its strip
        Private ReadOnly _elemento As System.Windows.Forms.ToolStripItem

        Public Sub New(elemento As System.Windows.Forms.ToolStripItem)
            _elemento = elemento
        End Sub

        ' The area on the layer: the control's or the tool strip button's, where one was given, else AreaSpot.
        Friend Function Area(layer As System.Windows.Forms.Control) As System.Drawing.Rectangle
            If _elemento IsNot Nothing AndAlso _elemento.Owner IsNot Nothing AndAlso _elemento.Owner.IsHandleCreated Then
                Return layer.RectangleToClient(_elemento.Owner.RectangleToScreen(_elemento.Bounds))
            End If
            If Controllo Is Nothing OrElse Not Controllo.IsHandleCreated Then Return AreaSpot
            Return layer.RectangleToClient(Controllo.RectangleToScreen(Controllo.ClientRectangle))
        End Function
    End Class
End Namespace
