Imports PDC.ProgettoPDC

''' <summary>
''' The project summary that frmMAIN opens with Ctrl on the photo button: address, use, areas and each room with its
''' floor area, volume and peak loads.
''' </summary>
Public Class frmRiepilogo
    Inherits Form

    Sub New()
        Text = "Riepilogo"
        Size = New Size(600, 500)
        StartPosition = FormStartPosition.CenterParent
        Dim t As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Font = New Font("Consolas", 9)}
        Controls.Add(t)
        Dim p = frmMAIN.ilProgetto
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(p.Comune & " - " & p.Indirizzo & " " & p.civico)
        sb.AppendLine("Uso: " & p.Uso & "   Superficie: " & p.Sup.ToString("N2") & " m²   Volume: " & p.Vol.ToString("N2") & " m³")
        sb.AppendLine()
        For Each l As clLocale In p.locali
            sb.AppendLine(String.Format("{0,-30} S={1,8:N2} m²  V={2,8:N2} m³  Hmax={3,10:N0} W  Cmax={4,10:N0} W", l.nome, l.S, l.V, l.maxh, l.maxc))
        Next
        t.Text = sb.ToString()
    End Sub
End Class
