' Stand-in for DevComponents.DotNetBar.SuperTooltip: a component that keeps a SuperTooltipInfo per control or item and shows it (header, body, footer) as a Windows Forms tooltip on controls.
Namespace DevComponents.DotNetBar
    Public Class SuperTooltip
        Inherits System.ComponentModel.Component

        Private ReadOnly tip As New System.Windows.Forms.ToolTip()
        Private ReadOnly infos As New Dictionary(Of Object, SuperTooltipInfo)

        Public Event BeforeTooltipDisplay As EventHandler(Of SuperTooltipEventArgs)

        Public Property DefaultFont As System.Drawing.Font
        Public Property DefaultTooltipSettings As New SuperTooltipInfo
        Public Property LicenseKey As String
        Public Property MinimumTooltipSize As System.Drawing.Size
        Public Property ShowTooltipImmediately As Boolean
        Public Property PositionBelowControl As Boolean
        Public Property CheckOnScreenPosition As Boolean
        Public Property CheckTooltipPosition As Boolean
        Public Property AntiAlias As Boolean
        Public Property TooltipDuration As Integer
        Public Property MaximumWidth As Integer

        ' Every item's tooltip, whichever component keeps it: the bars that show an item without text and with a blank image
        ' caption it with its tooltip's header (see BaseItem.Didascalia).
        Friend Shared ReadOnly DiOgniElemento As New System.Runtime.CompilerServices.ConditionalWeakTable(Of Object, SuperTooltipInfo)

        Public Sub SetSuperTooltip(owner As Object, info As SuperTooltipInfo)
            infos(owner) = info
            DiOgniElemento.Remove(owner)
            If info IsNot Nothing Then DiOgniElemento.Add(owner, info)
            Dim c = TryCast(owner, System.Windows.Forms.Control)
            If c IsNot Nothing Then tip.SetToolTip(c, If(info Is Nothing, Nothing, info.ToString()))
        End Sub

        Public Function GetSuperTooltip(owner As Object) As SuperTooltipInfo
            Dim info As SuperTooltipInfo = Nothing
            infos.TryGetValue(owner, info)
            Return info
        End Function

        ' Shows the tooltip of a control at once, after BeforeTooltipDisplay may move or cancel it.
        Public Sub ShowTooltip(owner As Object)
            Dim info = GetSuperTooltip(owner)
            Dim c = TryCast(owner, System.Windows.Forms.Control)
            If info Is Nothing OrElse c Is Nothing Then Return
            Dim e As New SuperTooltipEventArgs With {.Source = owner, .TooltipInfo = info, .Location = c.PointToScreen(New System.Drawing.Point(0, c.Height))}
            RaiseEvent BeforeTooltipDisplay(Me, e)
            If Not e.Cancel Then tip.Show(info.ToString(), c, c.PointToClient(e.Location)) : shownOn = c
        End Sub

        Private shownOn As System.Windows.Forms.Control

        Public Sub HideTooltip()
            If shownOn IsNot Nothing Then tip.Hide(shownOn)
            shownOn = Nothing
        End Sub

        ' The tooltips kept, by control or item.
        Public ReadOnly Property SuperTooltipInfoTable As System.Collections.IDictionary
            Get
                Return infos
            End Get
        End Property
    End Class
End Namespace
