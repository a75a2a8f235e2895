''' <summary>
''' User control that collects the data for a SEPA payment method and validates it before use. Init
''' marks the five text boxes as required and sets their lengths and input types once at
''' construction. ControllaCampi checks the required fields first, then the IBAN format, then the
''' tax-code format. It stops at the first failure and shows a tooltip form above the failing box.
''' The IBAN property builds a new Paymentmethod from the current texts on every read, so callers
''' should call ControllaCampi first.
''' </summary>
Public Class ctrTryNBuyIBAN
    ''' <summary>
    ''' Created on the first validation failure and reused for every later message.
    ''' </summary>
    Dim tooltipTryNBuy As frmTryNBuyTooltip
    Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()
        ' Init must run after InitializeComponent because it configures the text boxes that
        ' InitializeComponent creates.
        Init()


    End Sub
    Public ReadOnly Property IBAN As TryNBuy.Paymentmethod
        Get
            Dim paymentMethod As New TryNBuy.Paymentmethod With {
                .MethodType = TryNBuy.Paymentmethod.PaymentMethodType.SEPA,
                .PanIban = txtIBAN.Text,
                .AccountHolder = txtIntestatario.Text,
                .SubscriberName = txtNome.Text,
                .SubscriberSurname = txtCognome.Text,
                .SubscriberTaxCode = txtCF.Text
            }
            Return paymentMethod
        End Get
    End Property
    Private Sub Init()
        ' With Resume Next, a setting that fails is skipped and the remaining settings are still
        ' applied.
        On Error Resume Next
        txtIntestatario.IsRequired = True
        txtIntestatario.MaxLength = 200

        txtIBAN.IsRequired = True
        txtIBAN.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Alfanumerico
        txtIBAN.MaxLength = 34

        txtNome.IsRequired = True
        txtNome.MaxLength = 200

        txtCognome.IsRequired = True
        txtCognome.MaxLength = 200

        txtCF.IsRequired = True
        txtCF.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Alfanumerico
        txtCF.MaxLength = 16

    End Sub
    Public Function ControllaCampi() As Boolean
        On Error Resume Next

        ' Because of this order, only the first failing check produces a tooltip, and an empty
        ' field never reaches the format checks.
        If Not RensaTra.HelperUserControl.HelperTextBox.CampiObbligatoriCompilati(Me) Then Return False

        If Not ControlliStringhe.ValidateIBAN(txtIBAN.Text, False) Then
            MostraTooltip(txtIBAN, "Il codice IBAN non è nel formato corretto." & vbCrLf & "Controlla i dati inseriti")
            Return False
        End If

        If Not ControlliStringhe.ValidateCodiceFiscale(txtCF.Text) Then
            MostraTooltip(txtCF, "Il codice fiscale non è nel formato corretto." & vbCrLf & "Controlla i dati inseriti")
            Return False
        End If

        Return True
    End Function

    Private Sub MostraTooltip(ctr As Control, msg As String)
        On Error Resume Next
        If tooltipTryNBuy Is Nothing Then tooltipTryNBuy = New frmTryNBuyTooltip
        tooltipTryNBuy.Testo = msg
        ' The tooltip sits above the control with a 5-pixel gap: a control with Top 40 and a
        ' tooltip Height 30 gives y = 5, then converted to screen coordinates.
        Dim pos As New Point(ctr.Left, ctr.Top - tooltipTryNBuy.Height - 5)
        Dim screenPos As Point = Me.PointToScreen(pos)

        tooltipTryNBuy.Location = screenPos
        tooltipTryNBuy.TopMost = True
        tooltipTryNBuy.Show(Me)
        tooltipTryNBuy.Focus()
    End Sub
    Private Sub txtIBAN_ValueChanged(sender As Object, e As EventArgs) Handles txtIBAN.ValueChanged
        ' Setting Text moves the caret, so its position is saved and restored to keep typing
        ' uninterrupted.
        Dim cursorPosition As Integer = txtIBAN.SelectionStart
        txtIBAN.Text = txtIBAN.Text.ToUpper(Globalization.CultureInfo.InvariantCulture)
        txtIBAN.SelectionStart = cursorPosition
    End Sub


    Private Sub txtCF_ValueChanged(sender As Object, e As EventArgs) Handles txtCF.ValueChanged
        Dim cursorPosition As Integer = txtCF.SelectionStart
        txtCF.Text = txtCF.Text.ToUpper(Globalization.CultureInfo.InvariantCulture)
        txtCF.SelectionStart = cursorPosition
    End Sub

End Class
