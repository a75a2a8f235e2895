Imports System.IO
Imports System.Reflection
Imports Termolog
Imports Xunit

' The CasaClima export file of a building with no windows or no wall layers, and
' the overhangs and fins of a CENED+2.0 import given by distances.
Public Class EsportaCasaClimaTests

    Private Shared Function SalvaECarica(c As CASACLIMA.clCASACLIMA) As CASACLIMA.clCASACLIMA
        Dim f = Path.Combine(Path.GetTempPath(), "casaclima_" & Guid.NewGuid().ToString("N") & ".xml")
        c.co2.qw = 10
        c.Salva(f)
        Dim r As New CASACLIMA.clCASACLIMA
        r.Carica(f)
        Return r
    End Function

    ''' <summary>A building with wall layers and no windows: the whole file is written and read back.</summary>
    <Fact> Sub CasaClima_senza_finestre()
        Dim c As New CASACLIMA.clCASACLIMA
        c.stratigrafie.stratigrafia = {New CASACLIMA.clCASACLIMAStratigrafia With {.denominazione = "Muro", .U = 0.3}}
        Dim r = SalvaECarica(c)
        Assert.Equal("Muro", r.stratigrafie.stratigrafia.Single.denominazione)
        Assert.Empty(r.finestre.finestra)
        Assert.Equal(10.0, r.co2.qw)
    End Sub

    ''' <summary>A building with windows and no wall layers: the whole file is written and read back.</summary>
    <Fact> Sub CasaClima_senza_stratigrafie()
        Dim c As New CASACLIMA.clCASACLIMA
        c.finestre.finestra = {New CASACLIMA.clCASACLIMAFinestra With {.denominazione = "F1", .ug = 1.1}}
        Dim r = SalvaECarica(c)
        Assert.Empty(r.stratigrafie.stratigrafia)
        Assert.Equal("F1", r.finestre.finestra.Single.denominazione)
        Assert.Equal(10.0, r.co2.qw)
    End Sub

    ''' <summary>CENED+2.0 shading given by distances from the window's centre: the imported overhang
    ''' and fins keep those distances (a + H/2 and c + B/2), so their angles are not lost.</summary>
    <Fact> Sub CENED2_aggetti_dati_con_le_distanze()
        Dim ombra As New CENED_2_0.ombreServiceType With {.input = New CENED_2_0.ombreInputType With {
            .a_o = 0.6, .b_o = 0.8, .c_f_sx = 0.5, .d_f_sx = 0.3, .c_f_dx = 0.7, .d_f_dx = 0.4}}
        Dim disp As New CENED_2_0.dispersioneType With {.rifOmbre = 1, .rifOmbreSpecified = True}
        Dim metodo = GetType(CENED0_2.Importa_CENED2).GetMethod("creaApporti", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim apporti = CType(metodo.Invoke(New CENED0_2.Importa_CENED2, {disp, New Dictionary(Of Integer, CENED_2_0.ombreServiceType) From {{1, ombra}},
            New TERMOLOG.Archivi.Edificio.clDispersione_11300, New Dictionary(Of Integer, Integer), 0, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA}), List(Of TERMOLOG.Archivi.clApportoSolare))
        Dim aggetto = apporti.Single(Function(a) a.tipoApporto = TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE)
        Assert.Equal(0.8, aggetto.AggettoOrizzontale_b)
        Assert.Equal(0.6, aggetto.AggettoOrizzontale_a + aggetto.AggettoOrizzontale_H / 2, 6)
        Dim sx = apporti.Single(Function(a) a.tipoApporto = TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO)
        Assert.Equal(0.5, sx.AggettoVerticale_c + sx.AggettoVerticale_B / 2, 6)
        Dim dx = apporti.Single(Function(a) a.tipoApporto = TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO)
        Assert.Equal(0.7, dx.AggettoVerticale_c + dx.AggettoVerticale_B / 2, 6)
    End Sub

End Class
