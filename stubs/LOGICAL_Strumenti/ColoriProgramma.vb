' Stand-in for LOGICAL_Strumenti.clGlobal.Colori (the object it gives): the colours of the maker's interface that the programs paint with.
Public NotInheritable Class ColoriProgramma
    Public ReadOnly Property BIANCO As Color = Color.White
    Public ReadOnly Property BIANCO_FUMO As Color = Color.WhiteSmoke
    Public ReadOnly Property BACKGROUND As Color = Color.FromArgb(240, 240, 240)
    Public ReadOnly Property BORDER As Color = Color.FromArgb(192, 192, 192)
    Public ReadOnly Property Programma_SCURISSIMO As Color = Color.FromArgb(45, 45, 48)
    Public ReadOnly Property PenBorder As New Pen(Color.FromArgb(192, 192, 192))
End Class
