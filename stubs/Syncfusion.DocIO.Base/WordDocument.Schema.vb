' Stand-in for Syncfusion.DocIO.DLS.WordDocument (continued): adding a character style by name.
Namespace Syncfusion.DocIO.DLS
    Partial Public Class WordDocument
        ''' <summary>The document's style of that name; a new character style when there is none.</summary>
        Public Function AddCharacterStyle(name As String) As Style
            Dim s = Styles.FindByName(name)
            If s Is Nothing Then
                s = New WCharacterStyle(Me) With {.Name = name, .StyleId = name.Replace(" ", "")}
                Styles.Add(s)
            End If
            Return s
        End Function
    End Class
End Namespace
