' Holds the shared token state and the credential properties used by the request methods, plus
' helpers that build sample offer data locally. The sample builders fill a customer record and a
' fixed set of five module offers, then combine them into an offer like the one the service
' returns. Each builder uses On Error Resume Next, so a failing statement is skipped and a partly
' filled object can still be returned.
Namespace TryNBuy
Partial Public Class apiClientTryNBuy

    ''' <summary>
    ''' Shared by every request in the class; an empty string means no token is held, and
    ''' RequestToken is the only method that sets it.
    ''' </summary>
    Dim Token As String = String.Empty
    Private ReadOnly Property Client_id As String
        Get
            Return ccIDTnB
        End Get
    End Property

    Private ReadOnly Property Client_secret As String
        Get
            Return ccSecretTnB
        End Get
    End Property

    ''' <summary>
    ''' Each read builds a new single-item list holding the one scope constant.
    ''' </summary>
    Private ReadOnly Property Scopes As List(Of String)
        Get
            Return New List(Of String) From {ccScopeTnB}
        End Get
    End Property
    ''' <summary>
    ''' Combines a customer without payment methods with the five sample modules.
    ''' </summary>
    Private Function GetOffertaTest() As clTryNBuyOfferta
        On Error Resume Next
        Dim customerinformation = GetCustomerinformationTest(False)
        Dim modulInformation = GetModulInformationTest()
        Return New clTryNBuyOfferta With {.CustomerInformation = customerinformation, .ModulInformation = modulInformation}
    End Function
    Private Function GetCustomerinformationTest(withPayment As Boolean) As Customerinformation
        On Error Resume Next
        Dim customerinformation As New Customerinformation
        customerinformation.PersonalData = New Personaldata

        ' The personal-data fields are handed to LeggiDatiUtente. If it throws, the error is
        ' skipped and the fixed assignments below still run.
        Abilitazione.p32.istanzaAbi.LeggiDatiUtente(customerinformation.PersonalData.Denomination, customerinformation.PersonalData.Address,
                                                                customerinformation.PersonalData.ZipCode, customerinformation.PersonalData.City, customerinformation.PersonalData.Province,
                                                                customerinformation.PersonalData.Email, customerinformation.PersonalData.Phone1)

        customerinformation.PersonalData.TaxCode = "--"
        customerinformation.PersonalData.VatNumber = "--"

        ' PaymentMethods is only assigned when withPayment is True; otherwise it stays at its
        ' default.
        customerinformation.HasPaymentMethods = withPayment
        If withPayment Then
            customerinformation.PaymentMethods = New Paymentmethod() {New Paymentmethod With {.MethodType = Paymentmethod.PaymentMethodType.SEPA, .PanIban = "*****000",
                                                                      .AccountHolder = customerinformation.PersonalData.Denomination}}
        End If

        Return customerinformation
    End Function
    Private Function GetModulInformationTest() As Modulinformation()
        On Error Resume Next
        ' The bound 4 gives five elements, indexes 0 to 4, matching the five assignments below.
        Dim modules(4) As Modulinformation
        modules(0) = New Modulinformation With {.ModulType = Modulinformation.EModulType.Permanente, .Month = 100.0, .Price = 1000.0}
        modules(1) = New Modulinformation With {.ModulType = Modulinformation.EModulType.Permanente_acquisto, .Month = 90.0, .Price = 900.0}
        modules(2) = New Modulinformation With {.ModulType = Modulinformation.EModulType.Abbonamento, .Month = 50.0, .Price = 500.0}
        modules(3) = New Modulinformation With {.ModulType = Modulinformation.EModulType.Sottoscrizione, .Month = 70.0, .Price = 480.0}
        modules(4) = New Modulinformation With {.ModulType = Modulinformation.EModulType.Sottoscrizione_acquisto, .Month = 60.0, .Price = 540.0}

        ' Title and Description are derived from the enum name, for example "Titolo Abbonamento",
        ' and every module gets the same 10 percent discount.
        For i As Integer = 0 To modules.Length - 1
            modules(i).Title = "Titolo " & modules(i).ModulType.ToString()
            modules(i).Description = "Descrizione " & modules(i).ModulType.ToString()
            modules(i).DiscountPercentage = 10.0
        Next
        Return modules
    End Function
End Class
End Namespace
