Imports TXTextControl

''' <summary>
''' Prints the text blocks of a dsStruttura: one paragraph for each comment row, in a document
''' written to the program's print folder (PathStampa).
''' </summary>
Public Class TextoBlocchiStruttura

    Private pBlocchi As New List(Of String)
    Public Property PathStampa As String

    Public Sub Load(ByVal ds As dsStruttura)
        pBlocchi.Clear()
        For Each riga As DataRow In ds.ComputoCommenti.Rows
            pBlocchi.Add(CStr(riga("Testo")))
        Next
    End Sub

    Public Function Stampa() As Boolean
        If pBlocchi.Count = 0 Then Return False
        Using tx As New TextControl
            tx.Text = String.Join(vbCrLf, pBlocchi)
            PathStampa = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, "Computo.doc")
            Strumenti.GestoreTxtControl.SalvaFile(tx, PathStampa)
        End Using
        Return IO.File.Exists(PathStampa)
    End Function

End Class
