' Sets up a payment screen for a trial or purchase offer. New_Load sets the button, the conditions
' text and the payment section from the offer and the purchase flag. A button click raises
' AttivaClick, after the IBAN fields pass validation when they are shown. New_Load must run first,
' because it sets ChiediIBAN.
Imports TERMOLOG.Strumenti.TryNBuy
Partial Public Class ctrTryNBuyPagamento
    Private Condizioni As String = "Per tutta la durata della prova non verrà addebitato nessun importo.<br/>La fatturazione avviene automaticamente al termine della versione gratuita. Annulla via PEC entro il {0} per evitare costi."
    Public Sub New()
        InitializeComponent()
        Init()
    End Sub
    Public ReadOnly Property Prova As Boolean
    Public ReadOnly Property CustomIBAN As TryNBuy.Paymentmethod
        Get
            Return CtrIBAN.IBAN
        End Get
    End Property
    Private Sub Init()
        On Error Resume Next
        btnProva.ButtonSize = New Size(201, 45)
        btnProva.NoteVisible = False
    End Sub
    Public Sub New_Load(_offerta As clTryNBuyOfferta, acquistato As Boolean)
        On Error Resume Next
        ' Prova is True only when not yet bought, so the conditions label appears only for a
        ' trial.
        _Prova = Not acquistato
        lblCondizioni.Visible = Prova
        If acquistato Then
            btnProva.ButtonText = "ACQUISTA"
            btnProva.ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnBlu_txtBianco
        Else
            ' The cancellation deadline is today plus 30 days, shown as a short date in the
            ' conditions template.
            lblCondizioni.Text = String.Format(Condizioni, Now.AddDays(30).ToShortDateString())
            btnProva.ButtonText = "ATTIVA LA PROVA"
            btnProva.ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnVerde_txtBianco
        End If
        ' An IBAN is asked for only when the customer has no stored payment method; otherwise the
        ' first stored method is described.
        ChiediIBAN = Not _offerta.CustomerInformation.HasPaymentMethods
        lblDatiPagamento.Visible = Not ChiediIBAN
        CtrIBAN.Visible = ChiediIBAN
        If ChiediIBAN Then
            lblTitolo.Text = "Inserisci i dati di pagamento"
        Else
            lblTitolo.Text = "Conferma i dati di pagamento"
            Dim metodoPagamento As Paymentmethod = _offerta.CustomerInformation.PaymentMethods(0)
            Dim str As String = String.Empty
            ' Any other method type leaves the label empty.
            Select Case metodoPagamento.MethodType
                Case Paymentmethod.PaymentMethodType.SEPA
                    str = String.Format("Addebito su conto corrente IBAN {0}{1}Intestatario del conto: {2}", metodoPagamento.PanIban, ControlliStringhe.HTML_BreakLine, metodoPagamento.AccountHolder)
                Case Paymentmethod.PaymentMethodType.CREDITCARD
                    ' If ExpireDate has no value, On Error Resume Next skips this line and the
                    ' label is left empty.
                    str = String.Format("Addebito su Carta di Credito {0}{1}Scadenza della carta: {2}", metodoPagamento.PanIban, ControlliStringhe.HTML_BreakLine, metodoPagamento.ExpireDate.Value.ToString("MM/yyyy"))
            End Select
            lblDatiPagamento.Text = str
        End If
    End Sub
    Public Event AttivaClick As EventHandler
    Private ChiediIBAN As Boolean
    Private Sub btnProva_Click(sender As Object, e As EventArgs) Handles btnProva.ButtonClick
        If ChiediIBAN Then
            If Not CtrIBAN.ControllaCampi Then Return
        End If
        RaiseEvent AttivaClick(Me, e)
    End Sub
End Class
