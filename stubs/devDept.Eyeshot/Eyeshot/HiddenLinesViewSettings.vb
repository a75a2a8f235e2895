' Stand-in for devDept.Eyeshot.HiddenLinesViewSettings: what a hidden-lines print takes: the viewport, the model, the
' tolerance and the pens of silhouettes, edges and wires.
Imports System.Drawing

Namespace devDept.Eyeshot
    Public Class HiddenLinesViewSettings
        Public ReadOnly Property Viewport As Viewport
        Public ReadOnly Property Model As Environment
        Public ReadOnly Property Tolerance As Double
        Public ReadOnly Property PenSilhouette As Pen
        Public ReadOnly Property PenEdge As Pen
        Public ReadOnly Property PenWire As Pen

        Public Sub New(viewport As Viewport, model As Environment, tolerance As Double, flat As Boolean, penSilhouette As Pen, penEdge As Pen, penWire As Pen, keepEntityColor As Boolean)
            Me.Viewport = viewport
            Me.Model = model
            Me.Tolerance = tolerance
            Me.PenSilhouette = penSilhouette
            Me.PenEdge = penEdge
            Me.PenWire = penWire
        End Sub
    End Class
End Namespace
