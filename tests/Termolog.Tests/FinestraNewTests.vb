Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The window dialog (frm_FinestraNew) on a new project.
Public Class FinestraNewTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    ''' <summary>Closes each message box as it opens and notes its text.</summary>
    Private Shared Function ChiudiMessaggi(messaggi As List(Of String)) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.OfType(Of RensaTra.Controlli.LogicalMsgBox).ToList()
                                   messaggi.Add(CType(Campo(m, "lblMsg"), Control).Text) : m.BeginInvoke(New Action(AddressOf m.Close))
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>A new window 120 x 150 cm with the list's double glazing, on a new project with the shipped archive.</summary>
    Private Shared Function NuovaFinestra() As Termolog.frm_FinestraNew
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim w As New Termolog.frm_FinestraNew(False, 0, ClGlobal.edificio, ClGlobal.prog, f, False, ClGlobal.folderTemp, Nothing)
        w.Show()
        Campo(w, "txtNome").Text = "Finestra soggiorno"
        Campo(w, "txtLarghezza").Text = "120"
        Campo(w, "txtAltezza").Text = "150"
        Dim c = CType(Campo(w, "cmbNomeOpaca_Vetro"), ComboBox)
        c.SelectedIndex = c.Items.IndexOf("vetro doppio (4-12-4) aria")
        Esegui(w, "cmbNomeOpaca_Vetro_SelectionChangeCommitted", c, EventArgs.Empty)
        Return w
    End Function

    ''' <summary>Width set to 0 after Uw was calculated: the calculated Uw and the schedule's Uw are cleared, not left on the old value.</summary>
    <Fact> Sub Larghezza_zero_svuota_la_trasmittanza_calcolata()
        Using w = NuovaFinestra()
            Assert.NotEqual("", Campo(w, "txtUw_Primo").Text)
            Campo(w, "txtLarghezza").Text = "0"
            Assert.Equal("", Campo(w, "txtUw_Primo").Text)
            Assert.Equal("", Campo(Campo(w, "frmFinestraSchedule1"), "txtSchedule_UwOFF").Text)
        End Using
    End Sub

    ''' <summary>Solar factor left empty and OK pressed: the save is refused and the field stays empty (-1, not given), not 0,000.</summary>
    <Fact> Sub Fattore_solare_vuoto_resta_non_dato()
        Dim messaggi As New List(Of String)
        Using w = NuovaFinestra()
            Campo(w, "txtg_gl_n").Text = ""
            Using ChiudiMessaggi(messaggi)
                Assert.False(CBool(Esegui(w, "Struttura_Registra")))
            End Using
            Assert.Contains(messaggi, Function(m) m.Contains("trasmissione solare"))
            Assert.Equal("", Campo(w, "txtg_gl_n").Text)
            Assert.Equal(-1.0, CDbl(Campo(Campo(Campo(w, "istanzaFinestra"), "primoCoeffTrasmSolare"), "g_gl_n")))
        End Using
    End Sub

    ''' <summary>Code field emptied before saving: the window is stored with the generated SER_ code, not with none.</summary>
    <Fact> Sub Codice_vuoto_salvato_con_il_codice_generato()
        Dim messaggi As New List(Of String)
        Using w = NuovaFinestra()
            Campo(w, "txtCodice").Text = ""
            Using ChiudiMessaggi(messaggi)
                Assert.True(CBool(Esegui(w, "Struttura_Registra")))
            End Using
            Dim salvata As New TERMOLOG.Archivi.Elementi.Finestra(w.nomeDb, ClGlobal.prog, ClGlobal.folderTemp)
            salvata.RetrieveFromId(w.nomeDb, w.IDStruttura, Nothing)
            Assert.Equal("Finestra soggiorno", salvata.Nome)
            Assert.StartsWith("SER_", salvata.Codice)
        End Using
    End Sub

End Class
