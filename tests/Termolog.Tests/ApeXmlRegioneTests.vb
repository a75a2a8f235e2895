Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The APE XML's region code and floor, a lift entered from the transport tab.
Public Class ApeXmlRegioneTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' A new project ("Termolog.exe *.relx") on the shipped archive, whose general data take the municipality `nome`
    ' (entered in the archive as the municipality editor writes it) and the first kind of work, saved as REGISTRA saves.
    Private Shared Function ProgettoA(nome As String, regione As TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE) As Termolog.frmTermolog
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Assert.True(New TERMOLOG.Archivi.Elementi.Comune With {.Nome = nome, .Nazione = "Italia", .IDRegione = regione, .Istat = 28060}.WriteOnDBSqlCE(Programma.Nome_db))
        Dim dg = Campo(f, "ctrHOME_datiGenerali1")
        Campo(dg, "txtComune").Text = nome
        Esegui(dg, "Mostra_Comune")
        Campo(dg, "cmbIntervento").ComboBox.SelectedIndex = 0
        Assert.True(CBool(dg.Registra(False)))
        Return f
    End Function

    ' The APE export (frmAPE2015_EsportaXML's national v12 certificate) of a project in Padova (Veneto) on a unit whose
    ' floor the unit editor stored: the region's ISTAT code from the archive's Regione row, the unit's floor.
    <Fact> Sub APE_veneto_con_codice_regione_e_piano()
        ProgettoA("Padova", TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE.Veneto)
        Dim ua = ClGlobal.edificio.UnitàImmobiliari(0)
        ua.Dati_Aggiuntivi.NPiano = "2"
        Dim xml = Path.Combine(ClGlobal.folderTemp, "APE.xml")
        Call New Termolog.Elementi.Attestato(ua.GUID, Nothing, ClGlobal.folderTemp, Termolog.frmTermolog.E_QUALE_STAMPA.SINTESI, False, "").EsportaCertificatoXML(xml, ClGlobal.prog, ua)
        Dim ape = XDocument.Load(xml).Root
        Assert.Equal("05", ape.Element("datiAttestato").Element("codiceISTATRegione").Value)
        Assert.Equal("2", ape.Element("datiGenerali").Element("datiIdentificativi").Element("piano").Value)
    End Sub

    ' The general data's "TRA S" clicked on its bar, the plants' lighting-transport-BACS tab, Trasporto > Nuovo
    ' ascensore, the lift's name typed and REGISTRA: the lift is the building's and the transport tree lists it.
    <Fact> Sub Ascensore_inserito_e_registrato_dalla_scheda_trasporto()
        Dim messaggi As New Timer With {.Interval = 100}
        AddHandler messaggi.Tick, Sub()
                                      For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                          d.Close()
                                      Next
                                  End Sub
        messaggi.Start()
        Try
            Dim f = ProgettoA("Roma", TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE.Lazio)
            ' the bar of the general data as its window shows it (the bar's items are made with its handle)
            Dim barra = CType(Campo(f, "RibbonBarRelazione_DatiGenerali"), Control)
            Assert.NotEqual(IntPtr.Zero, barra.Handle)
            Dim si = Campo(f, "btnRelazione_TRA_SIimpianto")
            Dim casella = barra.Controls.OfType(Of CheckBox).First(Function(c) c.Tag Is si)
            GetType(Control).GetMethod("OnClick", Tutti).Invoke(casella, {EventArgs.Empty})
            Assert.False(CBool(Campo(f, "btnRelazione_TRA_NOimpianto").Checked))
            Assert.False(ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013)

            Campo(f, "NewTABImpianti").RaiseClick()
            Dim tabLT = Campo(f, "TabLT")
            Assert.True(CBool(tabLT.TabVisible))
            Campo(f, "TabControlImpianti").SelectedTab = tabLT
            Campo(f, "btnTrasporto_Nuovo_Ascen").RaiseClick()
            Dim t = Campo(Campo(f, "CtrHOME_Servizio_T1"), "CtrLeZone_Servizio_T1")
            Campo(Campo(t, "CtrAscensore1"), "txtNome").Text = "Ascensore A"
            GetType(Control).GetMethod("OnClick", Tutti).Invoke(Campo(t, "butREGISTRA"), {EventArgs.Empty})

            Assert.Equal("Ascensore A", ClGlobal.edificio.Trasporto_Ascensori.Cast(Of Object).Single().Nome)
            Dim ascensori = CType(Campo(t, "AdvTree1"), DevComponents.AdvTree.AdvTree).Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(n) n.Text = "Ascensori")
            Assert.Equal({"Ascensore A"}, ascensori.Nodes.Cast(Of DevComponents.AdvTree.Node).Select(Function(n) n.Text))
        Finally
            messaggi.Stop()
        End Try
    End Sub

    ' A unit of a building without centralized heating whose only pump energy lies in its cooling calculation: the
    ' heat pump counts as a renewable source of the unit (the APE plant table names it).
    <Fact> Sub Pompa_rinnovabile_dal_solo_raffrescamento_dell_unita()
        Dim prima = ClGlobal.edificio
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio(True)
        Try
            Dim ua As New TERMOLOG.Archivi.Edificio.UnitàImmobiliare("Appartamento")
            ua.out_UnitaCalcoloC_2013.Qos_POMPE(6) = 12
            Dim ape = System.Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(Termolog.Elementi.Attestato))
            Assert.True(CBool(Esegui(ape, "PompaRen", ua)))
        Finally
            ClGlobal.edificio = prima
        End Try
    End Sub
End Class
