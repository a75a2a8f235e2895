''' <summary>
''' rappresenta i membri di questo oggetto
''' ----------------------------------------------------------
''' Codice [string]					: codice univoco del componente
''' Descrizione [string]				: descrizione del componente
''' CondizionatoA [string]			: variabile che condiziona la presenza 
'''						  nel caso + lista codici separati da ;
''' </summary>
''' <remarks></remarks>
Public Class clDomandaComputo
    'campi pubblici
    Enum E_tipoDomanda

        ''' <summary>
        ''' Values are bit weights, so a combined type is their sum, e.g. text plus combo gives 1 +
        ''' 4 = 5 (TESTOCOMBO).
        ''' </summary>
        TESTO = 1
        CHECK = 2
        COMBO = 4
        TESTOCHECK = 3
        TESTOCOMBO = 5
        CHECKCOMBO = 6

    End Enum

    Public Property codice As String
    Public Property descrizione As String
    Public Property tipo As E_tipoDomanda

    Public Property condizionatoA As String
    ''' <summary>
    ''' Set when the sheet cell is non-empty; testoTooltip holds that text unless it is "0" or "1".
    ''' </summary>
    Public Property isMite As Boolean
    Public Property testoTooltip As String
    Public Property [checked] As Boolean
    Public Property selectedIndex As Integer

    Public Property value As String

End Class
