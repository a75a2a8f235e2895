' Stand-in for LOGICAL_Strumenti.clGlobal.Immagini (the object it gives): the maker's icons, here blank placeholders of the size asked for.
Public NotInheritable Class ImmaginiProgramma
    Private Function Vuota(dimensione As Renderer.Dimensioni) As Image
        Dim lato As Integer = If(dimensione = Renderer.Dimensioni.Medie, 24, 16)
        Return New Bitmap(lato, lato)
    End Function
    Public Function Menu_NUOVO(Optional dimensione As Renderer.Dimensioni = Renderer.Dimensioni.dim16x16) As Image
        Return Vuota(dimensione)
    End Function
    Public Function Menu_AGGIUNGI(Optional dimensione As Renderer.Dimensioni = Renderer.Dimensioni.dim16x16) As Image
        Return Vuota(dimensione)
    End Function
    Public Function Menu_AZIENDA(Optional dimensione As Renderer.Dimensioni = Renderer.Dimensioni.dim16x16) As Image
        Return Vuota(dimensione)
    End Function
    Public Function Menu_DUPLICA(Optional dimensione As Renderer.Dimensioni = Renderer.Dimensioni.dim16x16) As Image
        Return Vuota(dimensione)
    End Function
    Public Function Menu_ELIMINA(Optional dimensione As Renderer.Dimensioni = Renderer.Dimensioni.dim16x16) As Image
        Return Vuota(dimensione)
    End Function
    Public Function Menu_MODIFICA(Optional dimensione As Renderer.Dimensioni = Renderer.Dimensioni.dim16x16) As Image
        Return Vuota(dimensione)
    End Function
    Public Function Menu_PERSONA(Optional dimensione As Renderer.Dimensioni = Renderer.Dimensioni.dim16x16) As Image
        Return Vuota(dimensione)
    End Function
    Public Function Menu_SALVA(Optional dimensione As Renderer.Dimensioni = Renderer.Dimensioni.dim16x16) As Image
        Return Vuota(dimensione)
    End Function
    Public Function Img_CALCOLATRICE_VERDE(Optional dimensione As Renderer.Dimensioni = Renderer.Dimensioni.dim16x16) As Image
        Return Vuota(dimensione)
    End Function
    Public Function Programma_TIP(Optional dimensione As Renderer.Dimensioni = Renderer.Dimensioni.Medie) As Image
        Return Vuota(dimensione)
    End Function
    Public ReadOnly Property Programma_ICONA As Icon
        Get
            Return SystemIcons.Application
        End Get
    End Property
End Class
