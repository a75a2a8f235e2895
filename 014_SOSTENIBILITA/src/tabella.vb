''' <summary>
''' A list of rows, each holding a month label and six Single values, with the same shape as the
''' generator table.
''' </summary>
Public Class cl_tabella
	Inherits List(Of cl_tabella_Riga)

	Sub New()

	End Sub

End Class

Public Class cl_tabella_Riga

	Sub New()

	End Sub

	Public Property mese As String

	Public Property Qtr As Single

	Public Property Qv As Single

	Public Property Qgn As Single

	Public Property QsO As Single

	Public Property QsA As Single

	Public Property Qnd As Single

End Class
