Imports SOSTENIBILITA.Archivio
Imports Xunit

Public Class LetturaProgettoTests

    ' A chapter of the photo report whose permission is not a number: reading it stops with an error that reaches
    ' the caller (it was skipped and the chapter came back as if whole).
    <Fact>
    Public Sub CapitoloDanneggiatoFermaLaLettura()
        Dim testo = "<capitolo><codice>C1</codice><descrizione>nord</descrizione><nome>Facciate</nome><guid>g</guid>" &
                  "<permessi>tutti</permessi><fotos /><paragrafi /></capitolo>"
        Dim c As New clDocumentazioneFotograficaCapitolo
        Using r = Xml.XmlReader.Create(New IO.StringReader(testo))
            r.MoveToContent()
            Assert.ThrowsAny(Of Exception)(Sub() c.ReadXml(r))
        End Using
    End Sub
End Class
