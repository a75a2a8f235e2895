Imports Xunit

Public Class ModuloPIN21Tests

    ' The asseveration (PIN 2.1): a protocol number typed in the engineer's (progettista) block at the top is what the form keeps
    ' (the second protocol box, lower on the panel and left as loaded, overwrote it with the old value).
    <Fact>
    Public Sub ModuloPIN21_ProtocolloScrittoInAltoRegistrato()
        NuovaPratica("antincendio_pin21_")
        Using f As New Form With {.Size = New Size(1200, 800)}, pannello As New Antincendio.ctrPIN21
            f.Controls.Add(pannello)
            f.Show()
            pannello.New_Load()
            Dim persone = Discendenti(pannello).OfType(Of Antincendio.ctrPersoneB)().Single()
            persone.Controls.Find("NProtocollo", True)(0).Text = "4521"
            pannello.Controlla()
            pannello.Registra()
            f.Close()
        End Using
        Assert.Equal("4521", Antincendio.clPIN2_1.Carica().NProtocollo)
    End Sub

    Private Shared Sub NuovaPratica(nome As String)
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), nome & Guid.NewGuid().ToString("N"))).FullName
        Dim prototipo = TERMOLOG.Strumenti.Programma.Nome_dbAntincendio().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(prototipo))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "RelazioneAntx.sdf"), prototipo, True)
        Antincendio.clPratica.Nuovo()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Antincendio.clPratica.Archivio.Pratica.SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
        Antincendio.clPratica.Archivio.Pratica.WriteOnDB()
    End Sub

    Private Shared Function Discendenti(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Discendenti(x)))
    End Function

End Class
