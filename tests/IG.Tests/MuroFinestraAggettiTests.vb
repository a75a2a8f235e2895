Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Xunit

Public Class MuroFinestraAggettiTests

    ' Bring to front on the level's first element, a wall whose child sits right after it: the wall goes
    ' to the end, then its child after it.
    <Fact>
    Public Sub PortaInPrimoPianoIlPrimoElementoConIlFiglio()
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            For y = 0 To 6 Step 3
                ig.Aggiungi_Involucro_Parete(0, y, 4, y, 1, 0.3)
            Next
            Dim muri = ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).ToList()
            muri.ForEach(Sub(s) s.Grafica.Selezionata = False)
            muri(0).Grafica.Selezionata = True
            muri(1).GUIDMadre = muri(0).GUID
            GetType(TERMOLOG.IG.IG).GetMethod("PortaInPrimoPianoToolStripMenuItem_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(ig, {Nothing, EventArgs.Empty})
            Assert.Equal({muri(2).GUID, muri(0).GUID, muri(1).GUID}, ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Select(Function(s) s.GUID))
        End Using
    End Sub

    ' Removing the automatic overhangs: the second wall's leading automatic one goes too, although the
    ' first wall kept a manual one.
    <Fact>
    Public Sub AggettiAutomaticiToltiSuOgniMuro()
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.Aggiungi_Involucro_Parete(0, 0, 4, 0, 1, 0.3)
            ig.Aggiungi_Involucro_Parete(0, 3, 4, 3, 1, 0.3)
            Dim muri = ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).ToList()
            muri(0).Proprietà.GliAggetti.Add(New Aggetto)
            muri(1).Proprietà.GliAggetti.AddRange({New Aggetto With {.Automatico = True}, New Aggetto})
            ig.Aggetti_EliminaAutomatici()
            Assert.Single(muri(1).Proprietà.GliAggetti)
            Assert.False(muri(1).Proprietà.GliAggetti(0).Automatico)
        End Using
    End Sub

    ' A wall drawn from the TermoPAD markers over a window marker gets that window, 1.2 m long.
    <Fact>
    Public Sub FinestraDalSegnapostoSulMuro()
        Using ig As New TERMOLOG.IG.IG
            ig.Size = New Size(800, 600)
            ig.IO_Nuovo()
            ig.initD2D()
            ig.D2DImpianto.BMPP_Scala = 19
            ig.pEdificio.Livelli(0).SfondoDXF = New TERMOLOG.Archivi.DXF.SfondoDXF With {.Scala = 1}
            ig.pEdificio.Livelli(0).Bottoni.Add(New Bottone With {.Tipo = Bottone.ETIPO_BOTTONE.FINESTRINO, .X = 2, .Y = 0, .Dimensione = 120, .Altezza = 140})
            GetType(TERMOLOG.IG.IG).GetProperty("pDaOggettoTermopad", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(ig, True)
            ig.Aggiungi_Involucro_Parete(0, 0, 4, 0, 1, 0.3)
            Dim muro = ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Single(Function(s) s.IsParete())
            Dim finestra = ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Single(Function(s) s.GUIDMadre = muro.GUID)
            Assert.Equal(1.2, finestra.Lunghezza, 3)
        End Using
    End Sub

    ' The extent of a hidden background is the empty rectangle at the origin.
    <Fact>
    Public Sub IngombroDelloSfondoNascostoVuoto()
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.pEdificio.Livelli(0).SfondoDXF = New TERMOLOG.Archivi.DXF.SfondoDXF With {.Visibile = False}
            Assert.Equal(New RectangleF(0, 0, 0, 0), ig.DXF_Ingombro())
        End Using
    End Sub

End Class
