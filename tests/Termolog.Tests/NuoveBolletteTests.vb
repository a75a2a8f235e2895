Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' "Nuove Bollette" of the Bollette tab (028's frmDiagnosi_Bollette) for a heating that is not centralised:
' three monthly bills OK'd with no POD asked (021 has no PV plant) are the unit's bills the energy gap reads.
Public Class NuoveBolletteTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    <Fact> Sub Nuove_bollette_dalla_scheda_Bollette_arrivano_all_energy_gap()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim messaggi As New List(Of String)
        Dim premuto As Boolean
        Dim t As New Timer With {.Interval = 200}
        ' OK once with 3 monthly bills from 1 Jan 2024; a message (the POD asked) is noted and closed, and so is the
        ' condominium's form it opens; a dialog still open after its OK is cancelled.
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm" OrElse TypeOf x Is TERMOLOG.Solare.frmCondominio).ToList()
                                   messaggi.Add(m.GetType.Name) : m.BeginInvoke(New Action(AddressOf m.Close))
                               Next
                               For Each d In Application.OpenForms.OfType(Of TERMOLOG.Solare.frmDiagnosi_Bollette).ToList()
                                   d.Numero = 3 : d.DataPartenza = #1/1/2024# : d.Cadenza = TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Mensile
                                   Dim pulsante = CType(d.Controls.Find(If(premuto, "Cancel_Button", "OK_Button"), True).Single, Button)
                                   d.BeginInvoke(New Action(AddressOf pulsante.PerformClick))
                                   premuto = True
                               Next
                           End Sub
        Dim bollette As DIAGNOSI.clBollette
        FinestraPulsantiTests.Mostra(f)
        t.Start()
        Try
            Campo(f, "NewTABBolletteN").RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
            Dim ctr = Campo(Campo(f, "ctrBollette1"), "CtrBollette1")
            CType(Campo(ctr, "btnNuoveBollette"), Button).PerformClick()
            bollette = CType(Campo(ctr, "Bollette"), DIAGNOSI.clBollette)
        Finally
            t.Dispose()
            f.Hide()
        End Try
        Assert.Empty(messaggi)
        Assert.False(ClGlobal.edificio.CENTRALIZZATO_Riscaldamento)
        Dim gap = ClGlobal.edificio.GetBolletta(bollette.Categoria, ClGlobal.edificio.UnitàImmobiliari(0).GUID)
        Assert.Same(bollette, gap)
        Assert.Equal({#1/1/2024#, #2/1/2024#, #3/1/2024#}, gap.Select(Function(b) b.Dal))
        Assert.Equal(#3/31/2024#, gap(2).Al)
    End Sub

End Class
