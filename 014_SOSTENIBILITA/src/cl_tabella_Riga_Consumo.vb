''' <summary>
''' Holds one table row as text: a state label plus one string per energy source.
''' </summary>
Public Class cl_tabella_Riga_Consumo

    Property Stato As String
    Property Metano As String
    Property Biomassa As String
    Property Gasolio As String
    Property GPL As String
    Property Elettricità As String

End Class
