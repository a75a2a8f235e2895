Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The envelope table (ctrDispersioni) and its results panel (ctrDISPERSIONI_Fabbisogno).
Public Class DispersioniFabbisognoTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    ' The table of a new project, emptied and shown as the window shows it.
    Private Shared Function TabellaVuota(ByRef f As Termolog.frmTermolog) As Syncfusion.Windows.Forms.Grid.GridControl
        f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim tabella = CType(Campo(f, "CtrDispersioni1"), Termolog.ctrDispersioni)
        tabella.TabellaDispersioni_Mostra()
        Return CType(Campo(tabella, "GridDispersioni"), Syncfusion.Windows.Forms.Grid.GridControl)
    End Function

    ' A row of the table: code, element, kind (column 16: -1500 title, -1501 closing row), deducted (15), zone (31), room (32).
    Private Shared Sub Riga(g As Syncfusion.Windows.Forms.Grid.GridControl, r As Integer, codice As String, nome As String, tipo As Integer, detratta As Boolean, zona As Integer, locale As Integer)
        g(r, 1).Text = codice
        g(r, 2).Text = nome
        g(r, 16).CellValue = tipo
        g(r, 15).CellValue = detratta
        g(r, 17).CellValue = If(tipo > 0, 1, 0)
        g(r, 31).CellValue = zona
        g(r, 32).CellValue = locale
    End Sub

    ''' <summary>The table's Orienta, turning the building from N to SE: a north wall faces south-east (a turn of 135°).</summary>
    <Fact> Sub Rotazione_da_nord_a_sud_est_porta_il_nord_a_sud_est()
        Assert.Equal("SE", Termolog.ctrDispersioni.Tools_Orientamento("N", "SE", "N"))
    End Sub

    ''' <summary>A door of the archive (precalculated) can go as a deduction of the room's wall, as the import and the
    ''' CasaClima sheets have it.</summary>
    <Fact> Sub Porta_in_detrazione_dalla_parete()
        Dim idParete As Integer
        Dim f = FinestraTests.NuovoProgettoConParete(idParete)
        Dim tabella = Campo(f, "CtrDispersioni1")
        Dim g = CType(Campo(tabella, "GridDispersioni"), Syncfusion.Windows.Forms.Grid.GridControl)
        Dim rigaParete = Enumerable.Range(1, g.RowCount).Single(Function(i) g(i, 16).Text = CStr(CInt(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA)))
        Dim porta As New clProprietaProgetto.STRUTTURA_STRUTTURE With {.Nome = "Porta", .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE}
        Assert.True(CBool(Esegui(tabella, "PossoDetrarre_ControlloTipologieStrutture", porta, rigaParete)))
    End Sub

    ''' <summary>Duplicating an unheated zone (Zone tab) copies its own rows, not those of the zone listed after it.</summary>
    <Fact> Sub Duplica_zona_non_riscaldata_copia_le_sue_righe()
        Dim f As Termolog.frmTermolog = Nothing
        Dim g = TabellaVuota(f)
        Riga(g, 1, "Cantina", "", -1500, False, -1, 0)
        Riga(g, 2, "PA0001", "Muro cantina", clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, False, -1, 0)
        Riga(g, 3, "", "", -1501, False, -1, 0)
        Riga(g, 4, "Garage", "", -1500, False, -2, 0)
        Riga(g, 5, "PA0002", "Muro garage", clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, False, -2, 0)
        Riga(g, 6, "", "", -1501, False, -2, 0)
        f.DISPERSIONI_Duplica_ZNR(CType(Campo(f, "CtrDispersioni1"), Termolog.ctrDispersioni), -3, -1, "Soffitta")
        Dim copiate = Enumerable.Range(1, g.RowCount).Where(Function(i) g(i, 31).Text = "-3").Select(Function(i) g(i, 2).Text.Trim()).ToList()
        Assert.Equal(3, copiate.Count)
        Assert.Contains("Muro cantina", copiate)
        Assert.DoesNotContain("Muro garage", copiate)
    End Sub

    ''' <summary>The table's "up" on a wall with a door deducted moves the pair above the wall before it, and leaves the
    ''' room's closing row.</summary>
    <Fact> Sub Su_di_una_parete_con_detrazione_sposta_il_gruppo()
        Dim f As Termolog.frmTermolog = Nothing
        Dim g = TabellaVuota(f)
        Dim parete = CInt(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA)
        Riga(g, 1, "Alloggio", "", -1500, False, 1, 1)
        Riga(g, 2, "PA0001", "Parete A", parete, False, 1, 1)
        Riga(g, 3, "PA0002", "Parete B", parete, False, 1, 1)
        Riga(g, 4, "PO0001", "Porta B", parete, True, 1, 1)
        Riga(g, 5, "", "", -1501, False, 1, 1)
        g.CurrentCell.Activate(3, 1)
        CType(Campo(f, "CtrDispersioni1"), Termolog.ctrDispersioni).butSu_Click()
        Assert.Equal({"Parete B", "Porta B", "Parete A"}, Enumerable.Range(2, 3).Select(Function(i) g(i, 2).Text.Trim()))
        Assert.Equal("-1501", g(5, 16).Text)
    End Sub

    ''' <summary>The summer loads' results of a project with no cooled zone: after the message the panel is ready, not left
    ''' loading under the wait cursor.</summary>
    <Fact> Sub Carichi_estivi_senza_zone_raffrescate_finisce_il_caricamento()
        FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                   m.BeginInvoke(New Action(AddressOf m.Close))
                               Next
                           End Sub
        Using c As New Termolog.ctrDISPERSIONI_Fabbisogno()
            c.Init(Termolog.ctrDISPERSIONI_Fabbisogno.E_COSA.Progetto_ESTIVO, True)
            t.Start()
            Try
                c.New_Load()
            Finally
                t.Dispose()
            End Try
            Assert.False(CBool(Campo(c, "StoCaricando")))
            Assert.Equal(Cursors.Default, c.Cursor)
        End Using
    End Sub

End Class
