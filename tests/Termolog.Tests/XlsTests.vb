Imports TERMOLOG.Archivi
Imports Xunit

Public Class XlsTests

    ' The envelope report's climate sheet: each placeholder cell of the template gets the project's municipality data;
    ' a cell that only holds part of a placeholder's text is left alone.
    <Fact>
    Public Sub ComuneGenerico_RiempieISegnaposto()
        Using motore As New Syncfusion.XlsIO.ExcelEngine
            Dim foglio = motore.Excel.Workbooks.Create(1).Worksheets(0)
            foglio.Range("B3").Text = "[LogComuneProvincia]"
            foglio.Range("C5").Text = "[LogAltezzaComune]"
            foglio.Range("D7").Text = "Quota [LogAltezzaComune]"
            Dim prog As New clProgetto
            prog.Comune = "Torino"
            prog.istanzaComune = New Global.TERMOLOG.Archivi.Elementi.Comune With {.Provincia = "TO", .Altezza = 239}

            Termolog.clXLS_Base.XLS_Comune_Generico(foglio, prog)

            Assert.Equal("Torino (TO)", foglio.Range("B3").Text)
            Assert.Equal("239 m", foglio.Range("C5").Text)
            Assert.Equal("Quota [LogAltezzaComune]", foglio.Range("D7").Text)
        End Using
    End Sub
End Class
