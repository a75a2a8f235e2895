Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' People gains by the temperature table, a typed storage loss coefficient, a
' cogenerator's storage link and its save with normalised curves, phrases without a code, a
' window's profiles when another list is loaded and a one-section schedule template.
Public Class ApportiPersoneCogeneratoreTests

    Private Shared Function Trova(c As Control, nome As String) As Object
        Return c.Controls.Find(nome, True)(0)
    End Function

    ''' <summary>Closes each message box as it opens, and presses OK on the named dialog.</summary>
    Private Shared Function Chiudi(Optional dialogo As String = "") As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).ToList()
                                   If m.GetType.Name = "MessageBoxForm" Then m.BeginInvoke(New Action(AddressOf m.Close))
                                   If m.GetType.Name = dialogo Then Trova(m, "Button1").PerformClick()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' One sedentary person at 20 °C by the temperature table gives its 75 W, not 75 W times 1.8 m².
    <Fact> Sub Persone_col_metodo_della_temperatura_in_W_a_persona()
        Dim ig As New DIAGNOSI.clInternalGain With {.MetodoPersone = 1, .numPeople = 1, .Activity = 0, .Temperatura = 20}
        Using f As New frmDiagnosi_Qint With {.internalGain = ig}
            f.Show()
            Application.DoEvents()
            Trova(f, "OK_Button").PerformClick()
            Assert.Equal(75.0, f.Qint, 2)
        End Using
    End Sub

    ' A storage loss coefficient typed by hand stays as it is when the form opens and is confirmed.
    <Fact> Sub Kboll_digitato_resta_senza_ricavarlo()
        Dim acc As New cl_Accumulo With {.Kboll = 2.5, .boolRicavaKboll = False, .Ss = 2, .ds = 50, .Lambda_s = 0.04}
        Using f As New frmkBoll With {.accumulo = acc}
            f.Show()
            Application.DoEvents()
            Trova(f, "OK_Button").PerformClick()
        End Using
        Assert.Equal(2.5, acc.Kboll, 3)
    End Sub

    Private Shared Function Cogeneratore() As clSingoloCogeneratore
        Return New clSingoloCogeneratore("", "", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H) With {
            .eta_el = 0.3, .eta_ter = 0.5, .Fi_el_nom = 50, .TL = 0, .TH = 0,
            .TipoAccumulo = clSingoloCogeneratore.E_TipoAccumulo.Esterno, .boolHoAccumulo_2013 = True, .GUID_ACCUMULO_2013 = "accumulo-1"}
    End Function

    ' Opening a cogenerator keeps the storage it is linked to.
    <Fact> Sub Cogeneratore_aperto_tiene_il_suo_accumulo()
        Dim cg = Cogeneratore()
        Using c As New ctrCogeneratore
            c.Init(Nothing, "", Nothing, cg)
        End Using
        Assert.True(cg.boolHoAccumulo_2013)
        Assert.Equal("accumulo-1", cg.GUID_ACCUMULO_2013)
    End Sub

    ' With normalised curves the hidden temperatures of the variable-load curves do not stop the save.
    <Fact> Sub Cogeneratore_con_curve_normalizzate_si_salva()
        Using t = Chiudi(), c As New ctrCogeneratore
            c.Init(Nothing, "", Nothing, Cogeneratore())
            Assert.True(c.Registra())
        End Using
    End Sub

    ' A phrase stored without a code is listed with the others.
    <Fact> Sub Frase_senza_codice_in_elenco()
        Dim g As New gestoreTestiSqlCe
        Directory.CreateDirectory(Path.GetDirectoryName(g.ArchivioTESTI()))
        File.Delete(g.ArchivioTESTI())
        g.creaArchivio()
        Using cn As New SqlCeConnection(g.ConnectionStringArchivioTESTI())
            cn.Open()
            Call New SqlCeCommand("INSERT INTO ArchivioTesti (GUID, TESTO, TIPOLOGIA) VALUES ('f-1', 'Parete in laterizio', 'MURATURE')", cn).ExecuteNonQuery()
        End Using
        Dim frasi = g.recuperaFrasi("")
        g.Chiudi()
        Assert.Equal("Parete in laterizio", Assert.Single(frasi).testo)
    End Sub

    Private Shared Function Profilo(nome As String) As DIAGNOSI.clScheduling
        Dim p As New DIAGNOSI.clScheduling(DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale) With {
            .Name = nome, .IdSerramento = -1, .Dal = New Date(2010, 1, 1), .Al = New Date(2010, 12, 31)}
        p.ListaCalcolo = New List(Of DIAGNOSI.clSchedulingCalcolo) From {New DIAGNOSI.clSchedulingCalcolo(DIAGNOSI.clSchedulingCalcolo.E_TIPO_CALCOLO.SchermatureMobiliOscuranti, DIAGNOSI.clSchedulingCalcolo.E_CADENZA.Giorno, DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)}
        p.ListaCalcolo(0).CalcoloAutomaticoTau = False
        Return p
    End Function

    ' A window's profiles loaded after another window's profile was shown keep their name.
    <Fact> Sub Profili_del_serramento_caricati_dopo_un_altro()
        Dim primi As New DIAGNOSI.clSchedulings From {Profilo("Primo")}
        Dim secondi As New DIAGNOSI.clSchedulings From {Profilo("Secondo")}
        Using f As New Form, c As New ctrScheduleSerramento With {.istanzaFinestra = New Elementi.Finestra, .Dock = DockStyle.Fill}
            f.Controls.Add(c)
            f.Show()
            c.New_Load(primi)
            CType(Trova(c, "lstSchedule"), ListView).Items(0).Selected = True
            Application.DoEvents()
            c.New_Load(secondi)
        End Using
        Assert.Equal("Secondo", secondi(0).Name)
        Assert.Equal("Primo", primi(0).Name)
    End Sub

    ' A saved one-section template of gains is applied to the gains page.
    <Fact> Sub Modello_di_apporti_a_una_sezione_applicato()
        Directory.CreateDirectory(Programma.Folder_INI())
        File.WriteAllText(Path.Combine(Programma.Folder_INI(), "modelli_scheduling.xml"), "Uffici|0|20|18|0.3|0.05|750|100|26|999|0.5|0.5||True" & vbCr)
        Using t = Chiudi("frmSelezioneModelloSchedule"), w As New frmSchedulingWizard
            w.Show()
            Application.DoEvents()
            Dim pagine = Trova(w, "Wizard1").WizardPages
            Trova(pagine(1), "btnAprimodello").PerformClick()
            Assert.Equal(750D, CType(Trova(pagine(2), "txtInternalGain_Max"), NumericUpDown).Value)
        End Using
    End Sub

End Class
