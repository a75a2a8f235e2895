Imports System.Drawing

Public Class CostantiColori
    Public Shared Function interPolateColor(firstcolor As Color, secondcolor As Color, alpha As Double, semitrasp As Single) As Color
        On Error Resume Next
        Dim firstValue As Double
        Dim secondValue As Double
        Dim THIRDValue As Double
        Dim rgbColor As Color
        firstValue = (1 - alpha) * Convert.ToInt32(firstcolor.R) + alpha * Convert.ToInt32(secondcolor.R)
        secondValue = (1 - alpha) * Convert.ToInt32(firstcolor.B) + alpha * Convert.ToInt32(secondcolor.B)
        THIRDValue = (1 - alpha) * Convert.ToInt32(firstcolor.G) + alpha * Convert.ToInt32(secondcolor.G)
        If firstValue < 0 OrElse firstValue > 255 OrElse THIRDValue < 0 OrElse THIRDValue > 255 OrElse secondValue < 0 OrElse _
         secondValue > 255 Then
            firstValue = 0
            THIRDValue = 0
            secondValue = 0
            rgbColor = Color.FromArgb(CInt(semitrasp), CInt(Convert.ToByte(firstValue)), CInt(Convert.ToByte(THIRDValue)), CInt(Convert.ToByte(secondValue)))
        Else
            rgbColor = Color.FromArgb(CInt(semitrasp), CInt(Convert.ToByte(firstValue)), CInt(Convert.ToByte(THIRDValue)), CInt(Convert.ToByte(secondValue)))
        End If
        Return rgbColor
    End Function

    Public Shared Function ColorToHEX(c As Color) As String
        Return String.Format("#{0}", c.ToArgb().ToString("X8").Substring(2))
    End Function

    Public Shared ReadOnly Property NERO_CHIARO As Color = Color.FromArgb(29, 29, 29)

    Public Shared ReadOnly Property NERO_INTERFACCIA As Color = Color.FromArgb(57, 57, 57)

    Public Shared ReadOnly Property NERO_TESTO As Color = Color.FromArgb(53, 53, 53)

    Public Shared ReadOnly Property NERO_INTERFACCIA_CHIARO As Color = Color.FromArgb(70, 70, 70)         '#464646

    Public Shared ReadOnly Property NERO_MOUSEOVER As Color = Color.FromArgb(95, 95, 95)

    Public Shared ReadOnly Property GRIGIO_CHIARISSIMO As Color = Color.FromArgb(240, 240, 240)

    Public Shared ReadOnly Property GRIGIO_CHIARISSIMO2 As Color = Color.FromArgb(227, 220, 220)


    Public Shared ReadOnly Property GRIGIO_230 As Color = Color.FromArgb(230, 230, 230)

    Public Shared ReadOnly Property GRIGIO_206 As Color = Color.FromArgb(206, 206, 206)


    Public Shared ReadOnly Property GRIGIO_215 As Color = Color.FromArgb(215, 215, 215)

    Public Shared ReadOnly Property GRIGIO_CHIARO As Color = Color.FromArgb(220, 220, 220)

    Public Shared ReadOnly Property GRIGIO_MEDIO As Color = Color.FromArgb(192, 192, 192)

    Public Shared ReadOnly Property GRIGIO_SCURO As Color = Color.FromArgb(150, 150, 150)

    Public Shared ReadOnly Property MOUSE_OVER_TESTO As Color = Color.FromArgb(150, 150, 150)

    Public Shared ReadOnly Property GRIGIO_F2F5F8 As Color = Color.FromArgb(242, 245, 248)

    Public Shared ReadOnly Property GRIGIO_SHADOW As Color = Color.FromArgb(82, 207, 210, 212)

    Public Shared ReadOnly Property VERDE_CHIARISSIMO As Color = Color.FromArgb(237, 242, 235)
    Public Shared ReadOnly Property VERDE_CHIARO As Color = Color.FromArgb(198, 219, 200)

    Public Shared ReadOnly Property VERDE_SCURO As Color = Color.FromArgb(219, 232, 219)

    Public Shared ReadOnly Property VERDE_BRILLANTE As Color = Color.FromArgb(146, 187, 142)
    Public Shared ReadOnly Property VERDE_BRILLANTE_TITOLI_EXPANDABLE As Color = Color.FromArgb(73, 163, 73)

    Public Shared ReadOnly Property VERDE_91CD87 As Color = Color.FromArgb(145, 205, 135)

    Public Shared ReadOnly Property VERDE_09A61C As Color = Color.FromArgb(9, 166, 28)

    Public Shared ReadOnly Property VERDE_7ED53A As Color = Color.FromArgb(126, 213, 58)

    Public Shared ReadOnly Property VERDE_D2EAD2 As Color = Color.FromArgb(210, 234, 210)

    Public Shared ReadOnly Property VERDE_GAIA As Color = Color.FromArgb(122, 194, 60)

    Public Shared ReadOnly Property NERO80 As Color = Color.FromArgb(80, 80, 80)

    Public Shared ReadOnly Property BLU_SCURO As Color = Color.FromArgb(1, 152, 205)

    Public Shared ReadOnly Property BLU_CHIARO As Color = Color.FromArgb(1, 191, 254)

End Class
