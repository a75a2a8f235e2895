Imports Xunit
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione

Public Class ConfrontaTests

    Private Shared Function Pannello(tipo As Sostituzione.E_TIPO_SOSTITUZIONES, costo As clCostoIntervento) As Termolog.ctrConfronta_Costi
        ClGlobal.prog = New clProgetto
        ClGlobal.folderTemp = IO.Path.Combine(IO.Path.GetTempPath(), "confronta_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(ClGlobal.folderTemp)
        Dim c As New Termolog.ctrConfronta_Costi
        c.Tipo = tipo
        c.Sostituzione = New Sostituzione With {.GUID = Guid.NewGuid.ToString, .Tipo = tipo}
        c.CostoIntervento = costo
        c.Dettagliato = False
        c.New_Load()
        Return c
    End Function

    Private Shared Function Costo() As clCostoIntervento
        Return New clCostoIntervento With {.CostoUnitario = 50, .Quantita = 100, .CostoElemento = 200, .NrElementi = 4, .CostoAggiuntivo = 300, .IVA = 610}
    End Function

    <Fact>
    Public Sub Costi_TotaleDellInterventoSommaVociEIva()
        ' films: 50 €/m² x 100 m² + 200 € x 4 films + 300 € extra + 610 € VAT
        Dim c = Pannello(Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE, Costo())
        Dim grid As Object = c.Controls.Find("gridCosti", True)(0)
        Assert.Equal(6100.0, CDbl(grid(4, 5).CellValue))
        Assert.Equal(6710.0, CDbl(grid(7, 5).CellValue))
        c.Registra()
        Assert.Equal(4.0, CDbl(c.CostoIntervento.NrElementi))
    End Sub

    <Fact>
    Public Sub Costi_StrutturaSenzaSerramentiScartaIlCostoPerSerramento()
        ' an opaque structure with no windows has no second cost row: its price is dropped on save
        Dim c = Pannello(Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Costo())
        Dim grid As Object = c.Controls.Find("gridCosti", True)(0)
        Assert.Equal(5910.0, CDbl(grid(7, 5).CellValue))
        c.Registra()
        Assert.Equal(0.0, CDbl(c.CostoIntervento.CostoElemento))
        Assert.Equal(50.0, CDbl(c.CostoIntervento.CostoUnitario))
    End Sub
End Class
