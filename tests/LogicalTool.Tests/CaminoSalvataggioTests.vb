Imports LogicalTool.Camino
Imports Xunit

Public Class CaminoSalvataggioTests

    ' A saved chimney calculation shown on the Calcolo page (New_Load) keeps every saved value: the first field
    ' assigned no longer writes the page's other, not yet loaded, fields over the saved ones.
    <Fact>
    Public Sub CalcoloSalvatoRestaDopoIlCaricamento()
        With clCamino.CalcoloPotenza
            .AltitudineSlm = 300 : .AreaCanna = 500 : .Altezza = 12 : .Curve = 1 : .Lunghezza = 2
        End With
        Using f As New Form, c As New ctrCalcoloPotenzaCamino
            f.Controls.Add(c)
            f.Show()
            c.New_Load()
        End Using
        With clCamino.CalcoloPotenza
            Assert.Equal(300, .AltitudineSlm)
            Assert.Equal(500.0F, .AreaCanna)
            Assert.Equal(12.0, CDbl(.Altezza), 3)
            Assert.Equal(1, .Curve)
            Assert.Equal(2.0, CDbl(.Lunghezza), 3)
        End With
    End Sub

End Class
