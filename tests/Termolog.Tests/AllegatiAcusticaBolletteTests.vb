Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

' The report's annex choices, a wall's acoustic parameters and the bills' year buttons.
Public Class AllegatiAcusticaBolletteTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' A project saved with the distribution details of the pipe insulation on: the annex panel opens with them on and
    ' saves them on again.
    <Fact> Sub Allegati_relazione_tengono_i_dettagli_di_distribuzione_salvati()
        ClGlobal.prog = New clProgetto With {.L10_stampa_DettagliIsolamentoDistribuzione = True}
        Using c As New Termolog.ctrAllegatiRelazione
            c.Salva_Dati_DiProgetto()
        End Using
        Assert.True(ClGlobal.prog.L10_stampa_DettagliIsolamentoDistribuzione)
    End Sub

    ' A wall's Rw by relation with the glue area left empty: saved and reopened, the insulation type and the empty
    ' stiffness come back in their own boxes.
    <Fact> Sub Acustica_con_area_colla_vuota_si_riapre_con_i_campi_al_loro_posto()
        Dim s As New Global.TERMOLOG.Archivi.Elementi.Opaca
        For Each l In {(2, 250.0F, 1800.0F), (1, 100.0F, 30.0F), (1, 10.0F, 1500.0F), (0, 0F, 0F)}
            s.Materiali.Add(New Global.TERMOLOG.Archivi.Elementi.Materiale With {.Tipo = l.Item1, .Spessore = l.Item2, .Ro = l.Item3})
        Next
        Using c As New Termolog.ctrAcustica2
            c.New_Load(s, False)
            c.TipoDiCalcoloRw = Global.TERMOLOG.Archivi.Elementi.BaseAcustica.ETIPOCALCOLO.CORRELAZIONI
            CType(Campo(c, "txtAreaColla"), System.Windows.Forms.TextBox).Text = ""
            CType(Campo(c, "txtRigidità"), System.Windows.Forms.TextBox).Text = ""
            CType(Campo(c, "cmbTipoIsol"), System.Windows.Forms.ComboBox).SelectedIndex = 1
            c.Registra()
            s.DatiAcustici = c.DatiAcustici
        End Using
        Using c As New Termolog.ctrAcustica2
            c.New_Load(s, False)
            Assert.Equal(1, CType(Campo(c, "cmbTipoIsol"), System.Windows.Forms.ComboBox).SelectedIndex)
            Assert.Equal("0", CType(Campo(c, "txtRigidità"), System.Windows.Forms.TextBox).Text)
        End Using
    End Sub

    ' A light wall of 20 kg/m² by relation, d 10 and e 3: the first formula of the single wall's list (IEN 1) gives
    ' 20 log 20 + 20 log 10 + 3 - 6 = 43.0 dB, the first of the double wall's list (laboratory) 20 log 20 + 10 log 10 + 3 + 5.
    <Fact> Sub Acustica_parete_leggera_calcola_rw_con_la_relazione_scelta()
        Dim s As New Global.TERMOLOG.Archivi.Elementi.Opaca
        s.Materiali.Add(New Global.TERMOLOG.Archivi.Elementi.Materiale With {.Tipo = 2, .Spessore = 20, .Ro = 1000})
        Using c As New Termolog.ctrAcustica2
            c.New_Load(s, False)
            c.TipoDiCalcoloRw = Global.TERMOLOG.Archivi.Elementi.BaseAcustica.ETIPOCALCOLO.CORRELAZIONI
            c.Massa = 20
            CType(Campo(c, "txtd"), System.Windows.Forms.TextBox).Text = "10"
            CType(Campo(c, "txte"), System.Windows.Forms.TextBox).Text = "3"
            Dim formule = CType(Campo(c, "cmbFormuleRw"), System.Windows.Forms.ComboBox)
            Campo(c, "chkLeggera").Checked = True
            formule.SelectedIndex = 0
            c.Calcolo()
            Assert.Equal(43.0.ToString("0.0"), CType(Campo(c, "txtrw"), System.Windows.Forms.TextBox).Text)
            Campo(c, "chkDoppia").Checked = True
            formule.SelectedIndex = 0
            c.Calcolo()
            Assert.Equal(44.0.ToString("0.0"), CType(Campo(c, "txtrw"), System.Windows.Forms.TextBox).Text)
        End Using
    End Sub

    ' A floor's spectrum, R 50 dB in every third-octave band and Ln 60 dB (70 at 100 Hz): the impact rating (65) and Cl
    ' (round(10 log(15·10^6 + 10^7)) - 15 - 65 = -6) come from the Ln column.
    <Fact> Sub Spettro_di_un_solaio_calcola_ln_e_cl_dalla_colonna_ln()
        Dim dati As New Global.TERMOLOG.Archivi.Elementi.BaseAcustica With {.Ottave = False}
        For i = 0 To 15
            dati.Rw_F(i) = 50
            dati.Ln_F(i) = If(i = 0, 70, 60)
        Next
        Using c As New Termolog.ctrAcustica_RispostaInFrequenza With {.Solaio = True, .DatiAcustici = dati}
            c.New_Load()
            Assert.Equal(65.0, c.LnWcalcolato)
            Assert.Equal((-6.0).ToString("0.0"), CType(Campo(c, "txtCl"), System.Windows.Forms.TextBox).Text)
        End Using
    End Sub

    ' A floor's spectrum shows its Ln column, a wall's does not.
    <Fact> Sub Spettro_mostra_la_colonna_ln_per_i_solai()
        For Each solaio In {True, False}
            Using c As New Termolog.ctrAcustica_RispostaInFrequenza With {.Solaio = solaio, .DatiAcustici = New Global.TERMOLOG.Archivi.Elementi.BaseAcustica}
                c.New_Load()
                Assert.Equal(Not solaio, CType(Campo(c, "GridControl2"), Syncfusion.Windows.Forms.Grid.GridControl).HideCols(2))
            End Using
        Next
    End Sub

    ' Three bills of 2024, 100 each: the 2024 year button excludes them all, so the bills kept (and their yearly mean)
    ' count none of them.
    <Fact> Sub Bollette_il_pulsante_dell_anno_le_esclude_e_aggiorna_il_totale()
        Dim bollette As New DIAGNOSI.clBollette
        For m = 1 To 3
            bollette.Add(New DIAGNOSI.clBolletta With {.Dal = New Date(2024, m, 1), .Al = New Date(2024, m, 1).AddMonths(1).AddDays(-1), .Consumo1 = 100})
        Next
        Using c As New Termolog.ctrBollette With {.Bollette = bollette}
            c.New_Load(IO.Path.GetTempPath())
            Dim pulsante = CType(Campo(c, "ButtonX1"), DevComponents.DotNetBar.ButtonX)
            Assert.Equal(2024, CInt(pulsante.Tag))
            GetType(Termolog.ctrBollette).GetMethod("buttonx1_LinkClicked", Tutti).Invoke(c, {pulsante, EventArgs.Empty})
            Assert.Equal(3, c.Bollette.Count)
            Assert.True(c.Bollette.All(Function(b) b.Esclusa))
            Assert.Equal(0.0, c.Bollette.consumoMedioAnnuo)
        End Using
    End Sub

End Class
