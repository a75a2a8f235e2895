Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Contabilizzazione
Imports Syncfusion.Windows.Forms.Grid
Imports Xunit

Partial Public Class ContabilizzazioneFinestraTests

    ' The building's meter codes, the generator's split table, and the thermoregulation's riser and
    ' distribution panels.

    ' A building of two flats with heat meters: the last flat's meter code can be edited (the grid has no totals row,
    ' yet its last row was refused as if it were one).
    <Fact>
    Public Sub Edificio_CodiceContatoreDellUltimoAppartamento()
        Dim condo As New Condominio With {.Nome = "Contatori"}
        condo.Contabilizzazione.DatiGenerali.ServizioH = True
        Dim edi As New Edificio With {.Nome = "Edificio 1"}
        For Each n In {"Interno 1", "Interno 2"}
            edi.Appartamenti.Add(New Appartamento With {.Nome = n, .TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE})
        Next
        condo.Edifici.Add(edi)
        Using f As New frmMAIN, finestra As New Form With {.Size = New Size(1600, 1000)}, pannello As New ctrContabilizzazione_Edificio With {.Dock = DockStyle.Fill}
            Assert.True(f.IO_Nuovo(True))
            Globale.ilCondo = condo
            pannello.Condominio = condo
            pannello.Edificio = edi
            finestra.Controls.Add(pannello)
            finestra.Show()
            pannello.New_Load()
            Dim codici As DataGridView = CType(pannello.Controls.Find("GridContacalorie", True)(0), GridControl)
            codici.CurrentCell = codici(1, 1)
            Assert.True(codici.BeginEdit(True))
        End Using
    End Sub

    ' A heating generator whose output in the split table is typed as text: the save is refused and the stored output
    ' stays (it was kept silently while the save reported success).
    <Fact>
    Public Sub Generatore_ValoreNonNumericoRifiutato()
        Dim condo As New Condominio With {.Nome = "Generatore"}
        condo.Contabilizzazione.DatiGenerali.ServizioH = True
        Dim gen As New Generatore With {.Nome = "Caldaia", .ServizioH = True, .KAuto = True, .Q_gn_cli = 1000}
        Using f As New frmMAIN, finestra As New Form With {.Size = New Size(1600, 1000)}, pannello As New ctrContabilizzazione_Generatore With {.Dock = DockStyle.Fill}, t As New ChiudiMessaggi
            Assert.True(f.IO_Nuovo(True))
            Globale.ilCondo = condo
            pannello.Generatore = gen
            finestra.Controls.Add(pannello)
            finestra.Show()
            pannello.New_Load()
            Dim tabella = CType(pannello.Controls.Find("gridK", True)(0), GridControl)
            tabella(1, 2).Text = "mille"
            Assert.False(pannello.Registra())
            Assert.Equal(1000, gen.Q_gn_cli)
        End Using
    End Sub

    ' A riser's pipe coefficient edited in its panel: the panel counts as changed and the save stores it on the riser
    ' (the box was shown but never written back).
    <Fact>
    Public Sub Colonna_CoefficienteDelTuboRegistrato()
        Dim edi As New Edificio With {.Nome = "Edificio 1"}
        Dim distr As New Distribuzione With {.Nome = "Anello"}
        Dim mont As New Montante With {.Nome = "Colonna 1", .L = 12, .CsiTubo = 1}
        distr.Montanti.Add(mont)
        edi.Distribuzioni.Add(distr)
        Using finestra As New Form With {.Size = New Size(1280, 800)}, pannello As New ctrTermoregolazione_Colonna With {.Dock = DockStyle.Fill}
            pannello.Edificio = edi
            pannello.Distribuzione = distr
            pannello.Montante = mont
            finestra.Controls.Add(pannello)
            finestra.Show()
            pannello.New_Load()
            pannello.Controls.Find("txtCsiTubo", True)(0).Text = 2.5.ToString("N2")
            Assert.True(pannello.Modificato)
            Assert.True(pannello.Registra())
            Assert.Equal(2.5, mont.CsiTubo, 6)
        End Using
    End Sub

    ' A distribution of two risers of one floor each: the first riser's floor height, edited in the floors' grid before
    ' the second riser is chosen, is saved (the grid was refilled from the model and the edit lost).
    <Fact>
    Public Sub Distribuzione_PianiModificatiPrimaDiCambiareColonna()
        Dim edi As New Edificio With {.Nome = "Edificio 1"}
        Dim distr As New Distribuzione With {.Nome = "Anello", .DeltaPDisp = 1000}
        For Each n In {"Colonna 1", "Colonna 2"}
            Dim m As New Montante With {.Nome = n}
            m.Terminali.Add(New TerminaleEmissione With {.HPiano = 3})
            distr.Montanti.Add(m)
        Next
        edi.Distribuzioni.Add(distr)
        Using finestra As New Form With {.Size = New Size(1280, 800)}, pannello As New ctrTermoregolazione_Distribuzione With {.Dock = DockStyle.Fill}
            pannello.Edificio = edi
            pannello.Distribuzione = distr
            finestra.Controls.Add(pannello)
            finestra.Show()
            pannello.New_Load()
            Dim colonne As DataGridView = CType(pannello.Controls.Find("gridMontanti", True)(0), GridControl)
            Dim piani = CType(pannello.Controls.Find("gridRadiatori", True)(0), GridControl)
            colonne.CurrentCell = colonne(0, 0)
            Assert.Equal(1, piani.RowCount)
            piani(1, 1).Text = 4.5.ToString("N2")
            colonne.CurrentCell = colonne(0, 1)
            Assert.True(pannello.Registra())
            Assert.Equal(4.5, CType(distr.Montanti(0), Montante).Terminali(0).HPiano, 6)
        End Using
    End Sub

End Class
