Imports TERMOLOG.Archivi
Namespace TERMOLOG.Impianti
Partial Public Class frmDefaultGrafico
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' oggetto is typed as Object, so nothing here limits what is assigned. A caller must cast it
    ''' before using any specific members.
    ''' </summary>
    Public Property oggetto As Object
    Public Property Impianto As clImpianto2
    Public Property CalcoloImpianto As clCalcoliImpianto
    ''' <summary>
    ''' pSec is False until it is set.
    ''' </summary>
    Private Property pSec As Boolean
    ''' <summary>
    ''' pLista is made with the form: its constructor adds the objects to it.
    ''' </summary>
    Private Property pLista As New List(Of Object)
End Class
End Namespace
