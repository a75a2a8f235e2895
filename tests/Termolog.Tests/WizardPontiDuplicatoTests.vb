Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The bridges wizard keeps a short length as typed; the archive's duplicate with no fuel chosen writes
' nothing.
Public Class WizardPontiDuplicatoTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ''' <summary>Bridges wizard of a new project, as the envelope's button opens it: a balcony 0,3 m long, then ticked,
    ''' keeps 0,3 (a length under half a metre is not taken for none).</summary>
    <Fact> Sub Balcone_lungo_meno_di_mezzo_metro_resta_com_e_scritto()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Using w As New Termolog.frmWizard_PontiTermici(CType(Campo(f, "progettoCorrente"), clProgetto), CType(Campo(f, "pEdificio"), Edificio.Edificio),
                                                       CStr(Campo(f, "FolderTemp")), f, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp))
            w.Show()
            Campo(w, "txtLBalcone").Text = "0,3"
            CType(Campo(w, "chkBalcone"), CheckBox).Checked = True
            Assert.Equal("0,3", Campo(w, "txtLBalcone").Text)
        End Using
    End Sub

    ''' <summary>General archive, fuels tab with no fuel chosen: Duplicate writes no blank copy to the archive.</summary>
    <Fact> Sub Duplica_senza_combustibile_scelto_non_scrive_copie()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim finestra = GetType(Termolog.frmViewr).Assembly.GetType("Termolog.frmView")
        Dim pareti = [Enum].ToObject(finestra.GetNestedType("ETIPOSTRUTTURA"), 0)
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "v94e_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        ' an editor that opens on a copy is closed as the user closes it
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   d.Close()
                               Next
                           End Sub
        Using f = CType(Activator.CreateInstance(finestra, New Object() {TERMOLOG.Strumenti.Programma.Nome_db(), Nothing, Nothing, pareti, Nothing, cartella}), Form)
            f.Show()
            Dim schede = CType(Campo(f, "TabControlCOSA"), Syncfusion.Windows.Forms.Tools.TabControlAdv)
            schede.SelectedTab = CType(Campo(f, "TabCOMBUSTIBILI"), Syncfusion.Windows.Forms.Tools.TabPageAdv)
            Dim elenco = CType(Campo(f, "ListView1"), ListView)
            Dim prima = elenco.Items.Count
            Assert.Equal(0, elenco.SelectedItems.Count)
            t.Start()
            Try
                Campo(f, "btnduplica").RaiseClick()
            Finally
                t.Dispose()
            End Try
            Assert.Equal(prima, elenco.Items.Count)
        End Using
    End Sub

End Class
