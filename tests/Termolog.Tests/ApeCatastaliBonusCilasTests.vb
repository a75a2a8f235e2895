Imports System.IO
Imports System.Reflection
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports Termolog.BonusFiscali.clBonusFiscali
Imports Xunit

' The APE cadastral sub-units, the pre-works panel, the tax-bonus checks and the CILAS works text.
Public Class ApeCatastaliBonusCilasTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "i116b_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ClGlobal.prog = New clProgetto
        ClGlobal.folderTemp = d
        ClGlobal.edificio = New Edificio.Edificio(True)
        Return d
    End Function

    Private Shared Function Invoca(o As Object, nome As String, ParamArray argomenti As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, argomenti)
    End Function

    ''' <summary>A cadastral record with two sub-unit ranges is read back with both ranges and the element after them.</summary>
    <Fact> Sub APE_subalterni_riletti_con_l_elemento_che_segue()
        Dim c As New APEV12.typeDatiCatastali With {.foglio = "12", .particella = "345",
            .subalterni = New APEV12.typeDatiCatastaliSubalterni With {.subDA = {"1", "5"}, .subA = {"3", "8"}},
            .altriSubalterni = {"20"}}
        Dim s As New XmlSerializer(GetType(APEV12.typeDatiCatastali))
        Dim r As APEV12.typeDatiCatastali
        Using sw As New StringWriter
            s.Serialize(sw, c)
            Using sr As New StringReader(sw.ToString)
                r = CType(s.Deserialize(sr), APEV12.typeDatiCatastali)
            End Using
        End Using
        Assert.Equal({"1", "5"}, r.subalterni.subDA)
        Assert.Equal({"3", "8"}, r.subalterni.subA)
        Assert.Equal({"20"}, r.altriSubalterni)
    End Sub

    ''' <summary>A project saved with no units before the works shows 1 unit, not the previous project's count.</summary>
    <Fact> Sub AnteOperam_senza_unita_non_tiene_il_numero_del_progetto_precedente()
        Cartella()
        Using c As New Termolog.BonusFiscali.ctrAnteOperam
            ClGlobal.prog.AnteOperam = New clAnteOperam With {.NrUI = 4}
            c.New_Load()
            Dim txtUI = CType(c.Controls.Find("txtUI", True).Single, Windows.Forms.NumericUpDown)
            Assert.Equal(4D, txtUI.Value)
            ClGlobal.prog.AnteOperam = New clAnteOperam With {.NrUI = 0}
            c.New_Load()
            Assert.Equal(1D, txtUI.Value)
        End Using
    End Sub

    ''' <summary>Checks run with no calculated results (the calculation gave none) are not marked verified.</summary>
    <Fact> Sub Verifiche_senza_risultati_non_sono_verificate()
        Cartella()
        Using c As New Termolog.BonusFiscali.ctrDetrazioni
            Invoca(c, "InitControlloVerifiche")
            Dim istanza As New Termolog.BonusFiscali.clIstanzaDetrazioni(True)
            c.GetType().GetField("clDetrazioni", Tutti).SetValue(c, istanza)
            Invoca(c, "Verifica_AreaSerramenti")
            Invoca(c, "Verifica_Strutture")
            Assert.Equal(STATO_VERIFICA.NonVerificato, istanza.StatoVerifiche(VERIFICHE_DETRAZIONE.AreaSerramenti))
            Assert.Equal(STATO_VERIFICA.NonVerificato, istanza.StatoVerifiche(VERIFICHE_DETRAZIONE.Trasmittanza_Strutture))
        End Using
    End Sub

    ''' <summary>A scenario with only a photovoltaic install describes the works without a stray " e " in front.</summary>
    <Fact> Sub CILAS_solo_fotovoltaico_descrive_i_lavori_senza_congiunzione()
        Dim d = Cartella()
        Dim scenario As New Scenario("S", d)
        scenario.Sostituzioni.Add(New Sostituzione With {.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO, .SottoTipo = Sostituzione.E_SOTTOTIPO.SolareFoto})
        Using f As New Termolog.frmCILAS_Wizard
            Invoca(f, "ScopriInterventi", scenario)
            Dim cilas = f.GetType().GetField("pCilas", Tutti).GetValue(f)
            Assert.Equal("Installazione di impianto fotovoltaico", CStr(cilas.GetType().GetProperty("DescrizioneLavori").GetValue(cilas)))
        End Using
    End Sub

    ''' <summary>Replacing 30 m² of vertical wall and 10 m² of vertical window on 100 m² counts the wall, not the window, as opaque.</summary>
    <Fact> Sub Congruita_muro_verticale_opaco_finestra_no()
        Dim d = Cartella()
        Dim ui As New Edificio.UnitàImmobiliare("U") With {.GUID = "u1", .Superficie_2013 = 100}
        ClGlobal.edificio.UnitàImmobiliari.Add(ui)
        Dim muro As New clProprietaProgetto.STRUTTURA_STRUTTURE With {.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.MURATURA_VERTICALI, .id = 1}
        Dim fin As New clProprietaProgetto.STRUTTURA_STRUTTURE With {.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA_VERTICALI, .id = 1}
        ClGlobal.prog.IstanzaProprieta.gb_Strutture = {Nothing, muro, fin}
        ClGlobal.prog.IstanzaProprieta.gb_numStrutture = 2
        Dim scenario As New Scenario("S", d)
        scenario.Sostituzioni.Add(New Sostituzione With {.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.SOSTITUZIONE, .TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.MURATURE_VERTICALI, .IdPrima = 1, .Area = 30})
        scenario.Sostituzioni.Add(New Sostituzione With {.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.SOSTITUZIONE, .TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.FINESTRE_VERTICALI, .IdPrima = 1, .Area = 10})
        Dim c As New Termolog.BonusFiscali.clCongruitàIntervento
        c.PreparaPerVerifica("u1", scenario)
        Assert.Equal({True, False}, c.CongruitàStrutture.Select(Function(x) x.IsOpaca).ToArray)
        Assert.Equal(30.0, c.PercentualeInterventoOpache, 3)
        Assert.Equal("Intervento trainante", c.GetTipoInterventoOpache)
    End Sub

End Class
