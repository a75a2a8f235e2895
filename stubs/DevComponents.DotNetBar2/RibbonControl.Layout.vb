' Stand-in for DevComponents.DotNetBar.RibbonControl (continued): RecalcLayout, which lays the ribbon out again; the ribbon
' grows beyond the height the program gives it when the shown panel's rows of bars need it, and goes back to it after.
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonControl
        Public Sub RecalcLayout()
            PerformLayout()
        End Sub

        ' the panel shown last: the one whose rows the height follows
        Friend Property PannelloMostrato As RibbonPanel
        Private altezzaPropria As Integer = -1
        Private altezzaVoluta As Integer = -1
        Private impostando As Boolean

        Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As System.Windows.Forms.BoundsSpecified)
            If Not impostando AndAlso (specified And System.Windows.Forms.BoundsSpecified.Height) <> 0 Then
                altezzaPropria = height
                altezzaVoluta = -1
            End If
            MyBase.SetBoundsCore(x, y, width, height, specified)
        End Sub

        ' the space under the strip at the ribbon's own height
        Friend Function SpazioPannello() As Integer
            If altezzaPropria < 0 Then altezzaPropria = Height
            Return altezzaPropria - (Height - ClientSize.Height) - Padding.Vertical - strip.Height
        End Function

        ' the panel under the strip is made as high as the shown panel's rows need (0: the ribbon's own height); the
        ' height asked is kept, as the window takes it later
        Friend Sub AltezzaPerPannello(necessaria As Integer)
            Dim spazio = SpazioPannello()
            Dim voluta = altezzaPropria + Math.Max(0, necessaria - spazio)
            If voluta = altezzaVoluta OrElse (altezzaVoluta < 0 AndAlso voluta = Height) Then Return
            altezzaVoluta = voluta
            impostando = True
            Height = voluta
            impostando = False
        End Sub
    End Class
End Namespace
