Imports System.IO
Imports Nevron.Diagram
Imports TERMOLOG.Archivi
Imports TERMOLOG.RetiGas
Imports Xunit

' The jobs of the gas-network program, through its main window as the program runs it.
Public Class RetiGasTests
    Private Shared Function Diametri(ParamArray di As Double()) As List(Of tElemento.c_diamat)
        Return di.Select(Function(d) New tElemento.c_diamat(d, "Acciaio") With {.DN = d, .epsilon = 0.05}).ToList
    End Function

    Private Shared Function NuovoTubo(frm As frmMAIN, da As NShape, a As NShape) As tTubo
        Dim t As tTubo = frm.Collega(da, a).Tag
        t.autolunghezza = False : t.Lunghezza = 2
        t.diametriPossibili = Diametri(10, 16, 20, 26)
        t.d_min = t.diametriPossibili.First : t.d_max = t.diametriPossibili.Last
        Return t
    End Function

    ''' <summary>Contatore (metano, 5 m/s) - [valvola -] tubo di 2 m - caldaia da 36 kW, pipe sizes 10/16/20/26 mm.</summary>
    Private Shared Function Rete(frm As frmMAIN, ByRef tubo As tTubo, ByRef caldaia As tCaldaia, Optional valvola As NShape = Nothing) As tContatore
        Dim sc As NShape = frm.AggiungiElemento("tContatore", 50, 50)
        Dim su As NShape = frm.AggiungiElemento("tCaldaia", 250, 50)
        Dim ctr As tContatore = sc.Tag
        ctr.gas = New c_gas With {.nome = "Metano", .ro = 0.8, .nu = 0.000015, .Hi = 36000, .famiglia = 2}
        ctr.vlim = 5 : ctr.pressioneErogazione = 20
        If valvola IsNot Nothing Then
            NuovoTubo(frm, sc, valvola)
            sc = valvola
        End If
        tubo = NuovoTubo(frm, sc, su)
        caldaia = su.Tag
        caldaia.potenza_utilizzatore = 36 : caldaia.dPMax = 1
        Return ctr
    End Function

    <Fact> Public Sub NuovoProgetto_ApreLaFinestraConUnProgettoVuoto()
        Using frm As New frmMAIN
            frm.Show()
            frm.NuovoProgetto()
            Assert.Empty(frm.Layer.Children(Nothing))
            Assert.Equal("Progetto rete gas", Globale.laReteGas.DatiGenerali.Nome)
            frm.Close()
        End Using
    End Sub

    <Fact> Public Sub Utilizzatore_InserimentoDati_PortataDallaPotenza()
        Dim u As New tCaldaia(Nothing, New c_gas With {.famiglia = 2}) With {.Hgas = 36000}
        Using frm As New frmUtilizzatore(u)
            frm.Show()
            ' Nome, potenza, portata, pressione minima, perdita massima
            Dim t As TextBox() = frm.Controls.OfType(Of TextBox).ToArray
            t(0).Text = "Caldaia cucina"
            t(1).Text = (24).ToString
            t(4).Text = (1.5).ToString
            CType(frm.AcceptButton, Button).PerformClick()
        End Using
        Assert.Equal("Caldaia cucina", u.Nome)
        Assert.Equal(2.4, u.portata_utilizzatore, 6)
        Assert.Equal(1.5, u.dPMax)
    End Sub

    <Fact> Public Sub Calcola_PortataDiametroEPerdite()
        Using frm As New frmMAIN
            Dim tubo As tTubo = Nothing, caldaia As tCaldaia = Nothing
            Rete(frm, tubo, caldaia)
            Assert.Single(frm.Calcola())
            Assert.Equal(3.6, caldaia.Q, 6)
            Assert.Equal(3.6, tubo.Q, 6)
            ' 3.6 m³/h at 5 m/s needs 15.96 mm: the next size is 16
            Assert.Equal(16, tubo.Di)
            Assert.InRange(tubo.V, 4.9, 5)
            Assert.True(tubo.dPd > 0)
            Assert.Equal(tubo.dPd + tubo.dPl + tubo.dPh, caldaia.dP, 9)
            Assert.Equal(20 - caldaia.dP, caldaia.P1, 9)
        End Using
    End Sub

    <Fact> Public Sub Calcola_PerditaOltreIlLimite_AumentaIlDiametro()
        Using frm As New frmMAIN
            Dim tubo As tTubo = Nothing, caldaia As tCaldaia = Nothing
            Rete(frm, tubo, caldaia)
            tubo.Lunghezza = 40
            frm.Calcola()
            Assert.Equal(26, tubo.Di)
            Assert.True(caldaia.dP < caldaia.dPMax)
        End Using
    End Sub

    <Fact> Public Sub Calcola_TuboInSalita_IlMetanoGuadagnaPressione()
        Using frm As New frmMAIN
            Dim tubo As tTubo = Nothing, caldaia As tCaldaia = Nothing
            Rete(frm, tubo, caldaia)
            tubo.dZ = 10
            frm.Calcola()
            Assert.True(tubo.dPh < 0)
        End Using
    End Sub

    <Fact> Public Sub Calcola_ValvolaTraDueTubi_PrendeIlDiametroEPerde()
        Using frm As New frmMAIN
            Dim tubo As tTubo = Nothing, caldaia As tCaldaia = Nothing
            Dim sv As NShape = frm.AggiungiElemento("tValvola", 150, 50)
            Dim ctr As tContatore = Rete(frm, tubo, caldaia, sv)
            frm.Calcola()
            Dim valvola As tValvola = sv.Tag
            Assert.Equal(16, valvola.Di)
            Assert.Equal(0.12 * ctr.gas.roS * tubo.V ^ 2 / 200, valvola.dPl, 9)
        End Using
    End Sub

    <Fact> Public Sub SalvaERiapri_RitrovaReteEDati()
        Dim nome As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".gasx")
        Using frm As New frmMAIN
            Dim tubo As tTubo = Nothing, caldaia As tCaldaia = Nothing
            Rete(frm, tubo, caldaia)
            Globale.laReteGas.DatiGenerali.Nome = "Villetta"
            frm.Calcola()
            Dim dP As Double = caldaia.dP
            frm.Salva(nome)
            frm.NuovoProgetto()
            frm.Apri(nome)
            Assert.Equal("Villetta", Globale.laReteGas.DatiGenerali.Nome)
            Assert.Equal(3, frm.Layer.Children(Nothing).Count)
            Dim radice As TreeNode = frm.Calcola().Single
            Assert.Equal("Metano", CType(radice.Tag, tContatore).gas.nome)
            Assert.Equal(dP, CType(radice.Nodes(0).Nodes(0).Tag, tCaldaia).dP, 9)
        End Using
    End Sub

    <Fact> Public Sub Relazione_ScriveIlDocumento()
        Dim cartella As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)).FullName
        Using frm As New frmMAIN
            Rete(frm, Nothing, Nothing)
            Assert.True(File.Exists(frm.Relazione(cartella)))
        End Using
    End Sub
End Class
