using System;
using System.IO;
using MotoreGreen;
using Xunit;

public class MotoreGreenTests
{
    static readonly string Input = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "input.json");

    [Fact]
    public void ComputesAndSavesBeforeAndAfter()
    {
        var c = new calcolo();
        c.caricaDati(Input);
        Assert.True(c.Calcola());
        string ante = Path.GetTempFileName(), post = Path.GetTempFileName();
        c.salvaRisultati(ante, post);
        var a = clSostenibilita_Risultati.carica(ante);
        Assert.Equal(210, a.supDisp);   // outward walls 110 + roof 100
        // January: 31 d x 8.05 h, 20 - 1.7 degrees; U 1.5 on 198 m2 and half of 130 m2, U 5 on 12 m2 of windows.
        Assert.Equal(4.566765 * 454.5, a.QtrH[0], 3);
        Assert.Equal(143.37, a.LitriACS, 3);   // 1.067 x 100 m2 + 36.67
        Assert.Equal(0, a.DurataC[0]);
        Assert.Equal(31 * 11.5, a.DurataC[6], 3);
        Assert.Equal(0, a.Qhnd[6]);
        Assert.True(clSostenibilita_Risultati.carica(post).QhndT > 0);
        Assert.Equal(enumeratori.eDECRETO.Legge90_LOMBARDIA, clGlobal.clInput.Decreto);
    }

    [Fact]
    public void ProjectSurfaceReplacesTheComputedOneWhenNotAuto()
    {
        var c = new calcolo();
        c.caricaDati(Input);
        clGlobal.clInput.ilProgetto.Sostenibilita_SupAuto = false;
        clGlobal.clInput.ilProgetto.Sostenibilita_Sup = 300;
        Assert.True(c.Calcola());
        Assert.Equal(300, clGlobal.clInput.ilProgetto.RisultatiAnte.supDisp);
        Assert.Equal(270, clGlobal.clInput.ilProgetto.Sostenibilita_Vol);
    }

    [Fact]
    public void MissingInputFileMeansNoCalculation()
    {
        var c = new calcolo();
        c.caricaDati(Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".json"));
        Assert.Null(clGlobal.clInput);
        Assert.False(c.Calcola());
    }

    [Fact]
    public void ZeroUsefulAreaLeavesEnergyPerAreaAtZero()
    {
        var c = new calcolo();
        c.caricaDati(Input);
        foreach (var l in clGlobal.clInput.localiInput) l.SUtile = 0;
        Assert.True(c.Calcola());
        Assert.Equal(0, clGlobal.clInput.ilProgetto.RisultatiAnte.Energia[0]);
        Assert.Equal(0, clGlobal.clInput.ilProgetto.RisultatiPost.Energia[0]);
    }

    [Fact]
    public void HotWaterNeedFallsToZeroWithZeroArea()
    {
        var p = new clSostenibilita();
        p.Calcola_ACS(100);
        Assert.True(p.GetQwnd(0) > 0);
        p.Calcola_ACS(0);
        Assert.Equal(0, p.GetQwnd(0));
    }

    [Fact]
    public void ProbeOnDryGroundYieldsNineTenthsOfTheSingleRing()
    {
        // TipoSonda 2 is 0.9 times TipoSonda 1 on every ground type: 0.9 x 14 on dry ground.
        var g = new clSostenibilita_Generatore { TipoSonda = 2, Tipoterreno = 4 };
        Assert.Equal(12.6, g.Qter, 6);
    }
}
