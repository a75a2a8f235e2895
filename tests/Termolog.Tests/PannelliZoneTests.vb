Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' Zone panels that must keep what the user chose or typed.
Public Class PannelliZoneTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    ' A cooling branch stored with the fourth control system ("other", its own text): shown and saved again, it keeps
    ' both.
    <Fact> Sub Regolazione_raffrescamento_con_altro_sistema_di_controllo_si_conserva()
        Dim c As New Termolog.ctrZONA_Regolazione_RAFF
        c.Mostra(New cl_Ramificazione_C With {.cmbSistemaControllo = 3, .AltroSistemaControllo = "Termostato a tempo"})
        Dim salvata As New cl_Ramificazione_C
        c.Registra(salvata)
        Assert.Equal(3, salvata.cmbSistemaControllo)
        Assert.Equal("Termostato a tempo", salvata.AltroSistemaControllo)
    End Sub

    ' The zone's air change rate, the calculator opened from its button and closed with Cancel: the rate stays.
    <Fact> Sub Calcolo_ricambi_aria_annullato_lascia_il_valore()
        Dim c As New Termolog.ctrZone
        Dim ricambi = Campo(c, "txtVentAria")
        ricambi.Value = 0.5
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.OfType(Of frmDiagnosi_n).ToList()
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Try
            Esegui(c, "btnCalcolaRicambiAria_Click", Nothing, EventArgs.Empty)
        Finally
            t.Stop()
        End Try
        Assert.Equal(0.5, CDbl(ricambi.Value), 3)
    End Sub

    ' A heated zone of a new project renamed with a space after the name and saved again: stored without the space,
    ' as the name check compares it.
    <Fact> Sub Zona_rinominata_con_spazio_finale_registrata_senza()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Esegui(f, "btnZone_Nuova_Click", Nothing, EventArgs.Empty)
        Dim zone = Campo(Campo(f, "CtrHOME_Zone1"), "CtrLeZone1")
        Dim editor = Campo(zone, "CtrZONA1")
        Try
            Campo(editor, "txtDescrizione_Zona").Text = "Alloggio"
            Campo(editor, "cmbClassificazione").SelectedIndex = 0
            For Each v In {("txtSupLorda_Zona", 100.0), ("txtHMediaLorda_Zona", 3.0), ("txtVLordo_Zona", 300.0), ("txtSupUtile_Zona", 80.0), ("txtHMediaNetta_Zona", 2.7), ("txtVNetto_Zona", 216.0)}
                Campo(editor, v.Item1).TextBox.Value = v.Item2
            Next
            Assert.True(CBool(zone.ctrZona_Locale_Registra(False)))

            Campo(editor, "txtDescrizione_Zona").Text = "Alloggio nord "
            Assert.True(CBool(editor.Registra_Zona(False)))
        Finally
            zone.VaiInLock()
        End Try

        Dim letta As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        letta.readFromDB(Nothing, CInt(Campo(editor, "LaZonaR").Id), False, False)
        Assert.Equal("Alloggio nord", letta.Descrizione)
    End Sub

    ' The archive viewer's preview with no file picked (as its window opens it): the wait panel does not stay over it.
    <Fact> Sub Anteprima_senza_file_non_resta_in_attesa()
        Using f As New Form
            Dim v As New Termolog.ctrViewer With {.Dock = DockStyle.Fill}
            f.Controls.Add(v)
            f.Show()
            v.NomeFile = ""
            Assert.False(CType(Campo(v, "PanelWait"), Panel).Visible)
        End Using
    End Sub

End Class
