''' <summary>
''' Shows a read-only summary of a Personaldata record in lblDati. New_Load builds one text from the
''' record's fields, upper-casing all of them except the email, and separates them with the HTML
''' break marker. Init is currently empty.
''' </summary>
Public Class ctrTryNBuyIntestatario
    Public Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()

    End Sub

    Private Sub Init()
        On Error Resume Next


    End Sub
    Public Sub New_Load(personalData As TryNBuy.Personaldata)
        ' If a field is Nothing, its ToUpper call fails and Resume Next skips only that fragment,
        ' while the later lines are still appended.
        On Error Resume Next
        Dim strData As String = ""
        strData += $"Denominazione: {personalData.Denomination.ToUpper}"
        strData += ControlliStringhe.HTML_BreakLine
        strData += $"C.F.: {personalData.TaxCode.ToUpper}, P.Iva: {personalData.VatNumber.ToUpper}"
        strData += ControlliStringhe.HTML_BreakLine
        strData += $"Indirizzo: {personalData.Address.ToUpper}"
        strData += ControlliStringhe.HTML_BreakLine
        strData += $"Città: {personalData.City.ToUpper} ({personalData.Province.ToUpper}), {personalData.ZipCode.ToUpper}"
        strData += ControlliStringhe.HTML_BreakLine
        strData += $"mail: {personalData.Email}"
        lblDati.Text = strData
    End Sub

End Class
