''' <summary>
''' Base of the summary objects of a building (SistemaCentrale.Offerta.Computo): an ordered list
''' of items that can be walked with For Each.
''' </summary>
<Serializable()>
Public Class ObjectSintesiEdifico
    Inherits List(Of Object)
End Class
