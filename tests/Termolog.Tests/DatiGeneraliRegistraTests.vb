Imports System.Reflection
Imports Xunit

' The general data's REGISTRA/ANNULLA bar, hidden once the data are saved, comes back when a field is
' edited again.
Public Class DatiGeneraliRegistraTests

    <Fact> Sub La_barra_registra_torna_a_una_nuova_modifica()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim tutti = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim dati = CType(GetType(Termolog.frmTermolog).GetField("ctrHOME_datiGenerali1", tutti).GetValue(f), Termolog.ctrHOME_DatiGenerali)
        Dim barra = CType(GetType(Termolog.ctrHOME_DatiGenerali).GetProperty("PanelRegistra", tutti).GetValue(dati), Panel)
        Dim mostrata As Boolean
        barra.Visible = False
        AddHandler barra.VisibleChanged, Sub() mostrata = True
        CType(GetType(Termolog.ctrHOME_DatiGenerali).GetProperty("txtNDIA", tutti).GetValue(dati), Control).Text = "12/2025"
        Assert.True(mostrata)
    End Sub
End Class
