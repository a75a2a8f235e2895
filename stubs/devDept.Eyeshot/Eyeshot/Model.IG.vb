' Stand-in for devDept.Eyeshot.Model (continued): runs a work unit (a file writer) at once; keeps its display modes, lights and section planes as set.
Namespace devDept.Eyeshot
    Partial Public Class Model
        Public ReadOnly Property Shaded As New DisplayModeSettings()
        Public Property Rendered As New DisplayModeSettings()
        Public ReadOnly Property Light1 As New devDept.Graphics.LightSettings()
        Public ReadOnly Property Light2 As New devDept.Graphics.LightSettings()
        Public ReadOnly Property Light3 As New devDept.Graphics.LightSettings()
        Public ReadOnly Property Light4 As New devDept.Graphics.LightSettings()
        Public ReadOnly Property Light5 As New devDept.Graphics.LightSettings()
        Public ReadOnly Property ClippingPlane1 As New ClippingPlane()
        Public ReadOnly Property ClippingPlane2 As New ClippingPlane()
        Public ReadOnly Property ClippingPlane3 As New ClippingPlane()
        Public ReadOnly Property ClippingPlane4 As New ClippingPlane()
        Public ReadOnly Property ClippingPlane5 As New ClippingPlane()
        Public ReadOnly Property ClippingPlane6 As New ClippingPlane()

        Public Sub StartWork(work As WorkUnit)
            work.Run()
            LavoroFinito(work)
        End Sub
    End Class
End Namespace
