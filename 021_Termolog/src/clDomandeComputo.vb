''' <summary>
''' rappresenta i membri di questo oggetto
''' ----------------------------------------------------------
''' Codice [string]					: codice univoco del componente
''' Descrizione [string]				: descrizione del componente
''' </summary>
''' <remarks></remarks>
Public Class clDomandeComputo
    'campi pubblici
   
    Public Property codice As String
    Public Property descrizione As String
    Public Property domande As List(Of clDomandaComputo)
    

    ''' <summary>
    ''' The question list starts empty so the loader can add questions straight after creating a
    ''' section.
    ''' </summary>
    Public Sub New()
        domande = New List(Of clDomandaComputo)
        
    End Sub
End Class
