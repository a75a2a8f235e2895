Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

' What the structure panels save (hourly model, checks, layer grid).
Public Class PannelliStruttureTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' A wall shown in the hourly-model panel, the user RC scheme ticked and the outer radiative coefficient box
    ' emptied: the save goes through, keeps the coefficient and stores the scheme.
    <Fact> Sub Pannello_dinamico_salva_lo_schema_utente_con_un_coefficiente_vuoto()
        Dim parete As New Global.TERMOLOG.Archivi.Elementi.Opaca With {.hre = 4.5, .SchemaUtente = False}
        Using c As New Termolog.ctrOpaca_Dinamico
            c.Mostra(parete)
            CType(Campo(c, "chkOrario_SchemaUtente"), DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
            CType(Campo(c, "txthre"), System.Windows.Forms.TextBox).Text = ""
            c.Registra(parete)
        End Using
        Assert.True(parete.SchemaUtente)
        Assert.Equal(4.5, parete.hre)
    End Sub

    ' A wall given blowing-in insulation and a U before the works of 1.2 in the checks panel: saving stores both.
    <Fact> Sub Pannello_verifiche_salva_isolamento_e_U_prima()
        Dim parete As New Global.TERMOLOG.Archivi.Elementi.Opaca
        Using c As New Termolog.ctrOpaca_Norma With {.istanzaOpaca = parete}
            CType(Campo(c, "CmbIsolamento"), System.Windows.Forms.ComboBox).SelectedIndex = 3
            CType(Campo(c, "txtboxUprima"), System.Windows.Forms.Control).Text = (1.2).ToString()
            c.Registra()
        End Using
        Assert.Equal(3, parete.Insufflaggio)
        Assert.Equal(1.2, parete.UPrima, 6)
    End Sub

    ' A wall of three layers without surface films, the middle one made 150-250 km away: reversed and saved, the
    ' layers come back the other way round and the middle one keeps its distance.
    <Fact> Sub Stratigrafia_invertita_e_salvata_ribalta_gli_strati()
        Dim parete As New Global.TERMOLOG.Archivi.Elementi.Opaca
        For Each l In {("A", 0), ("B", 2), ("C", 0)}
            parete.Materiali.Add(New Global.TERMOLOG.Archivi.Elementi.Materiale With {.Id = 1, .Nome = l.Item1, .Tipo = 1, .Spessore = 100, .Lambda = 0.5F, .DistanzaProduzione = l.Item2})
        Next
        Using c As New Termolog.ctrOpaca_Stratigrafia With {.Struttura = parete}
            c.New_Load()
            CType(Campo(c, "btnInverti"), DevComponents.DotNetBar.ButtonItem).RaiseClick()
            c.Registra()
        End Using
        Assert.Equal({"C", "B", "A"}, parete.Materiali.Select(Function(m) m.Nome).ToArray())
        Assert.Equal(2, parete.Materiali(1).DistanzaProduzione)
    End Sub

End Class
