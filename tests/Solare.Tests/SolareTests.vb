Imports TERMOLOG.Solare
Imports Xunit

Public Class SolareTests

    <Fact>
    Public Sub SplashOpens()
        Using f As New frmSplash
            f.Show()
            Application.DoEvents()
            Assert.True(f.Visible)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub StorageVolumeFromUsersAndUse()
        Using f As New frmCalcoloAccumulo
            f.ConsumoMedioPersona = 50
            f.NPersoneACS = 4
            f.TemperaturaAcqua = 45
            f.TemperaturaAcquaSorgente = 15
            f.Show()
            Assert.Equal(114.0F, f.Volume)
            f.Close()
        End Using
    End Sub

End Class
