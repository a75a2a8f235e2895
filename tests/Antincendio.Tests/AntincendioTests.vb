Imports Xunit

Public Class AntincendioTests

    ' A PIN form filled in is stored in the project's temporary folder and read back as it was.
    <Fact>
    Public Sub ModuloPIN7_RegistratoERiletto()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_test")).FullName
        Dim pin As New Antincendio.clPIN7 With {.Attivita = "74", .Attivita_Comune = "Bologna", .Sottoscritto_Cognome = "Rossi"}
        pin.Registra()
        Dim letto As Antincendio.clPIN7 = Antincendio.clPIN7.Carica()
        Assert.Equal("Bologna", letto.Attivita_Comune)
        Assert.Equal("Rossi", letto.Sottoscritto_Cognome)
        Assert.Equal("PIN 7", letto.CodicePIN)
    End Sub

    ' The PIN 1 form panel opens in a window.
    <Fact>
    Public Sub PannelloPIN1_SiApre()
        Using f As New Form, c As New Antincendio.ctrPIN1_A
            f.Controls.Add(c)
            f.Show()
            Assert.True(c.Visible)
            f.Close()
        End Using
    End Sub

End Class
