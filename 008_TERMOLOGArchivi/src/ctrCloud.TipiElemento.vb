Partial Public Class ctrCloud
    ''' <summary>
    ''' The cloud's names of the element types; only the name (ToString) is sent or shown.
    ''' </summary>
    Public Enum TIPO_ELEMENTO_CLOUD
        COMBUSTIBILE
        MATERIALE
        PONTE_TERMICO
        ANAGRAFICA
        GENERATORE
        SERRAMENTO
        PANNELLO_SOLARE
        PANNELLO_FOTOVOLTAICO
    End Enum

    ''' <summary>
    ''' Codes the cloud web service takes by name: the sharing (SECRET = private) and the element type.
    ''' </summary>
    Public Enum SqlCodeEnum
        SECRET
        PANNELLO_SOLARE
    End Enum
End Class
