Imports System.IO
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

Public Class ArchivioVasiValvoleTests

    ' The shipped archive's vessel and valve, read as the group page's pickers read them (P04's scegliVaso and
    ' scegliValvola): each keeps its maker, the vessel its 80 l and the valve its 650 kg/h of discharge.
    <Fact>
    Public Sub VasoEValvolaDellArchivioConProduttoreEPortata()
        Dim db = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf")
        Dim vaso As New VasoEspansione
        Assert.True(vaso.RetrieveFromDb(1, db))
        Dim valvola As New ValvolaSicurezza
        Assert.True(valvola.RetrieveFromDb(1, db))
        For Each id In {vaso.IDProduttore, valvola.IDProduttore}
            Dim marca As New Produttore
            marca.RetrieveFromDb(id, db)
            Assert.Equal("Produttore esempio", marca.RagioneSociale)
        Next
        Assert.Equal(80D, vaso.Capacita)
        Assert.Equal(650.0, valvola.PorataScarico)
    End Sub

End Class
