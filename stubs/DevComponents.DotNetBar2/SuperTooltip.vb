' Stand-in for DevComponents.DotNetBar.SuperTooltip: a component that shows a SuperTooltipInfo (header, body, footer) as a tooltip on controls.
Namespace DevComponents.DotNetBar
    Public Class SuperTooltip
        Inherits System.ComponentModel.Component

        Private ReadOnly tip As New System.Windows.Forms.ToolTip()
        Private ReadOnly infos As New Dictionary(Of Object, SuperTooltipInfo)

        Public Property DefaultFont As System.Drawing.Font
        Public Property LicenseKey As String
        Public Property MinimumTooltipSize As System.Drawing.Size
        Public Property DelayTooltipHideDuration As Integer

        Public Sub SetSuperTooltip(owner As Object, info As SuperTooltipInfo)
            infos(owner) = info
            Dim c = TryCast(owner, System.Windows.Forms.Control)
            If c IsNot Nothing Then tip.SetToolTip(c, If(info Is Nothing, Nothing, info.ToString()))
        End Sub

        Public Function GetSuperTooltip(owner As Object) As SuperTooltipInfo
            Dim info As SuperTooltipInfo = Nothing
            infos.TryGetValue(owner, info)
            Return info
        End Function
    End Class
End Namespace
