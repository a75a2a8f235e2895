Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' A new project's BACS, the H'T window of a new building, the tabular zones, the bills the energy
' gap reads, each on the window as the start makes a new project.
Public Class NuovoProgettoTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' 1. A new project's BACS, three heating functions ticked: the class button B sets their class, the calculation gives it.
    <Fact> Sub BACS_di_un_nuovo_progetto_dai_pulsanti_di_classe()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        With ClGlobal.prog.BACS.ImpiantoH
            .ControlloEmissione_Attivo = True : .RegolazioneTemperaturaAcqua_Attivo = True : .ControlloPompeCircolazione_Attivo = True
        End With
        Campo(f, "btnBACS_ClasseB").RaiseClick()
        ClGlobal.prog.BACS_Calcola()
        Assert.Equal(TERMOLOG.Archivi.BACS.BACS.E_CLASSE_BACS.B, ClGlobal.prog.BACS.Output.ClasseGlobale)
    End Sub

    ' 3. A new building's H'T window: its alert's Abilita counts the wall (20 m², U 0,5): H 10 W/K, H'T 0,5 W/m²K.
    <Fact> Sub HprimoT_di_un_edificio_nuovo_dai_suoi_elementi()
        Dim f = FinestraTests.NuovoProgettoConParete(0)
        Dim v As VerificaHprimoT = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each a In Application.OpenForms.OfType(Of Termolog.frmAlertHprimoT).ToList()
                                   Dim link = CType(a.Controls.Find("LinkAbilita", True).Single, LinkLabel)
                                   GetType(LinkLabel).GetMethod("OnLinkClicked", Tutti).Invoke(link, {New LinkLabelLinkClickedEventArgs(New LinkLabel.Link())})
                               Next
                               For Each h In Application.OpenForms.OfType(Of Termolog.FrmHprimoT).Where(Function(x) x.Visible).ToList()
                                   v = CType(Campo(h, "Verifica_HprimoT_Dispersioni"), VerificaHprimoT)
                                   h.Close()
                               Next
                           End Sub
        t.Start()
        Try
            Campo(f, "btnInvolucro_Calcolo_HPrimoT").RaiseClick()
        Finally
            t.Dispose()
        End Try
        Assert.Equal(10.0, v.H, 3)
        Assert.Equal(0.5, v.HprimoT, 3)
    End Sub

    ' 4. "Nuova zona tabellare" makes a named zone that is not the drawing's, as the zones' table import makes one.
    <Fact> Sub Zona_tabellare_con_nome()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Campo(f, "btnZone_Nuova_Tabellare_1").RaiseClick()
        Dim zone = ClGlobal.prog.IstanzaProprieta
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        zona.readFromDB(Nothing, zone.gb_Zone(zone.gb_numZone).id, False, False)
        Assert.NotEqual("", zona.Descrizione)
        Assert.False(zona.boolGeometriaGrafica)
    End Sub

    ' 5. The bills the Bollette tab edits are the unit's the energy gap reads (frmEnergyGap_Bollette: the first unit's
    ' for heating not centralised).
    <Fact> Sub Le_bollette_della_scheda_sono_quelle_dell_energy_gap()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim bollette As DIAGNOSI.clBollette
        FinestraPulsantiTests.Mostra(f)
        Try
            Campo(f, "NewTABBolletteN").RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
            bollette = CType(Campo(Campo(Campo(f, "ctrBollette1"), "CtrBollette1"), "Bollette"), DIAGNOSI.clBollette)
        Finally
            f.Hide()
        End Try
        Assert.False(ClGlobal.edificio.CENTRALIZZATO_Riscaldamento)
        Assert.Same(bollette, ClGlobal.edificio.GetBolletta(bollette.Categoria, ClGlobal.edificio.UnitàImmobiliari(0).GUID))
    End Sub

End Class
