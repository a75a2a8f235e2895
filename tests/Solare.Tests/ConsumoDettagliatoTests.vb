Imports TERMOLOG.Solare
Imports Xunit

' The grid of the appliances in use in a month (ctrConsumoDettagliato).
Public Class ConsumoDettagliatoTests

    Private Shared Function campo(f As Object, nome As String) As Object
        Return f.GetType().GetProperty(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Sub clic(f As Object, nome As String)
        f.GetType().GetMethod(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ' The single row typed in, then the apartment's standard set: the six appliances follow it (they overwrote it
    ' from row 1).
    <Fact>
    Public Sub SerieStandardSegueLeRigheCompilate()
        Using c As New ctrConsumoDettagliato
            Dim g = campo(c, "gridApparecchi")
            g(1, 1).Text = "Forno elettrico"
            clic(c, "btnSerieStandard_Appartamento_Click")
            Assert.Equal("Forno elettrico", g(1, 1).Text)
            Assert.Equal("Frigorifero", g(2, 1).Text)
            Assert.Equal("Computer", g(7, 1).Text)
        End Using
    End Sub

    ' A radio on from 8 to 16 every day, inverted: still seven days, each on for the other 16 hours (the day
    ' separators became "0" and the week one long day).
    <Fact>
    Public Sub InvertiMantieneISetteGiorni()
        Dim giorno(23) As Boolean
        For h = 8 To 15 : giorno(h) = True : Next
        Dim u As New TERMOLOG.Archivi.Solare.clUtenzaPhv With {.Descrizione = "Radio", .Numero = 1, .Potenza = 50, .Durata = 8, .NggUtilizzo = 31,
            .UsoSettimanale = Enumerable.Range(0, 7).Select(Function(i) CType(giorno.Clone(), Boolean())).ToList()}
        Using c As New ctrConsumoDettagliato
            c.listaUtenze = New List(Of TERMOLOG.Archivi.Solare.clUtenzaPhv) From {u}
            c.New_Load("gennaio")
            Dim g = campo(c, "gridApparecchi")
            g.CurrentCell.MoveTo(1, 1)
            clic(c, "btnCopiaFormato_Inverti_Click")
            Dim giorni = CStr(g(1, 4).Tag).Split("|"c)
            Assert.Equal(7, giorni.Length)
            Assert.All(giorni, Sub(d) Assert.Equal("111111110000000011111111", d))
            Assert.Equal(16.0, CDbl(g(1, 4).CellValue), 3)
        End Using
    End Sub

    ' The standard set, then the weekly hours of its washing machine (row 2) opened and saved: the editor shows the
    ' row's own profile (it read a list the added rows are not in, and saved an empty week), and the row's kWh follow
    ' the hours saved, 600 W x 2.6 h (18 h a week) x 28 days (they kept the set's 1 h a day).
    <Fact>
    Public Sub OreSettimanaliDellaRigaSalvate()
        Using c As New ctrConsumoDettagliato
            Dim g = campo(c, "gridApparecchi")
            clic(c, "btnSerieStandard_Appartamento_Click")
            Dim profilo = CStr(g(2, 4).Tag)
            g.CurrentCell.MoveTo(2, 1)
            clic(c, "btnCalcolaOre_Click")
            clic(c, "btnSave_Click")
            Assert.Equal(profilo, CStr(g(2, 4).Tag))
            Assert.Equal(0.6 * 2.6 * 28, CDbl(g(2, 6).CellValue), 3)
        End Using
    End Sub
End Class
