Imports Xunit

Public Class ProgettistaDallArchivioTests

    ' The professional's surname and name typed in the professional's block, found among the archive's people: the
    ' office's street number goes into the number box (it got the office's city).
    <Fact>
    Public Sub ProgettistaScelto_CivicoDelloStudio()
        Dim persona As New TERMOLOG.Archivi.Elementi.clAnagrafica With {.ID = 90417, .Cognome = "Verdi", .Nome = "Anna", .indirizzo_studio = "Via Roma", .CivicoStudio = "12", .cap_studio = "40100", .citta_studio = "Bologna"}
        With Antincendio.clAutocomplete.getInstance
            .collezionePersone.Add(persona)
            .dictCognomi("verdi anna") = persona.ID
        End With
        Using f As New Form With {.Size = New Size(1200, 800)}, progettista As New Antincendio.ctrPersoneB
            f.Controls.Add(progettista)
            f.Show()
            progettista.Controls.Find("Progettista_Cognome", True)(0).Text = "Verdi Anna"
            Assert.Equal("Via Roma", progettista.Controls.Find("Progettista_indirizzoUfficio", True)(0).Text)
            Assert.Equal("12", progettista.Controls.Find("Progettista_civicoUfficio", True)(0).Text)
            f.Close()
        End Using
    End Sub

End Class
