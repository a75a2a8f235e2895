Imports System.Drawing
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Xunit

' The main window's drawing commands out of the 3D view, a project file that
' cannot be read, the archive reconciliation of windows and the costs and areas of the
' interventions.
Public Class FinestraPrincipaleTests

    Private Const Tutti As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance

    ''' <summary>The main window with a new project, as the start makes it.</summary>
    Private Shared Function NuovoMain() As frmMain
        Dim f As New frmMain
        GetType(frmMain).GetMethod("IO_Nuovo", Tutti).Invoke(f, New Object() {True})
        Return f
    End Function

    ''' <summary>The archive the installation puts in the user's folder.</summary>
    Private Shared Sub ArchivioUtente()
        Dim archivio = IO.Path.Combine(IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Archivi()).FullName, "archiviogenerale.sdf")
        If Not IO.File.Exists(archivio) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio)
    End Sub

    Private Shared Function Disegno(f As frmMain) As TERMOLOG.IG.IG
        Return CType(GetType(frmMain).GetProperty("Ig1", Tutti).GetValue(f), TERMOLOG.IG.IG)
    End Function

    ''' <summary>Closes each message box as it opens.</summary>
    Private Shared Function ChiudiMessaggi() As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                   m.BeginInvoke(New Action(AddressOf m.Close))
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' A wall drawn after looking at the building in 3D: the command goes back to the 2D plan.
    <Fact>
    Public Sub ComandoDiDisegnoEsceDal3D()
        Using t = ChiudiMessaggi(), f = NuovoMain()
            Dim b3D = CType(f.Controls.Find("btnDisegna_3D", True)(0), DevComponents.DotNetBar.ButtonX)
            b3D.PerformClick()
            Assert.True(Disegno(f).btnInvolucro_3D_Checked)
            CType(f.Controls.Find("btnDisegna_Parete", True)(0), DevComponents.DotNetBar.ButtonX).PerformClick()
            Assert.False(Disegno(f).btnInvolucro_3D_Checked)
            Assert.False(b3D.Checked)
        End Using
    End Sub

    ' A project file that is not a project: it is not shown as opened under its name, so a later
    ' save cannot write an empty project over it.
    <Fact>
    Public Sub ProgettoIllegibileNonAperto()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "i112d_" & Guid.NewGuid().ToString("N") & ".SntX")
        IO.File.WriteAllText(file, "non è un progetto")
        Using t = ChiudiMessaggi(), f = NuovoMain()
            Assert.False(f.IO_Apri(file, False, True))
            Assert.Equal("", TERMOLOG.Archivi.Globale.nomeFileSostenibilita)
            Assert.Same(TERMOLOG.Archivi.ClGlobal.edificio, Disegno(f).pEdificio)
        End Using
    End Sub

    ' Two windows of the same name and height but of another width: the second gets its own
    ' archive entry instead of the first one's size.
    <Fact>
    Public Sub FinestraDiAltraLarghezzaNonCollegata()
        Dim nome = "Finestra " & Guid.NewGuid().ToString("N")
        ArchivioUtente()
        Using f = NuovoMain()
            Dim riconcilia = GetType(frmMain).GetMethod("IO_RiconciliaArchivio", Tutti)
            Dim livello = Disegno(f).pEdificio.Livelli(0)
            Dim prima As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA) With {.Nome = nome, .idDb = 1, .Lunghezza = 1.2, .H = 1.5, .GUIDMadre = ""}
            livello.Strutture.Add(prima)
            riconcilia.Invoke(f, Nothing)
            Dim seconda As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA) With {.Nome = nome, .idDb = 2, .Lunghezza = 0.8, .H = 1.5, .GUIDMadre = ""}
            livello.Strutture.Add(seconda)
            riconcilia.Invoke(f, Nothing)
            Assert.NotEqual(prima.idDb, seconda.idDb)
            Dim archivio As New clStruttureS
            archivio.Carica("finestre")
            Assert.Equal(80.0F, archivio.Find(CInt(seconda.idDb)).L)
        End Using
    End Sub

    ' The windows' cost of the interventions follows the cost per m² given in the project's data.
    <Fact>
    Public Sub CostoSerramentiDalProgetto()
        ArchivioUtente()
        Using f = NuovoMain()
            frmMain.ilProgetto.Costo_CappottoAuto = False
            frmMain.ilProgetto.Costo_Schermatura = 500
            Disegno(f).pEdificio.Livelli(0).Strutture.Add(New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA) With {.idDb = 1, .Lunghezza = 1.2, .H = 1.5, .GUIDMadre = ""})
            ' the calculation's order: the results first, then the interventions
            frmMain.ilProgetto.Calcolo()
            f.Calcola_EstraiStrutture(False)
            Dim serramento = frmMain.ilProgetto.RisultatiAnte.dizioSerramenti.Values.Single()
            Assert.Equal(500.0F, serramento.CostoSpecifico)
            Assert.Equal(900.0F, serramento.Costo, 2)
        End Using
    End Sub

    ' Two ceilings of one type: their group's area is the sum of both.
    <Fact>
    Public Sub SoffittiDelloStessoTipoSommati()
        ArchivioUtente()
        Using f = NuovoMain()
            For Each x In {0, 10}
                Dim s As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO) With {.idDb = 1}
                s.Grafica.Punti = New List(Of PointF) From {New PointF(x, 0), New PointF(x + 4, 0), New PointF(x + 4, 3), New PointF(x, 3)}
                Disegno(f).pEdificio.Livelli(0).Strutture.Add(s)
            Next
            ' the calculation's order: the results first, then the interventions
            frmMain.ilProgetto.Calcolo()
            f.Calcola_EstraiStrutture(False)
            Dim soffitti = frmMain.ilProgetto.RisultatiAnte.dizioSoffitti.Values.Single()
            Assert.Equal(2, soffitti.Numero)
            Assert.Equal(24.0F, soffitti.Dimensione, 2)
        End Using
    End Sub

End Class
