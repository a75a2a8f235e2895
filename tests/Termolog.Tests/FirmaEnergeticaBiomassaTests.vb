Imports System.Reflection
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports Xunit

' Energy signature readings, bill-of-quantities directives, biomass generator auxiliaries.
Public Class FirmaEnergeticaBiomassaTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(Of T)(o As Object, nome As String) As T
        Dim f = o.GetType().GetField("_" & nome, Tutti)
        If f IsNot Nothing Then Return CType(f.GetValue(o), T)
        Return CType(o.GetType().GetProperty(nome, Tutti).GetValue(o), T)
    End Function

    Private Shared Function Privato(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    ' A building with two readings of the heating season, the first with a note.
    Private Shared Sub EdificioConLetture()
        Dim d = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "i90b_" & Guid.NewGuid.ToString("N"))).FullName
        ClGlobal.prog = New clProgetto(d, True)
        ClGlobal.folderTemp = d
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio(True)
        ClGlobal.edificio.Consumi = New clConsumi
        ClGlobal.edificio.Consumi.Add(New clConsumo With {.Dal = New Date(2023, 1, 1), .Al = New Date(2023, 1, 31), .GradiGiorno = 450, .Consumo = 300, .Ore = 14, .Note = "Lettura stimata"})
        ClGlobal.edificio.Consumi.Add(New clConsumo With {.Dal = New Date(2023, 2, 1), .Al = New Date(2023, 2, 28), .GradiGiorno = 380, .Consumo = 250, .Ore = 14})
    End Sub

    ''' <summary>The energy signature of the calculation results, drawn again (chart tab, report) after it is shown, keeps the
    ''' building's readings and their notes.</summary>
    <Fact> Sub Firma_del_calcolo_ridisegnata_tiene_le_letture()
        EdificioConLetture()
        Using firma As New Termolog.ctrFirma(False)
            firma.New_Load(ClGlobal.folderTemp)
            Privato(firma, "Grafico")
        End Using
        Assert.Equal(2, ClGlobal.edificio.Consumi.Count)
        Assert.Equal("Lettura stimata", ClGlobal.edificio.Consumi.Item(0).Note)
    End Sub

    ''' <summary>The fuel readings panel shows the stored notes again, so saving after a reload keeps them.</summary>
    <Fact> Sub Letture_del_combustibile_ricaricate_tengono_le_note()
        EdificioConLetture()
        Using firma As New Termolog.ctrFirmaCombustibile(False)
            firma.New_Load()
            firma.Registra()
        End Using
        Assert.Equal(2, ClGlobal.edificio.Consumi.Count)
        Assert.Equal(New Date(2023, 2, 1), ClGlobal.edificio.Consumi.Item(1).Dal)
        Assert.Equal("Lettura stimata", ClGlobal.edificio.Consumi.Item(0).Note)
    End Sub

    ''' <summary>A directive asking for a thickness of at least and at most 10 holds for a thickness of 10.</summary>
    <Fact> Sub Direttiva_del_computo_con_minore_o_uguale_e_maggiore_o_uguale()
        Dim sezione As New Termolog.clDomandeComputo With {.codice = "S1"}
        sezione.domande.Add(New Termolog.clDomandaComputo With {.codice = "SPESS", .tipo = Termolog.clDomandaComputo.E_tipoDomanda.TESTO, .value = "10", .condizionatoA = ""})
        Dim direttiva As New Termolog.clDirettivaComputo With {.codice = "SPESS>=10&SPESS<=10"}
        Dim questionario As New Termolog.clQuestionarioComputo
        questionario.sezioni.Add(sezione)
        questionario.direttive.Add(direttiva)
        Using domande As New Termolog.ctrDomandeComputo
            GetType(Termolog.ctrDomandeComputo).GetField("questionarioComputo", Tutti).SetValue(domande, questionario)
            GetType(Termolog.ctrDomandeComputo).GetField("dizionarioProprietà", Tutti).SetValue(domande, New Dictionary(Of String, Single))
            Privato(domande, "calcola")
        End Using
        Assert.True(direttiva.ok)
    End Sub

    ''' <summary>Simplified method, a 24 kW water boiler with fan: the auxiliaries at intermediate load are 15 · 24^0.48 W.</summary>
    <Fact> Sub Biomassa_ausiliari_a_carico_intermedio_dalla_potenza_in_kW()
        Using gen As New Termolog.ctrGEN_Biomassa
            Dim tipo = Campo(Of ComboBox)(gen, "cmbTipoGeneratore")
            tipo.Items.Clear()
            tipo.Items.AddRange({"Murale", "Standard"})
            tipo.SelectedIndex = 1
            Campo(Of Object)(gen, "txtFi_gn_Pn_Semp").TextBox.Value = 24
            Assert.Equal(15 * 24 ^ 0.48, CDbl(Privato(gen, "Calcola_Waux_Pint_Semplificato")), 3)
        End Using
    End Sub

End Class
