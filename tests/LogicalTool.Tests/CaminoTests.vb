Imports System.IO
Imports LogicalTool.Camino
Imports Syncfusion.DocIO.DLS
Imports Xunit

Public Class CaminoTests

    ' Compute: H = 10 - 1 - 0.5*2 - ceil(2.3) = 5; S = 700 less 20% at 1200 m = 560; P = S*sqrt(H)/K.
    <Fact>
    Public Sub Calcola_potenza_camino_aperto_solido()
        Dim c As New clCalcoloPotenza With {.Altezza = 10, .Curve = 2, .Lunghezza = 2.3, .AreaCanna = 700, .AltitudineSlm = 1200}
        c.Calcola()
        Assert.Equal(5.0F, c.H, 3)
        Assert.Equal(560.0F, c.S, 3)
        Assert.Equal(560 * Math.Sqrt(5) / 0.03, c.PotenzaFocolare, 0)
        Assert.Equal(c.PotenzaFocolarekW * 0.2F, c.PotenzaUtileFocolare, 3)
    End Sub

    ' A chimney too short gives a negative H: no power (NaN), not an error.
    <Fact>
    Public Sub Camino_troppo_basso_non_da_potenza()
        Dim c As New clCalcoloPotenza With {.Altezza = 0.5, .AreaCanna = 700, .Combustibile = clCalcoloPotenza.TipoCombustibile.Liquido}
        c.Calcola()
        Assert.True(Single.IsNaN(c.PotenzaFocolare))
    End Sub

    ' The program's window: the steps Info -> Calcolo (sample values computed on screen) -> Stampa.
    <Fact>
    Public Sub Finestra_passa_dai_dati_al_calcolo()
        Using f As New frmPotenzaCamino
            f.Show()
            Application.DoEvents()
            Dim avanti = FindCtl(f, "btnAvanti")
            CType(avanti, Button).PerformClick()
            Dim link = CType(FindCtl(f, "LinkLabel1"), LinkLabel)
            Assert.NotNull(link)
            link.GetType().GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(Nothing)})
            Assert.Equal(600, clCamino.CalcoloPotenza.AltitudineSlm)
            Assert.Equal(clCamino.CalcoloPotenza.PotenzaUtileFocolare.ToString("N2"), FindCtl(f, "lblPutile").Text)
            CType(avanti, Button).PerformClick()
            Assert.NotNull(FindCtl(f, "btnRelazione"))
            f.Close()
        End Using
    End Sub

    ' Print: the shipped report template's «camino» group is filled with the computed power.
    <Fact>
    Public Sub Stampa_relazione_dal_modello()
        ' the shipped template, copied into the user's Templates folder as the README's start steps do
        Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Templates())
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "Relazione camino.doc"), Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione camino.doc"), True)
        With clCamino.CalcoloPotenza
            .Altezza = 10 : .AreaCanna = 700 : .Curve = 0 : .Lunghezza = 0 : .AltitudineSlm = 0
            .Calcola()
        End With
        Dim out = LogicalTool.clStampaCamino.stampaRelazione()
        Assert.True(File.Exists(out), "no report")
        Assert.Contains(clCamino.CalcoloPotenza.PotenzaFocolarekW.ToString("N2"), New WordDocument(out).GetText())
    End Sub

    Private Shared Function FindCtl(c As Control, name As String) As Control
        Return c.Controls.Find(name, True).FirstOrDefault()
    End Function
End Class
