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

    <Fact>
    Public Sub UserLoadEnteredGivesMonthlyEnergy()
        TERMOLOG.Strumenti.Formattazione.UMEnergia = "kWh"
        Using f As New frmCaricoUtenza_Phv(New List(Of TERMOLOG.Archivi.Solare.clUtenzaPhv), 1, frmCaricoUtenza_Phv.E_COSA_FARE.Nuovo)
            f.Show()
            f.Controls.Find("cmbDescrizione", True)(0).Text = "Frigorifero"
            f.Controls.Find("txtPotenza", True)(0).Text = "100"
            f.Controls.Find("txtDurata", True)(0).Text = "5"
            f.Controls.Find("txtNggUtilizzo", True)(0).Text = "30"
            CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
            Assert.Equal("Frigorifero", f.UtenzaCorrente.Descrizione)
            Assert.Equal(15.0, f.UtenzaCorrente.Energia, 2)
        End Using
    End Sub

    <Fact>
    Public Sub WizardMonthlyLoadsBecomeDirectLoads()
        Using c As New ctrWizardFotovoltaico_Passo3
            c.carichiMensili_H.AddRange({300, 250, 200, 100, 0, 0, 0, 0, 0, 100, 200, 280})
            For Each l In {c.carichiMensili_W, c.carichiMensili_C, c.carichiMensili_L}
                l.AddRange(Enumerable.Repeat(0.0, 12))
            Next
            c.carichiMensili_L(0) = 40
            c.New_Load()
            Assert.True(c.Registra())
            Assert.Equal(2, c.listaUtenze(1).Count)
            Assert.Equal(300.0, c.listaUtenze(1)(0).Energia)
            Assert.Equal(31, c.listaUtenze(1)(0).NggUtilizzo)
            Assert.Empty(c.listaUtenze(6))
        End Using
    End Sub

End Class
