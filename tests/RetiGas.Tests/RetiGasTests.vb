Imports System.IO
Imports Nevron.Diagram
Imports TERMOLOG.Archivi
Imports TERMOLOG.RetiGas
Imports Xunit

' The jobs of the gas-network program, through its main window as the program runs it.
Public Class RetiGasTests
    ''' <summary>The archive and the report's templates as the README's start steps put them in the user's folder.</summary>
    Shared Sub New()
        Dim db As String = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Templates())
        For Each modello In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"))
            File.Copy(modello, Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), Path.GetFileName(modello)), True)
        Next
    End Sub

    Private Shared Function NuovoTubo(frm As frmMAIN, da As NShape, a As NShape) As tTubo
        Dim t As tTubo = frm.Collega(da, a).Tag
        t.autolunghezza = False : t.Lunghezza = 2
        Return t
    End Function

    ''' <summary>The parameters window confirmed as it opens (the archive's first gas, methane, and the steel EN 10255
    ''' medium series), then contatore (5 m/s) - [valvola -] tubo di 2 m - caldaia da 36 kW.</summary>
    Private Shared Function Rete(frm As frmMAIN, ByRef tubo As tTubo, ByRef caldaia As tCaldaia, Optional valvola As NShape = Nothing) As tContatore
        Using w As New frmWizard With {.gas = Tools.DefaultGas}
            w.Show()
            CType(w.AcceptButton, Button).PerformClick()
        End Using
        Dim sc As NShape = frm.AggiungiElemento("tContatore", 50, 50)
        Dim su As NShape = frm.AggiungiElemento("tCaldaia", 250, 50)
        Dim ctr As tContatore = sc.Tag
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
            ' 36 kW of methane (Hi 35888 kJ/m³): 3.611 m³/h
            Assert.Equal(36 * 3600 / 35888.0, caldaia.Q, 6)
            Assert.Equal(caldaia.Q, tubo.Q, 6)
            ' 3.611 m³/h at 5 m/s needs 15.98 mm: the next steel pipe is DN 15, 21.3 x 2.6 (16.1 mm)
            Assert.Equal(15, tubo.diaMat.DN)
            Assert.Equal(16.1, tubo.Di, 6)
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
            ' DN 15 loses 8.6 mbar and DN 20 2.0 mbar over 40 m: DN 25 (27.3 mm) loses 0.67
            Assert.Equal(25, tubo.diaMat.DN)
            Assert.InRange(caldaia.dP, 0.6, 0.75)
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
            Assert.Equal(16.1, valvola.Di, 6)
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
            Assert.Equal("Metano (G20)", CType(radice.Tag, tContatore).gas.nome)
            Assert.Equal(dP, CType(radice.Nodes(0).Nodes(0).Tag, tCaldaia).dP, 9)
        End Using
    End Sub

    <Fact> Public Sub Relazione_ScriveIlDocumento()
        Dim cartella As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)).FullName
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Using frm As New frmMAIN
            Dim tubo As tTubo = Nothing, caldaia As tCaldaia = Nothing
            Dim ctr As tContatore = Rete(frm, tubo, caldaia)
            ctr.Nome = "Contatore via Roma"
            Dim testo As String = File.ReadAllText(frm.Relazione(cartella))
            ' the shipped UNI 7129 template's fields and tables hold the network: meter, pipe, its size and losses
            Assert.Contains("Contatore via Roma", testo)
            Assert.Contains(tubo.Nome & vbTab & "2,00", testo)
            Assert.Contains("16,1" & vbTab & "15", testo)
            Assert.Contains(Format(caldaia.dP, "0.000"), testo)
        End Using
    End Sub
End Class
