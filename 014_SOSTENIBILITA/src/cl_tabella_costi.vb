''' <summary>
''' Typed list of cl_tabella_Riga_Costo rows, each holding two text fields and two Single values.
''' </summary>
Public Class cl_tabellaCosti
    Inherits List(Of cl_tabella_Riga_Costo)

    Public Sub New()
        MyBase.New()
    End Sub
End Class

Public Class cl_tabella_Riga_Costo
    Public Property intervento As String
    ''' <summary>
    ''' Single gives about seven significant digits, so large or fractional amounts may round.
    ''' </summary>
    Public Property costo As Single
    Public Property incidenza As Single
    Public Property grafico As String
End Class
