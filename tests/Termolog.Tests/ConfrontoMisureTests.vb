Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports Xunit

' The comparison's measure panels.
Public Class ConfrontoMisureTests

    Private Shared Function Campo(Of T)(o As Object, nome As String) As T
        Dim f = o.GetType().GetField("_" & nome, BindingFlags.Instance Or BindingFlags.NonPublic)
        If f IsNot Nothing Then Return CType(f.GetValue(o), T)
        Return CType(o.GetType().GetProperty(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(o), T)
    End Function

    ''' <summary>A wall replacement on the north and south faces of a SuperBonus project.</summary>
    Private Shared Function CappottoNordSud() As Sostituzione
        FinestraPulsantiTests.FinestraConNuovoProgetto()
        ClGlobal.prog.SuperBonus = True
        Return New Sostituzione With {.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, .TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
            .EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Esposizione, .Estensione = New List(Of String) From {"N", "S"}}
    End Function

    ''' <summary>Scenario editor's measure panel: the stored faces come back ticked, and a face unticked leaves the extent.</summary>
    <Fact> Sub Scenario_esposizione_tolta_esce_dall_estensione()
        Dim s = CappottoNordSud()
        Using c As New Termolog.ctrConfrontaIntervento
            c.TipoREN = Scenario.E_TIPO_REN.REN1
            c.New_LOAD(ClGlobal.edificio, ClGlobal.edificio.GUID, ClGlobal.prog, ClGlobal.folderTemp, False, False, False, "")
            c.Sostituzione = s
            c.Aggiorna()
            Assert.True(Campo(Of CheckBox)(c, "chkEsposizioneN").Checked)
            Assert.True(Campo(Of CheckBox)(c, "chkEsposizioneS").Checked)
            Campo(Of CheckBox)(c, "chkEsposizioneS").Checked = False
            Assert.Equal({"N"}, s.Estensione)
        End Using
    End Sub

    ''' <summary>Tax-bonus measure panel: the same, on the panel that edits the stored measure itself.</summary>
    <Fact> Sub Bonus_esposizione_tolta_esce_dall_estensione()
        Dim s = CappottoNordSud()
        Using c As New Termolog.ctrConfronta_Intervento
            c.Sostituzione = s
            c.GruppiPresenti = New List(Of String)
            c.New_Load()
            Assert.True(Campo(Of CheckBox)(c, "chkEsposizioneN").Checked)
            Assert.True(Campo(Of CheckBox)(c, "chkEsposizioneS").Checked)
            Campo(Of CheckBox)(c, "chkEsposizioneS").Checked = False
            Assert.Equal({"N"}, s.Estensione)
        End Using
    End Sub

    ''' <summary>Incentive improvement of a double window: its second glazing gets the triple glass too, and that glass's Ug.</summary>
    <Fact> Sub Finestra_doppia_migliorata_cambia_anche_il_secondo_vetro()
        ' The glass is made from the archive's glass and gas rows.
        Dim archivio = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(archivio))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio, True)
        FinestraPulsantiTests.FinestraConNuovoProgetto()
        Using c As New Termolog.ctrConfrontaIntervento
            c.New_LOAD(ClGlobal.edificio, ClGlobal.edificio.GUID, ClGlobal.prog, ClGlobal.folderTemp, False, False, False, "")
            Dim db = TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp)
            Dim args As Object() = {New Global.TERMOLOG.Archivi.Elementi.Finestra(db, ClGlobal.prog, ClGlobal.folderTemp) With {.Doppio = True}, 1.3F, "Finestra", "S"}
            c.GetType().GetMethod("MiglioraFinestra", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, args)
            Dim f = CType(args(0), Global.TERMOLOG.Archivi.Elementi.Finestra)
            Assert.Equal("vetro triplo (4-12-4-12-4) aria BE", f.secondoVetro.NomeOpaca_Vetro)
            Assert.True(f.primoVetro.Ug > 0)
            Assert.Equal(f.primoVetro.Ug, f.secondoVetro.Ug)
        End Using
    End Sub

    ''' <summary>Measure panel with the REN lists (skipREN off): a thermal bridge's measure shown and saved stays a thermal bridge.</summary>
    <Fact> Sub Intervento_su_ponte_termico_resta_ponte_termico()
        FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim s As New Sostituzione With {.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, .TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_PONTE}
        Using c As New Termolog.ctrConfronta_Intervento With {.skipREN = False, .TipoREN = Scenario.E_TIPO_REN.REN1}
            c.Sostituzione = s
            c.GruppiPresenti = New List(Of String)
            c.New_Load()
            c.Registra()
        End Using
        Assert.Equal(Sostituzione.E_TIPO_STRUTTURAS.E_PONTE, s.TipoStruttura)
    End Sub

    ''' <summary>Scenario wizard on a dwelling whose only dispersing element is a thermal bridge: the bridge's row finds its
    ''' own scenario at the index its Tag holds.</summary>
    <Fact> Sub Wizard_con_soli_ponti_la_riga_trova_il_suo_scenario()
        FinestraTests.NuovoProgettoConParete(0)
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & ClGlobal.File_DB)
            cn.Open()
            Using cmd = cn.CreateCommand()
                cmd.CommandText = "UPDATE Dispersioni SET tipostru = @tipo"
                cmd.Parameters.AddWithValue("@tipo", CInt(clProprietaProgetto.E_TIPO_STRUTTURA.PONTE))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Using w As New Termolog.ctrConfronta_Wizard
            Const Privati = BindingFlags.Instance Or BindingFlags.NonPublic
            w.GetType().GetMethod("Mostra", Privati, Nothing, {GetType(String)}, Nothing).Invoke(w, {ClGlobal.edificio.GUID})
            Dim riga = Campo(Of ListView)(w, "ListViewEx2").Items.Cast(Of ListViewItem)().Single()
            Dim scenari = CType(w.GetType().GetField("pScenari", Privati).GetValue(w), Scenari)
            Assert.Contains(scenari(CInt(riga.Tag)).Sostituzioni, Function(x) x.GUID = riga.Name)
        End Using
    End Sub

    ''' <summary>Measure chooser: a generator picked from its button's popup after a click on the pumps' button reports the generators' measure.</summary>
    <Fact> Sub Scelta_voce_del_menu_riporta_il_bottone_che_la_contiene()
        ClGlobal.prog = New clProgetto
        Using c As New Termolog.ctrConfronta_Selezione
            Dim scelto As Object() = Nothing
            AddHandler c.SottoScenarioSelezionato, Sub(ren, sost, testo, tag) scelto = {ren, sost, testo, tag}
            Dim R = Scenario.E_TIPO_REN.REN3
            c.AddGeneratoreH("Caldaia a condensazione", "CT1")
            c(R, Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE).PerformClick()
            c(R, Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE).SubItems(0).RaiseClick()
            Assert.Equal(New Object() {R, Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE, "Caldaia a condensazione", "CT1"}, scelto)
        End Using
    End Sub
End Class
