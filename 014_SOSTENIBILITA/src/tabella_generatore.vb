''' <summary>
''' A list of generator table rows; when bound, the grid makes one column for each public property
''' of cl_tabella_Riga_generatore.
''' </summary>
Public Class cl_tabellaGeneratore
	Inherits List(Of cl_tabella_Riga_generatore)

	Sub New()

	End Sub

End Class

Public Class cl_tabella_Riga_generatore

	Sub New()

	End Sub

	Public Property mese As String

	Public Property QHnd As Single
	Public Property QWnd As Single
	Public Property QCnd As Single

	Public Property ElH As Single
	Public Property ElW As Single
	Public Property ElC As Single

End Class
