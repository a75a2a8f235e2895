''' <summary>
''' Holds fixed colors as shared read-only properties. Each is set once from opaque RGB values via
''' Color.FromArgb, and callers such as the toolbar renderer read them.
''' </summary>
Public Class CostantiColori
    Public Shared ReadOnly Property NERO_CHIARO As Color = Color.FromArgb(25, 25, 25)
    Public Shared ReadOnly Property NERO_INTERFACCIA_CHIARO As Color = Color.FromArgb(45, 45, 48)
    Public Shared ReadOnly Property GRIGIO_CHIARISSIMO As Color = Color.FromArgb(240, 240, 240)
    Public Shared ReadOnly Property GRIGIO_230 As Color = Color.FromArgb(230, 230, 230)
    Public Shared ReadOnly Property GRIGIO_CHIARO As Color = Color.FromArgb(220, 220, 220)
    Public Shared ReadOnly Property GRIGIO_MEDIO As Color = Color.FromArgb(192, 192, 192)
    Public Shared ReadOnly Property GRIGIO_SCURO As Color = Color.FromArgb(150, 150, 150)
    ''' <summary>
    ''' Same RGB value as GRIGIO_SCURO, kept as a separate property.
    ''' </summary>
    Public Shared ReadOnly Property MOUSE_OVER_TESTO As Color = Color.FromArgb(150, 150, 150)
    Public Shared ReadOnly Property VERDE_CHIARISSIMO As Color = Color.FromArgb(237, 242, 235)
    Public Shared ReadOnly Property VERDE_CHIARO As Color = Color.FromArgb(198, 219, 200)
    ''' <summary>
    ''' Every component is higher than in VERDE_CHIARO. In the renderer, pressed and checked fills
    ''' therefore come out brighter than selected ones.
    ''' </summary>
    Public Shared ReadOnly Property VERDE_SCURO As Color = Color.FromArgb(219, 232, 219)
    Public Shared ReadOnly Property VERDE_BRILLANTE As Color = Color.FromArgb(146, 187, 142)

    ' named by 021's window dialog (the drop shadow of its panels)
    Public Shared ReadOnly Property GRIGIO_206 As Color = Color.FromArgb(206, 206, 206)
End Class
