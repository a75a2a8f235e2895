Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Xunit

Public Class AggettoPianoDiTaglioTests

    Private Shared Function Ctl(Of T As Control)(f As Form, nome As String) As T
        Return DirectCast(f.Controls.Find(nome, True).Single(), T)
    End Function

    ' An overhang with a solid fill, opened and confirmed with OK: the fill stays solid (before, it was
    ' saved as a hatch).
    <Fact>
    Public Sub AggettoConRiempimentoPienoRestaPieno()
        Dim s As New Struttura With {.Nome = "Balcone", .Spessore = 0.3F, .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.AggettoOrizzontale}
        s.Grafica = New Primitiva(Primitiva.ETIPO.aggetto_O)
        s.Grafica.CreaBrushSolido(Color.Red)
        Using f As New TERMOLOG.IG.frmAggetto With {.Struttura = s}
            f.Show()
            Ctl(Of Button)(f, "OK_Button").PerformClick()
        End Using
        Assert.IsType(Of SolidBrush)(s.Grafica.BrushInterno)
    End Sub

    ' A section plane with automatic name: the type is changed, then the dialog is cancelled; the plane
    ' keeps its type and distance (before, the new type was already written into it).
    <Fact>
    Public Sub PianoDiTaglioAnnullatoNonCambia()
        Dim piano As New Edificio.PianoDiSezione With {.Nome = "Sezione", .Tipo = 0, .Distanza = 2, .nomeAuto = True}
        Using f As New TERMOLOG.IG.frmPianoDiTaglio With {.Piano = piano}
            f.Show()
            Ctl(Of ComboBox)(f, "cmbTipo").SelectedIndex = 1
            Ctl(Of TextBox)(f, "txtDistanza").Text = "5"
            Ctl(Of CheckBox)(f, "chknomeauto").Checked = False
            Ctl(Of CheckBox)(f, "chknomeauto").Checked = True
            Ctl(Of Button)(f, "Cancel_Button").PerformClick()
        End Using
        Assert.Equal(0, CInt(piano.Tipo))
        Assert.Equal(2.0F, piano.Distanza)
    End Sub

    ' Custom headers with a "|" typed in the top-left text, saved with OK and opened again: every text
    ' comes back in its own place (before, the later texts moved one place on).
    <Fact>
    Public Sub IntestazioniConBarraRestanoAlloroPosto()
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString)
        IO.Directory.CreateDirectory(cartella)
        Using f As New TERMOLOG.IG.frmIntestazioniStampe(cartella, "", New Squadratura, "100", "Rossi", "Bianchi", "Casa", "Verdi")
            f.Show()
            Ctl(Of CheckBox)(f, "chkAlto_SX").Checked = False
            Ctl(Of CheckBox)(f, "chkAlto_CEN").Checked = False
            Ctl(Of TextBox)(f, "txtAlto_Sx").Text = "Studio A | B"
            Ctl(Of TextBox)(f, "txtAlto_CEN").Text = "Villa"
            Ctl(Of Button)(f, "OK_Button").PerformClick()
        End Using
        Using f As New TERMOLOG.IG.frmIntestazioniStampe(cartella, "", New Squadratura, "100", "Rossi", "Bianchi", "Casa", "Verdi")
            Assert.False(f.AltoCEN)
            Assert.Equal("Villa", f.AltoCEN_Testo)
        End Using
    End Sub
End Class
