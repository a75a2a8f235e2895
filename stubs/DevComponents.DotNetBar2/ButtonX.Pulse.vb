' Stand-in for DevComponents.DotNetBar.ButtonX (continued): Pulse, which draws the eye to the button by blinking
' it a number of times (here its back colour flips on a timer), at PulseSpeed.
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonX
        Public Property PulseSpeed As Integer = 6

        Public Sub Pulse(ByVal volte As Integer)
            Dim restanti As Integer = Math.Max(0, volte) * 2
            If restanti = 0 Then Return
            Dim originale = BackColor
            Dim t As New System.Windows.Forms.Timer With {.Interval = Math.Max(20, 600 \ Math.Max(1, PulseSpeed))}
            AddHandler t.Tick, Sub()
                                   restanti -= 1
                                   BackColor = If(restanti Mod 2 = 1, System.Drawing.SystemColors.Highlight, originale)
                                   If restanti <= 0 Then
                                       BackColor = originale
                                       t.Dispose()
                                   End If
                               End Sub
            t.Start()
        End Sub
    End Class
End Namespace
