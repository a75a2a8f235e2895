Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The bill import and the losses import's transmittances.
Public Class ImportaBolletteTrasmittanzeTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Sub Imposta(o As Object, nome As String, valore As Object)
        o.GetType().GetField(nome, Tutti).SetValue(o, valore)
    End Sub

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    ''' <summary>Bill import of a portal's electricity CSV (header row skipped, as by default): one bill a month, each with
    ''' the meter point of column 1 and the step from the previous month's end, and no bill past the last month.</summary>
    <Fact> Sub Bollette_da_CSV_elettrico_una_per_mese_con_il_suo_POD()
        Dim messaggi As New Timer With {.Interval = 200}
        AddHandler messaggi.Tick, Sub()
                                      For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                          m.BeginInvoke(New Action(AddressOf m.Close))
                                      Next
                                  End Sub
        Using f As New Termolog.frmImportaBolletta
            Dim g = CType(Campo(f, "gridBollette"), Syncfusion.Windows.Forms.Grid.GridControl)
            g.ColCount = 3
            g.RowCount = 4
            Dim righe = {({"POD", "DATA_LETTURA", "LETTURA_F1"}), ({"IT001E", "01/01/2020", "1000"}), ({"IT001E", "01/02/2020", "1310"}), ({"IT001E", "01/03/2020", "1600"})}
            For r = 1 To 4
                For c = 1 To 3
                    g(r, c).Text = righe(r - 1)(c - 1)
                Next
            Next
            Imposta(f, "pIsCSV", True)
            Imposta(f, "pIsCSV_Elettricita", True)
            messaggi.Start()
            Try
                Esegui(f, "Registra")
            Finally
                messaggi.Dispose()
            End Try
            Dim bollette = f.bollette
            ' 10 a day: January 1000 to 1300, February to 1590, March (along the last step) to 1900.
            Assert.Equal({1, 2, 3}, bollette.Select(Function(b) b.Dal.Month).ToArray())
            Assert.All(bollette, Sub(b) Assert.Equal("IT001E", b.POD))
            Assert.Equal(300.0, bollette(0).Consumo1, 6)
            Assert.Equal(290.0, bollette(1).Consumo1, 6)
            Assert.Equal(310.0, bollette(2).Consumo1, 6)
            Assert.Equal(New Date(2020, 3, 31), bollette(2).Al)
        End Using
    End Sub

    ''' <summary>Losses import, structures table: a window with double glazing (frame 2.8, glass 2.0) takes the table's U of
    ''' glass 2.0, not a value carried along the single-glazing bracket.</summary>
    <Fact> Sub Finestra_con_vetro_doppio_prende_la_U_della_tabella()
        Using f As New Termolog.frmImportaDispersioniExcel(IO.Path.GetTempPath(), New clProgetto)
            Dim u = CDbl(Esegui(f, "dammiTrasmittanza", "Finestra", "", CByte(0), CByte(2), CByte(0), CByte(0)))
            Assert.Equal(2.45, u, 2)
        End Using
    End Sub

    ''' <summary>Losses import, structures table: a pitched roof (typology A) of insulated structure (typology B, third
    ''' entry) takes its U from the pitched roofs' table, not 0.</summary>
    <Fact> Sub Copertura_a_falde_prende_la_U_dei_tetti_a_falde()
        Using f As New Termolog.frmImportaDispersioniExcel(IO.Path.GetTempPath(), New clProgetto)
            Dim attesa = CSng(Termolog.CTIR15_bis.GetU_Prospetto6(Termolog.CTIR15_bis.E_TIPO_PROSPETTO6.STRUTTURE_COIBENTATE, 0, 0, 30))
            Assert.True(attesa > 0)
            Dim u = CDbl(Esegui(f, "dammiTrasmittanza", "Copertura", "30", CByte(1), CByte(2), CByte(0), CByte(0)))
            Assert.Equal(CDbl(attesa), u, 3)
        End Using
    End Sub
End Class
