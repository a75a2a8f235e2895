Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The plant's generators panel and the mini wind generator.
Public Class GeneratoriMinieolicoTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ''' <summary>Closes each message box as it opens and notes its text.</summary>
    Private Shared Function ChiudiMessaggi(messaggi As List(Of String)) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                   messaggi.Add(m.Text) : m.BeginInvoke(New Action(AddressOf m.Close))
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Plant priority changed to "in cascade" with a district-heating generator among two: refused, the combo goes back to "in parallel".</summary>
    <Fact> Sub Priorita_vietata_torna_alla_scelta_precedente()
        ClGlobal.prog = New clProgetto
        Using g As New Termolog.ctrGestioneGeneratori
            Dim radice As New DevComponents.AdvTree.Node With {.Tag = 0}
            radice.Nodes.Add(New DevComponents.AdvTree.Node With {.Tag = "1"})
            radice.Nodes.Add(New DevComponents.AdvTree.Node With {.Tag = "2"})
            CType(Campo(g, "AdvTree1"), DevComponents.AdvTree.AdvTree).Nodes.Add(radice)
            g.InfoListaGeneratori_DB = New clCollezioneGeneratore_DB From {
                New clGeneratore_DB(Path.GetTempPath()) With {.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO},
                New clGeneratore_DB(Path.GetTempPath()) With {.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE}}
            Dim priorita = CType(Campo(g, "cmbPrioritàCT"), ComboBox)
            Dim caricando = GetType(Termolog.ctrGestioneGeneratori).GetField("pStoCaricando", Tutti)
            caricando.SetValue(g, True)
            priorita.SelectedIndex = 1
            caricando.SetValue(g, False)

            Dim messaggi As New List(Of String)
            Using ChiudiMessaggi(messaggi)
                priorita.SelectedIndex = 0
            End Using
            Assert.Single(messaggi)
            Assert.Equal(1, priorita.SelectedIndex)
        End Using
    End Sub

    ''' <summary>
    ''' Two more heating systems, the zone's branch on the second only: a plant on the first serves no unit, a plant on
    ''' the second serves the unit.
    ''' </summary>
    <Fact> Sub Unita_collegata_solo_alla_centrale_del_sistema_che_usa()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim ui = ClGlobal.edificio.UnitàImmobiliari(0)
        Edificio.clCollezione_ZoneRiscaldate.CreaZona("Alloggio", 80, 90, 216, 270, 2.7, 3, False, ui.GUID, 0, Guid.NewGuid().ToString(), Nothing)
        clDati.AggiornaDati_Comune_Zone_Strutture2(ClGlobal.folderTemp, f.progettoCorrente)
        ClGlobal.edificio.SistemiImpiantistici_H.Add(New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico) With {.GUID = "SIA", .Nome = "A"})
        ClGlobal.edificio.SistemiImpiantistici_H.Add(New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico) With {.GUID = "SIB", .Nome = "B"})
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp) With {.Id = f.progettoCorrente.IstanzaProprieta.gb_Zone(1).id}
        zona.Recupera_Ramificazioni_2013()
        zona.Ramificazioni_H.Add(New cl_Ramificazione_H("SIB") With {.Nome = "RB", .boolAttiva_2013 = True})
        zona.Salva_Ramificazioni_2013()

        Using g As New Termolog.ctrGestioneGeneratori
            Dim collegate = CType(Campo(g, "lstUI"), ListView)
            g.Centrale = New cl_CentraleTermica With {.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, .GUID_SI_H = "SIA"}
            g.MostraUI()
            Assert.Empty(collegate.Items)
            g.Centrale.GUID_SI_H = "SIB"
            g.MostraUI()
            Assert.Single(collegate.Items)
        End Using
    End Sub

    ''' <summary>A mini wind generator with power and unit but all twelve monthly productions at zero is refused, not saved.</summary>
    <Fact> Sub Minieolico_senza_producibilita_non_si_registra()
        Dim d = Path.Combine(Path.GetTempPath(), "i90c_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ClGlobal.prog = New clProgetto
        ClGlobal.folderTemp = d
        ClGlobal.edificio = New Edificio.Edificio(True)
        Using c As New Termolog.ctrGEN_MiniEolico
            c.New_Load(ClGlobal.edificio, d, ClGlobal.prog)
            Campo(c, "txtPot").Value = 3
            CType(Campo(c, "ListViewUI"), ListView).Items(0).Checked = True
            Dim messaggi As New List(Of String)
            Dim registrato As Boolean
            Using ChiudiMessaggi(messaggi)
                registrato = c.Registra()
            End Using
            Assert.Single(messaggi)
            Assert.False(registrato)
            Assert.Empty(ClGlobal.edificio.MiniEolici)
        End Using
    End Sub

End Class
