''' <summary>
''' Collects notes as clAPE_GAIA_Elemento items in a list that starts empty; each item records its
''' page as a Byte (0 to 255), a title, a text and a kind from E_TIPO_GAIA.
''' </summary>
Public Class clAPE_GAIA
    Public Property note As New List(Of clAPE_GAIA_Elemento)
End Class
Public Class clAPE_GAIA_Elemento
    Public Property pagina As Byte
    Public Property titolo As String
    Public Property testo As String
    Public Property tipo As E_TIPO_GAIA

    Sub New(pagina As Byte, titolo As String, testo As String, tipo As E_TIPO_GAIA)
        Me.pagina = pagina
        Me.titolo = titolo
        Me.testo = testo
        Me.tipo = tipo
    End Sub
    Enum E_TIPO_GAIA
        INFO
        ERRORE
        AVVERTIMENTO
    End Enum
End Class
