Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The home panels and the plant editors and wizards of 021.
Public Class PannelliHomeImpiantiTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Cartella() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "i90d_" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>The lighting panel shows and saves back a light transmission factor of 0.75 and a frame factor of 0.85 as they
    ''' are, not rounded to one decimal.</summary>
    <Fact> Sub Fattori_di_trasmissione_e_telaio_restano_a_due_decimali_dopo_il_salvataggio()
        Dim p As New clProgetto(Cartella(), True) With {.Ill_FattoreTrasmissioneLuminosa = 0.75, .Ill_FattoreTelaio = 0.85}
        ClGlobal.prog = p
        Using c As New Termolog.ctrIlluminazione
            c.New_Load()
            c.registra()
        End Using
        Assert.Equal({0.75, 0.85}, {p.Ill_FattoreTrasmissioneLuminosa, p.Ill_FattoreTelaio})
    End Sub

    ''' <summary>"Compila" from the context menu of the APE group asks for the APE to be compiled.</summary>
    <Fact> Sub Compila_dal_menu_del_gruppo_chiede_la_compilazione()
        ClGlobal.prog = New clProgetto
        Using pannello As New Termolog.ctrHOME_Stampa
            pannello.New_Load(Cartella())
            pannello.AttivaEdit(False)
            pannello.CreateControl()
            Dim chiesto As Object = Nothing
            AddHandler pannello.ChiediCompilazioneDocumento, Sub(s, e) chiesto = s
            Dim albero = CType(pannello.Controls.Find("trv", True)(0), DevComponents.AdvTree.AdvTree)
            albero.SelectedNode = albero.Nodes.Cast(Of DevComponents.AdvTree.Node).First(Function(n) CInt(n.Tag) = Termolog.ctrHOME_Stampa.E_STAMPE.APE)
            CType(pannello.GetType().GetProperty("CompilaDocumentoToolStripMenuItem", Tutti).GetValue(pannello), ToolStripMenuItem).PerformClick()
            Assert.Equal(CInt(Termolog.ctrHOME_Stampa.E_STAMPE.APE).ToString, chiesto)
        End Using
    End Sub

    ''' <summary>Duplicating a generator with none selected does nothing, and the plant tree still shows what is selected
    ''' afterwards.</summary>
    <Fact> Sub Duplica_senza_generatore_selezionato_non_ferma_l_aggiornamento()
        Using c As New Termolog.ctrHome_Centrali
            c.Duplica_Generatore()
            Assert.False(CType(c.GetType().GetProperty("CtrLeZone1", Tutti).GetValue(c), Termolog.ctrLeZone_Centrali).inibisciRefresh)
        End Using
    End Sub

    ''' <summary>Cooling wizard, one split system for each of two units: the second unit's heat pump sets the design power of
    ''' its own branch only; the first unit's branch keeps the 2.5 kW of its own generator.</summary>
    <Fact> Sub Generatore_del_secondo_split_non_cambia_la_potenza_del_ramo_del_primo()
        Dim d = Cartella()
        ClGlobal.prog = New clProgetto(d, True)
        ClGlobal.folderTemp = d
        ClGlobal.edificio = New Edificio.Edificio(True)
        Dim diretto = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
        Dim primo As New cl_SistemaImpiantistico_C(diretto), secondo As New cl_SistemaImpiantistico_C(diretto)
        ClGlobal.edificio.SistemiImpiantistici_C.Add(primo)
        ClGlobal.edificio.SistemiImpiantistici_C.Add(secondo)
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, d) With {.Id = 1}
        zona.Ramificazioni_C = New cl_Collezione_Ramificazioni_C
        For Each r In {New cl_Ramificazione_C(primo.GUID) With {.boolAttiva_2013 = True, .Fi_des = 2500},
                       New cl_Ramificazione_C(secondo.GUID) With {.boolAttiva_2013 = False, .Fi_des = 1000}}
            r.cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette
            r.conoscoDato_Fi_des = True
            zona.Ramificazioni_C.Add(r)
        Next
        Using w As New Termolog.ctrImpianto_Wizard_C_New With {.ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, d) From {zona}}
            w.New_Load()
            w.GetType().GetMethod("Registra_GENERAZIONE_C", Tutti).Invoke(w, New Object() {1, 1, 7, "", "", ""})
        End Using
        Assert.Equal(2500.0, CDbl(zona.Ramificazioni_C(0).Fi_des))
    End Sub

End Class
