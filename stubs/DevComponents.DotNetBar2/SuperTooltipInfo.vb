' Stand-in for DevComponents.DotNetBar.SuperTooltipInfo: the texts, images and colour of one super tooltip.
Namespace DevComponents.DotNetBar
    Public Class SuperTooltipInfo
        Public Property HeaderText As String = ""
        Public Property BodyText As String = ""
        Public Property FooterText As String = ""
        Public Property HeaderVisible As Boolean = True
        Public Property FooterVisible As Boolean = True
        Public Property BodyImage As System.Drawing.Image
        Public Property FooterImage As System.Drawing.Image
        Public Property Color As eTooltipColor

        Public Sub New()
        End Sub

        Public Sub New(headerText As String, footerText As String, bodyText As String, bodyImage As System.Drawing.Image, footerImage As System.Drawing.Image, color As eTooltipColor)
            Me.HeaderText = headerText
            Me.FooterText = footerText
            Me.BodyText = bodyText
            Me.BodyImage = bodyImage
            Me.FooterImage = footerImage
            Me.Color = color
        End Sub

        Public Property CustomSize As System.Drawing.Size

        Public Sub New(headerText As String, footerText As String, bodyText As String, bodyImage As System.Drawing.Image, footerImage As System.Drawing.Image, color As eTooltipColor, headerVisible As Boolean, footerVisible As Boolean, customSize As System.Drawing.Size)
            Me.New(headerText, footerText, bodyText, bodyImage, footerImage, color)
            Me.HeaderVisible = headerVisible
            Me.FooterVisible = footerVisible
            Me.CustomSize = customSize
        End Sub

        ' The plain text a Windows Forms tooltip shows: the visible header, body and footer, one to a line.
        Public Overrides Function ToString() As String
            Return String.Join(vbCrLf, {If(HeaderVisible, HeaderText, ""), BodyText, If(FooterVisible, FooterText, "")}.Where(Function(s) Not String.IsNullOrEmpty(s)))
        End Function
    End Class
End Namespace
