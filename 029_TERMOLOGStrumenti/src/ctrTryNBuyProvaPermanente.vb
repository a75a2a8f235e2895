' Shows a trial offer that becomes a permanent purchase. Init styles the button at construction,
' then the host must call New_Load with the offer to fill the title, cost, conditions and account
' holder. The button click is passed on as AttivaClick.
Imports TERMOLOG.Strumenti.TryNBuy

Public Class ctrTryNBuyProvaPermanente


    ''' <summary>
    ''' {0} receives the cancellation date and {1} the yearly update fee. vbLf separates the
    ''' conditions.
    ''' </summary>
    Private Condizioni As String = "Per 30 giorni usi gratis il software completo di ogni funzione" & vbLf &
                                "Dopo i 30 giorni l'attivazione diventa definitiva al costo indicato" & vbLf &
                                "Aggiornamenti gratis per 12 mesi, poi proseguono al canone aggiuntivo di {1} €/ anno + IVA" & vbLf &
                                "Se non vuoi più utilizzare il modulo disdici entro il {0}"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call Init()
    End Sub

    Private Sub Init()
        On Error Resume Next

        btnProva.ButtonSize = New Size(201, 45)
        btnProva.ButtonText = "CONTINUA"
        btnProva.NoteVisible = False

        btnProva.ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnVerde_txtBianco
    End Sub

    Sub New_Load(ByVal _modulo As String, ByVal _offerta As clTryNBuyOfferta)
        ' A failing step is skipped and the rest still run, so a missing offer entry leaves its
        ' label unformatted.
        On Error Resume Next

        Dim moduloPermanente As Modulinformation = _offerta.Item(Modulinformation.EModulType.Permanente)
        Dim moduloAbbonamento As Modulinformation = _offerta.Item(Modulinformation.EModulType.Abbonamento)
        ' The label's design-time text acts as the format template, so formatting works only on
        ' the first call.
        lblTitolo.Text = String.Format(lblTitolo.Text, _modulo.ToUpper)

        lblCosto.Text = String.Format(lblCosto.Text, ArrotondaPrezzo(moduloPermanente.Month))

        Dim personalDatas As PersonalData = _offerta.CustomerInformation.PersonalData


        ' The template is wrapped before the values are filled in, so the line widths ignore the
        ' length of the real date and price.
        Dim strText As String = ctrTryNBuyPre.separaVantaggiSuPiùLinee(Condizioni, lblScadenza.Width - lblScadenza.PaddingLeft)

        lblScadenza.Text = String.Format(strText, Now.AddDays(30).ToShortDateString, ArrotondaPrezzo(moduloAbbonamento.Price))

        ctrIntestatario.New_Load(_offerta.CustomerInformation.PersonalData)
    End Sub

    Public Event AttivaClick As EventHandler
    Private Sub btnProva_Click(sender As Object, e As EventArgs) Handles btnProva.ButtonClick

        ' This control is passed as the sender instead of the inner button.
        RaiseEvent AttivaClick(Me, e)

    End Sub
End Class
