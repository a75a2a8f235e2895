Imports System.IO
Imports System.Xml
Imports TERMOLOG.Archivi.Edificio
Imports Xunit

' An overhang saved to XML and read back keeps its id, its description and its type.
Public Class AggettoXmlTests

    <Fact> Sub Aggetto_riletto_tiene_id_descrizione_e_tipo()
        Dim a As New clAggetto With {.Id = 7, .descrizione = "Balcone 1", .tipoAggetto = clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE,
                                     .AggettoOrizzontale_a = 0.5F, .AggettoOrizzontale_b = 1.2F, .AggettoOrizzontale_H = 1.0F}
        Dim sw As New StringWriter
        Using w = XmlWriter.Create(sw)
            a.WriteXml(w)
        End Using

        Dim letto As New clAggetto
        Using r = XmlReader.Create(New StringReader(sw.ToString()))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using

        Assert.Equal(7, letto.Id)
        Assert.Equal("Balcone 1", letto.descrizione)
        Assert.Equal(clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE, letto.tipoAggetto)
        Assert.Equal(1.2F, letto.AggettoOrizzontale_b)
    End Sub

End Class
