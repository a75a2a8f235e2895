Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Xunit

Public Class ZoneTests

    ' A heated zone with January only as heating month (31 days): H_tr 100, H_ve 20 W/K, time constant 40 h, and a
    ' heat need that gives a ratio of 0.5 at 20 °C over an outdoor mean of 0 °C (the project has no climate data).
    Private Shared Function ZonaGennaio() As clZonaRiscaldata_11300
        Dim zr As New clZonaRiscaldata_11300
        zr.outINV.ggMeseRiscaldamento(0) = 31
        zr.outINV.Htr_risc(0) = 100
        zr.outINV.Hv_EFF_risc(0) = 20
        zr.outINV.tau_Risc(0) = 40
        zr.outINV.risultatiH.Qgn(0) = 3214.08F
        Return zr
    End Function

    ' The diagnosis' thermostat profile: 20 °C from 6 to 22, the given set-back temperature otherwise.
    Private Shared Function Profilo(notte As Double) As DIAGNOSI.clZona
        Dim z As New DIAGNOSI.clZona
        For h As Integer = 0 To 23
            z.TempInt(h) = If(h < 6 OrElse h > 22, notte, 20)
        Next
        Return z
    End Function

    Private Shared Function TZona(z As DIAGNOSI.clZona) As Double
        Dim progetto = ClGlobal.prog
        ClGlobal.prog = Nothing
        Try
            Return Termolog.ctrZone.CalcolaTZona_52016(z, ZonaGennaio())
        Finally
            ClGlobal.prog = progetto
        End Try
    End Function

    <Fact> Sub Senza_attenuazione_la_zona_resta_al_set_point()
        Assert.Equal(20.0, TZona(Profilo(20)), 3)
    End Sub

    ' Night set-back to 16 °C over 7 hours a day: the reduced share 49/168 of the week cools with the decline
    ' rate -ln(0.3/0.5) and the time constant, which takes the month's mean to about 19.76 °C.
    <Fact> Sub L_attenuazione_notturna_abbassa_la_temperatura_media()
        Assert.Equal(19.759, TZona(Profilo(16)), 2)
    End Sub

    ' The copy dialog of the zone panels with noSI: the zones listed under their units; checking a unit picks all its
    ' zones, and OK gives their ids (with no plant system).
    <Fact> Sub Copia_su_zone_prende_le_zone_dell_unita_spuntata()
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio
        ClGlobal.edificio.UnitàImmobiliari = New clCollezioneUnitàImmobiliari
        ClGlobal.edificio.UnitàImmobiliari.Add(New UnitàImmobiliare("Piano terra") With {.GUID = "u1"})
        ClGlobal.edificio.UnitàImmobiliari.Add(New UnitàImmobiliare("Primo piano") With {.GUID = "u2"})
        ClGlobal.prog = New clProgetto With {.IstanzaProprieta = New clProprietaProgetto With {.gb_numZone = 3}}
        ClGlobal.prog.IstanzaProprieta.gb_Zone = {Nothing,
            New clProprietaProgetto.TIPO_ZONE With {.id = 1, .Nome = "Soggiorno", .GUIDUI_ZR = "u1"},
            New clProprietaProgetto.TIPO_ZONE With {.id = 2, .Nome = "Uffici", .GUIDUI_ZR = "u2"},
            New clProprietaProgetto.TIPO_ZONE With {.id = 3, .Nome = "Notte", .GUIDUI_ZR = "u1"}}
        Using f As New Termolog.frmSI_CopiaSuUI With {.noSI = True}
            f.Show()
            Dim albero = CType(f.GetType().GetProperty("trvZone", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), TreeView)
            Assert.Equal({"Piano terra", "Primo piano"}, albero.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            albero.Nodes(0).Checked = True
            CType(f.GetType().GetProperty("OK_Button", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), Button).PerformClick()
            Assert.Equal({1, 3}, f.listaZone.Keys.ToArray())
        End Using
    End Sub

    Private Shared Function Campo(o As Object, nome As String) As Object
        Return o.GetType().GetProperty(nome, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(o)
    End Function

    ' The lift panel of the transport service: a new lift is put on the building's only unit, and the hoist and
    ' counterweight boxes are stored as the lift's kinds (checked: with hoist / with counterweight).
    <Fact> Sub Ascensore_nuovo_registrato_sull_unica_unita()
        ClGlobal.prog = New clProgetto
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio
        ClGlobal.edificio.UnitàImmobiliari = New clCollezioneUnitàImmobiliari
        ClGlobal.edificio.UnitàImmobiliari.Add(New UnitàImmobiliare("Piano terra") With {.GUID = "u1"})
        Using c As New Termolog.ctrAscensore
            c.New_Load()
            CType(Campo(c, "txtNome"), Control).Text = "Ascensore scala A"
            CType(Campo(c, "chkArgano"), CheckBox).Checked = False
            CType(Campo(c, "chkMassaBilanciamento"), CheckBox).Checked = True
            Assert.True(c.Registra())
            Assert.Equal("u1", c.Ascensore.GUID_UI)
            Assert.Equal(Ascensore.E_ARGANO.GEARLESS, c.Ascensore.PresenzaArgano)
            Assert.Equal(Ascensore.E_MASSA_BILANCIAMENTO.CON_MASSA, c.Ascensore.PresenzaMassaBilanciamento)
        End Using
    End Sub

    ' The heating service's tree: each unit is a root named as the service trees look it up ("EI|unit|building|"),
    ' the first one open; with no heating system in use nothing hangs under them and no system is selected.
    <Fact> Sub Albero_riscaldamento_elenca_le_unita()
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio
        ClGlobal.edificio.UnitàImmobiliari = New clCollezioneUnitàImmobiliari
        ClGlobal.edificio.UnitàImmobiliari.Add(New UnitàImmobiliare("Piano terra") With {.GUID = "u1", .Edificio = "e1"})
        ClGlobal.edificio.UnitàImmobiliari.Add(New UnitàImmobiliare("Primo piano") With {.GUID = "u2", .Edificio = "e1"})
        ClGlobal.prog = New clProgetto With {.IstanzaProprieta = New clProprietaProgetto With {.gb_numZone = 0}}
        Using c As New Termolog.ctrLeZone_Servizio_H
            c.Carica_Griglia(False)
            c.Seleziona_Primo(Termolog.ctrLeZone_Servizio_H.E_COSA_STO_FACENDO.E_IMPIANTO)
            Dim albero = CType(Campo(c, "AdvTree1"), DevComponents.AdvTree.AdvTree)
            Assert.Equal({"EI|u1|e1|", "EI|u2|e1|"}, albero.Nodes.Cast(Of DevComponents.AdvTree.Node).Select(Function(n) n.Name).ToArray())
            Assert.Equal("", c.GetGUIDSI())
            Assert.True(c.RegistraModifiche())
        End Using
    End Sub

End Class
