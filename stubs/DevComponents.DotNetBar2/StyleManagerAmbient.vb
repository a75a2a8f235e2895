' Stand-in for DevComponents.DotNetBar.StyleManagerAmbient: remembers per control which ambient settings it takes (no global style here).
Namespace DevComponents.DotNetBar
    Public Class StyleManagerAmbient
        Inherits System.ComponentModel.Component

        Private ReadOnly _settings As New Dictionary(Of System.Windows.Forms.Control, eAmbientSettings)

        Public Sub New()
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            container?.Add(Me)
        End Sub

        Public Sub SetEnableAmbientSettings(control As System.Windows.Forms.Control, settings As eAmbientSettings)
            _settings(control) = settings
        End Sub

        Public Function GetEnableAmbientSettings(control As System.Windows.Forms.Control) As eAmbientSettings
            Dim s As eAmbientSettings
            Return If(_settings.TryGetValue(control, s), s, eAmbientSettings.All)
        End Function
    End Class
End Namespace
