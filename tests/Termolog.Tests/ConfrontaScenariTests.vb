Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports Xunit

' The comparison of scenarios (ctrTabConfronta, ctrTabConfrontaNew) and the scenario editor
' (frmConfronta_Scenario).
Public Class ConfrontaScenariTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Cartella() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "i92d_" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Sub Imposta(o As Object, nome As String, valore As Object)
        o.GetType().GetField(nome, Tutti).SetValue(o, valore)
    End Sub

    ' A new project in its own temp folder, with an empty building.
    Private Shared Function NuovoProgetto() As String
        Dim d = Cartella()
        ClGlobal.prog = New clProgetto(d, True)
        ClGlobal.folderTemp = d
        ClGlobal.edificio = New Edificio.Edificio(True)
        Return d
    End Function

    ''' <summary>A scenario precalculated for the economic evaluation shows its note under the Note column, the last one,
    ''' like every other scenario row.</summary>
    <Fact> Sub Scenario_precalcolato_mostra_la_nota_sotto_la_colonna_Note()
        Dim d = NuovoProgetto()
        Using c As New Termolog.ctrTabConfronta()
            Imposta(c, "pProgettoCorrente", ClGlobal.prog)
            Imposta(c, "Mostra_15459", True)
            Imposta(c, "pScenari", New Scenari("", d) From {New Scenario("s1", d) With {.Descrizione = "Da prezzario", .PrecalcolatoPerVAN = True, .Note = "nota"}})
            c.GetType().GetMethod("Scenari_Mostra_Confronta", Tutti).Invoke(c, New Object() {False})
            Dim albero = CType(Campo(c, "AlberoCorrente"), DevComponents.AdvTree.AdvTree)
            Dim riga = albero.Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(n) n.Name = "s1")
            Assert.Equal(albero.Columns.Count, riga.Cells.Count)
            Assert.Equal("nota", riga.Cells(albero.Columns.Count - 1).Text)
        End Using
    End Sub

    ''' <summary>In the scenario editor a valve intervention is listed with the valve icon.</summary>
    <Fact> Sub Intervento_sulle_valvole_ha_la_sua_icona()
        Dim d = NuovoProgetto()
        Using f As New Termolog.frmConfronta_Scenario(ClGlobal.edificio.GUID)
            f.Scenari = New Scenari(ClGlobal.edificio.GUID, d)
            f.Scenario = New Scenario("s1", d) With {.Descrizione = "Valvole"}
            f.Scenario.Sostituzioni.Add(New Sostituzione With {.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE})
            f.Mostra()
            Dim elenco = CType(f.Controls.Find("ListView1", True)(0), ListView)
            Assert.Equal(2, elenco.Items(0).ImageIndex)
        End Using
    End Sub

    ''' <summary>A photovoltaic intervention whose costs are not entered yet counts 0 for the panels and the batteries
    ''' in the deductions, not NaN.</summary>
    <Fact> Sub Fotovoltaico_senza_costi_conta_zero_nelle_detrazioni()
        Dim d = NuovoProgetto()
        Dim s As New Scenario("s1", d)
        s.Sostituzioni.Add(New Sostituzione With {.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO, .GUIDSolareFoto = Guid.NewGuid().ToString()})
        s.AggiornaValutazioneDetrazioni(False, Nothing)
        With s.ValutazioneDetrazioni.DatiInput
            Assert.Equal({0.0F, 0.0F, 0.0F, 0.0F}, {.CostiPerFotovoltaico.AltriCosti, .CostiPerFotovoltaico.IVA, .CostiPerBatterieFotovoltaico.AltriCosti, .CostiPerBatterieFotovoltaico.IVA})
        End With
    End Sub

    ''' <summary>Opening the scenarios of the project for a replacement takes the whole building's first scenario as the
    ''' chosen one.</summary>
    <Fact> Sub Scenari_del_progetto_partono_dal_primo_scenario_dell_edificio()
        Dim d = NuovoProgetto()
        Dim scenari As New Scenari(ClGlobal.edificio.GUID, d) From {New Scenario("s1", d) With {.Descrizione = "Cappotto"}}
        scenari.Salva(True)
        Using c As New Termolog.ctrTabConfrontaNew()
            c.CreateControl()
            c.New_Load()
            c.selezionaQualcosa()
            Assert.Equal("s1", c.Scenario?.GUID)
        End Using
    End Sub

End Class
