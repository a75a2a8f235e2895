Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.IG
Imports TERMOLOG.IG.GB_XML
Imports Xunit

Public Class IGPontiGbXMLTests

    ' gbXML import: a construction whose U-value is already in W/(m² K) keeps it, and a window type's U-value in
    ' Btu/(h ft² °F) becomes W/(m² K) (1 Btu/(h ft² °F) = 5.678 W/(m² K)), as the construction's does.
    <Fact>
    Public Sub ImportaGbXML_UValueInWattPerMetroQuadroKelvin()
        Dim tipoH = GetType(Helper_gbXML), flags = Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic
        Dim costruzione As New Construction With {
            .Items = {New Uvalue With {.unit = uValueUnitEnum.WPerSquareMeterK, .Value = 0.8D}, New LayerId With {.layerIdRef = "L1"}},
            .ItemsElementName = {ItemsChoiceType10.Uvalue, ItemsChoiceType10.LayerId}}
        Dim args As Object() = {costruzione, "", "", 0.0, TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Opaca}
        tipoH.GetMethod("ImportagbXML_fromConstructiongbxml_to_epix", flags).Invoke(Nothing, args)
        Assert.Equal(0.8, CDbl(args(3)), 4)

        Dim finestra As New WindowType With {
            .Items = {New Uvalue With {.unit = uValueUnitEnum.BtuPerHourSquareFtF, .Value = 0.5D}},
            .ItemsElementName = {ItemsChoiceType17.Uvalue}}
        Dim argsF As Object() = {finestra, "", "", 0.0, 0, False}
        tipoH.GetMethod("ImportagbXML_fromWindowgbxml_to_epix", flags).Invoke(Nothing, argsF)
        Assert.Equal(2.839, CDbl(argsF(3)), 3)
    End Sub

    ' The roof-joint command adds a horizontal bridge at given end heights; a second one on the same wall segment
    ' at other heights (a sloping roof over the same wall) is added too, while the very same one is not.
    <Fact>
    Public Sub SecondoPonteOrizzontaleAdAltreQuote()
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.progettoCorrente = New clProgetto
            Dim muro As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE) With {.GUID = "muro", .Verso = "Esterno"}
            muro.Grafica.Punti = New List(Of PointF) From {New PointF(0, 0), New PointF(5, 0)}
            ig.pEdificio.Livelli(0).Strutture.Add(muro)
            Dim aggiungi = GetType(TERMOLOG.IG.IG).GetMethod("PontiTermici_AggiungiOrizzontale2", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            For Each h In {New Single() {3, 3}, New Single() {3.5F, 4}, New Single() {3, 3}}
                aggiungi.Invoke(ig, {0.0F, 0.0F, 5.0F, 0.0F, 7, "muro", "PT", True, 3.0F, 0, h(0), h(1), "interno", New List(Of String), Color.Empty, Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Soffitti})
            Next
            Dim ponti = ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Where(Function(s) s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteOrizzontale).ToList()
            Assert.Equal(2, ponti.Count)
            Assert.Equal(4.0F, ponti(1).H2)
        End Using
    End Sub
End Class
