' A subscription-trial panel: the constructor styles the continue button, New_Load fills the
' title, monthly price, terms and holder data from an offer, and a button click is re-raised as
' AttivaClick.
Imports TERMOLOG.Strumenti.TryNBuy
Public Class ctrTryNBuyProvaSottoscrizione

    ''' <summary>
    ''' The {0} placeholder receives the cancellation deadline, 30 days after loading.
    ''' </summary>
    Dim Condizioni As String = "Per 30 giorni usi gratis il software completo di ogni funzione" & vbLf &
                               "Dopo i 30 giorni l'attivazione diventa definitiva al costo indicato" & vbLf &
                               "Se invece non vuoi proseguire invia disdetta entro il {0}"


    Public Sub New()
        InitializeComponent()
        Init()
    End Sub

    Private Sub Init()
        On Error Resume Next
        btnProva.ButtonSize = New Size(201, 45)
        btnProva.ButtonText = "CONTINUA"
        btnProva.NoteVisible = False
        btnProva.ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnVerde_txtBianco
    End Sub

    Public Sub New_Load(_modulo As String, _offerta As clTryNBuyOfferta)
        ' A failing step is skipped, so the later labels are still filled.
        On Error Resume Next
        Dim informazioni = _offerta(Modulinformation.EModulType.Sottoscrizione)
        ' Label texts serve as format templates, so a second New_Load call finds no placeholder
        ' left to replace.
        lblTitolo.Text = String.Format(lblTitolo.Text, _modulo.ToUpper)
        lblCosto.Text = String.Format(lblCosto.Text, ControlliStringhe.ArrotondaPrezzo(CSng(informazioni.Month)))
        ' Wrapping runs before the date is inserted, so line widths are measured with {0} still in
        ' place.
        Dim separaVant = ctrTryNBuyPre.separaVantaggiSuPiùLinee(Condizioni, lblScadenza.Width - lblScadenza.PaddingLeft)
        lblScadenza.Text = String.Format(separaVant, Now.AddDays(30).ToShortDateString)
        ctrIntestatario.New_Load(_offerta.CustomerInformation.PersonalData)
    End Sub
    Public Event AttivaClick As EventHandler
    Private Sub btnProva_Click(sender As Object, e As EventArgs) Handles btnProva.ButtonClick
        RaiseEvent AttivaClick(Me, e)
    End Sub
End Class
