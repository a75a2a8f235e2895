Imports Xunit
Imports TERMOLOG.Strumenti

Public Class MainTests

    <Fact>
    Public Sub PannelloProblemi_ElencaIProblemiDelCalcolo_SoloUnoGraveSegnalaErrori()
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "main_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        TERMOLOG.Archivi.ClGlobal.folderTemp = cartella

        Dim problemi As New clGestioneProblematicheCalcolo
        problemi.Add(New clErrore With {.Descrizione = "Manca la trasmittanza di <cite>P1</cite>", .Dove = "ZR|1", .Grave = False, .Categoria = clErrore.E_CATEGORIA.STRUTTURE, .Suggerimento = ""})
        problemi.Add(New clErrore With {.Descrizione = "Avviso del motore regionale", .Dove = "Impianto", .Grave = True, .WarningCENED = True, .Categoria = clErrore.E_CATEGORIA.IMPIANTO, .Suggerimento = ""})
        problemi.SalvaXML(cartella, "ui1", False)

        Dim pannello As New ctrInfoWarningErrori
        pannello.New_Load("ui1", False)
        Dim righe = pannello.Controls.Find("Panel1", True)(0).Controls
        ' the regional engine's warning is neither listed nor serious; the other problem is listed but not serious
        Assert.Equal(1, righe.Count)
        Assert.False(pannello.CiSonoErrori)

        problemi.Add(New clErrore With {.Descrizione = "Generatore senza potenza", .Dove = "Impianto", .Grave = True, .Categoria = clErrore.E_CATEGORIA.GENERATORE, .Suggerimento = ""})
        problemi.SalvaXML(cartella, "ui1", False)
        pannello.New_Load("ui1", False)
        Assert.Equal(2, righe.Count)
        Assert.True(pannello.CiSonoErrori)
    End Sub

End Class
