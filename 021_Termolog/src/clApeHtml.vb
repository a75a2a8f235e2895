''' <summary>
''' Root object joining the general data, the four pages, the people page, the extra page and the
''' options; every part is created with it, so none starts as Nothing.
''' </summary>
Public Class clApeHtml
    Public generali As New APE_generali
    Public pagina1 As New APE_Pagina1
    Public pagina2 As New APE_Pagina2
    Public pagina3 As New APE_Pagina3
    Public pagina4 As New APE_Pagina4
    Public paginaAnag As New APE_PaginaAnagrafiche
    Public paginaExtra As New APE_PaginaExtra
    Public opzioni As New APE_Opzioni
End Class
