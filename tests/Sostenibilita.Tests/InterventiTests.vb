Imports Xunit
Imports TERMOLOG.Archivi.ElementiGrafici

Public Class InterventiTests

    ' A panel's control by its designer name.
    Private Shared Function Controllo(Of T As Control)(c As Control, nome As String) As T
        Return CType(c.Controls.Find(nome, True)(0), T)
    End Function

    ' Runs a step on a new sustainability project under the Italian culture, then puts back what was there.
    Private Shared Sub SuProgetto(passo As Action(Of ProgettoSostenibilita.clSostenibilita))
        Dim vecchio = frmMain.ilProgetto
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
            frmMain.ilProgetto = New ProgettoSostenibilita.clSostenibilita With {
                .RisultatiAnte = New ProgettoSostenibilita.clSostenibilita_Risultati,
                .RisultatiPost = New ProgettoSostenibilita.clSostenibilita_Risultati}
            passo(frmMain.ilProgetto)
        Finally
            frmMain.ilProgetto = vecchio
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    ' A photovoltaic array with a 12.5 kWh battery, shown and saved again: the capacity stays 12.5 (it came back 125).
    <Fact>
    Public Sub Fotovoltaico_DecimaliRestanoDopoIlSalvataggio()
        SuProgetto(Sub(p)
                       Dim s As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO)
                       s.Proprietà.Dizionario = "0;0;0;0;0; 12.5; 2; 15.5; 30;1;0;0;0;0;0"
                       Using c As New ctrGenerazione_Fotovoltaico
                           c.Struttura = s
                           c.Registra()
                       End Using
                       Dim campi = s.Proprietà.Dizionario.Split(";"c)
                       Assert.Equal("12.5", campi(5).Trim)
                       Assert.Equal("15.5", campi(7).Trim)
                   End Sub)
    End Sub

    ' A heat pump with COP 4.5 shown, then a boiler whose data hold only type, power and terminal: the boiler is saved
    ' with COP 0, not the heat pump's 4.5.
    <Fact>
    Public Sub Generazione_NonPassaIlCopAllaCentraleSeguente()
        SuProgetto(Sub(p)
                       Dim pdc As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_CENTRALE)
                       pdc.Proprietà.Dizionario = "3; 10;1;0;0;Energia elettrica; 4.5;-1;-1;1;0; 0; 0;0;0;0;0;0"
                       Dim caldaia As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_CENTRALE)
                       caldaia.Proprietà.Dizionario = "0; 20;1"
                       Using c As New ctrGenerazione_generazione
                           c.Struttura = pdc
                           c.Struttura = caldaia
                           c.Registra()
                       End Using
                       Assert.Equal("0", caldaia.Proprietà.Dizionario.Split(";"c)(6).Trim)
                   End Sub)
    End Sub

    ' Recommendations of the insulation area at places 0 and 2 of the list, edited and saved: both are kept, first
    ' in the list (they were lost).
    <Fact>
    Public Sub Raccomandazioni_RegistraTieneLaPrimaDellArea()
        Dim E = ProgettoSostenibilita.clSostenibilita_Raccomandazione.E_AMBITO.cappotto
        Dim elenco As New ProgettoSostenibilita.clSostenibilita_Raccomandazioni
        elenco.Add(New ProgettoSostenibilita.clSostenibilita_Raccomandazione(E) With {.Text = "isolare le pareti"})
        elenco.Add(New ProgettoSostenibilita.clSostenibilita_Raccomandazione(ProgettoSostenibilita.clSostenibilita_Raccomandazione.E_AMBITO.fotovoltaico) With {.Text = "pannelli a sud"})
        elenco.Add(New ProgettoSostenibilita.clSostenibilita_Raccomandazione(E) With {.Text = "isolare il tetto"})
        Using c As New ctrRaccomandazioni
            c.raccomandazioni = elenco
            c.Ambito = E
            c.New_Load()
            c.Registra()
        End Using
        Assert.Equal({"isolare le pareti", "isolare il tetto", "pannelli a sud"}, elenco.Select(Function(r) r.Text).ToArray())
    End Sub

    ' Two charging points of 2 and 4 hours: the mean charging time shown is 3 hours (it showed the sum, 6).
    <Fact>
    Public Sub Colonnine_TempoMedioDiRicarica()
        SuProgetto(Sub(p)
                       p.RisultatiPost.Colonnine.Add(New ProgettoSostenibilita.clSostenibilita_Colonnina With {.TRicarica = 2})
                       p.RisultatiPost.Colonnine.Add(New ProgettoSostenibilita.clSostenibilita_Colonnina With {.TRicarica = 4})
                       Using c As New ctrRisultati_Colonnine
                           c.New_Load()
                           Assert.Equal(3.0F.ToString("N1"), Controllo(Of Label)(c, "lblTmedio").Text)
                       End Using
                   End Sub)
    End Sub

    ' A roof of 10 m² made green roof without insulation: its cost (150 per m²) is in the costs table (it was left out).
    <Fact>
    Public Sub Costi_TettoVerdeSenzaCappotto()
        SuProgetto(Sub(p)
                       p.RisultatiAnte.dizioCoperture = New Dictionary(Of String, ProgettoSostenibilita.clSostenibilita_Intervento) From {
                           {"1", New ProgettoSostenibilita.clSostenibilita_Intervento With {.Descrizione = "Tetto", .tettoVerde = True, .Dimensione = 10}}}
                       Using c As New ctrRisultati_Interventi_Costi
                           c.New_Load()
                           Assert.Equal(1500.0F, c.TabellaH.Single(Function(r) r.intervento = "Tetto verde").costo)
                       End Using
                   End Sub)
    End Sub

    ' The lock of the surface clicked to make it automatic: the project keeps the automatic surface (it stayed manual).
    <Fact>
    Public Sub DatiEdificio_LucchettoSalvaSuperficieAutomatica()
        SuProgetto(Sub(p)
                       p.Sostenibilita_SupAuto = False
                       Using c As New ctrDatiEdificio
                           c.New_Load()
                           ' the lock is a symbol box (a label): its click as the mouse gives it
                           GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                               Invoke(Controllo(Of Control)(c, "btnLucchettoSup"), New Object() {EventArgs.Empty})
                       End Using
                       Assert.True(p.Sostenibilita_SupAuto)
                   End Sub)
    End Sub

    ' A charging point at 90° shown after one at 30° with the photo flag on: it keeps its 90° (it took the 30°).
    <Fact>
    Public Sub Colonnina_TieneLAngoloDopoUnAltra()
        SuProgetto(Sub(p)
                       Dim prima As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.COLONNINE) With {.Angolo = 30}
                       prima.Proprietà.Dizionario = "-1;-1;0;0;0;1"
                       Dim seconda As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.COLONNINE) With {.Angolo = 90}
                       seconda.Proprietà.Dizionario = "-1;-1;0;0;0;0"
                       Using c As New ctrUtilizzatore_Colonnina
                           c.Oggetto = prima
                           c.Oggetto = seconda
                       End Using
                       Assert.Equal(90.0F, seconda.Angolo)
                   End Sub)
    End Sub

    ' Seven lamps shown after four lamps with the photovoltaic flag on: the seven are kept (the four were saved in).
    <Fact>
    Public Sub Illuminazione_TieneIlNumeroDopoUnAltra()
        SuProgetto(Sub(p)
                       Dim prima As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.ILLUMINAZIONE)
                       prima.Proprietà.Dizionario = "8;-1;10;1;4;0;0"
                       Dim seconda As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.ILLUMINAZIONE)
                       seconda.Proprietà.Dizionario = "8;-1;10;0;7;0;0"
                       Using c As New ctrUtilizzatore_Illuminazione
                           c.Oggetto = prima
                           c.Oggetto = seconda
                       End Using
                       Assert.Equal("7", seconda.Proprietà.Dizionario.Split(";"c)(4))
                   End Sub)
    End Sub
End Class
