' Builds the JSON request bodies for module checks and for creating a try-and-buy, and turns JSON
' replies into typed response objects. Requests take customer code, key serial and software
' version from the shared Abilitazione state and are turned into text by Serialize through
' Newtonsoft.Json. Each Deserialize accepts either a plain JSON object or one wrapped in a JSON
' string literal, and on any parse error it logs the exception and returns Nothing.
' clTryNBuyOfferta lets callers pick an offered module by type.
Imports System
Imports Newtonsoft.Json

Namespace TryNBuy
    Public Class ModulRequest
        Public Enum SoftwareEnum
            Termolog
            Travilog
            Schedulog
            Acustilog
        End Enum

        Public Property CustomerId As Integer
        Public Property Serial As Integer
        Public Property Software As SoftwareEnum
        Public Property SoftwareVersion As Integer
        Public Property ModuleName As String
        Public Property Time As DateTime

        ''' <summary>
        ''' Richiesta dei dati riferiti ad uno specifico modulo
        ''' </summary>
        Public Shared Function GenerateModuleRequest() As ModulRequest
            ' Passing Nothing leaves ModuleName null, and Newtonsoft writes it as a null field by
            ' default.
            Return GetModuleRequest(Nothing)
        End Function

        Public Shared Function GenerateModuleRequest(Modulo As Abilitazione.E_BUNDLE) As ModulRequest
            ' The enum value is sent by the text name that Abilitazione.E_BUNDLE_ToString gives
            ' it, not by its number.
            Return GetModuleRequest(Abilitazione.E_BUNDLE_ToString(Modulo))
        End Function

        Private Shared Function GetModuleRequest(Modulo As String) As ModulRequest
            ' If any value fails, for example a key serial too large for CInt, the whole Return
            ' statement is skipped and the function yields Nothing, so callers must handle a
            ' missing request.
            On Error Resume Next
            Return New ModulRequest With {
                .CustomerId = Abilitazione.CodiceClienteStrong,
                .Serial = CInt(Abilitazione.NUmeroSerieChiave),
                .Software = SoftwareEnum.Termolog,
                .SoftwareVersion = Abilitazione.VerTermDaTestare,
                .ModuleName = Modulo,
                .Time = Now
            }
        End Function

        Public Function Serialize() As String
            ' All public properties are written. Software goes out as its number by default, so
            ' Termolog becomes 0 and Acustilog becomes 3.
            Return JsonConvert.SerializeObject(Me)
        End Function
    End Class

    Public Class AddTryAndBuyRequest
        Public Property CustomerId As Integer
        Public Property Serial As Integer
        Public Property Software As ModulRequest.SoftwareEnum
        Public Property SoftwareVersion As Integer
        Public Property Modul As Modulinformation
        Public Property Payment As Paymentmethod
        Public Property Time As DateTime
        Public Property IsDeferredPayment As Boolean
        Public Property ConfirmationOwnership As DateTime
        Public Property ContractConfirmation As DateTime
        Public Property ConfirmUnfairTerms As DateTime

        ''' <summary>
        ''' Richiesta di creazione di un nuovo Try and Buy
        ''' </summary>
        Public Shared Function GenerateTryAndBuyRequest(offertaModulo As Modulinformation, pagamento As Paymentmethod, rate As Boolean) As AddTryAndBuyRequest
            ' As in GetModuleRequest, a failed conversion here makes the function return Nothing
            ' instead of throwing.
            On Error Resume Next
            ' Now is read once, so Time and the three confirmation stamps hold the same instant.
            ' Separate calls could give slightly different values.
            Dim now = DateTime.Now
            Return New AddTryAndBuyRequest With {
                .CustomerId = Abilitazione.CodiceClienteStrong,
                .Serial = CInt(Abilitazione.NUmeroSerieChiave),
                .Software = ModulRequest.SoftwareEnum.Termolog,
                .SoftwareVersion = Abilitazione.VerTermDaTestare,
                .Time = now,
                .Modul = offertaModulo,
                .Payment = pagamento,
                .IsDeferredPayment = rate,
                .ConfirmationOwnership = now,
                .ContractConfirmation = now,
                .ConfirmUnfairTerms = now
            }
        End Function

        Public Function Serialize() As String
            Return JsonConvert.SerializeObject(Me)
        End Function
    End Class

    Public Class clTryNBuy
        Inherits API.BaseResponse

        Public Property TryAndBuys As TryAndBuyResponseObject()

        Public Shared Function Deserialize(json As String) As clTryNBuy
            Try
                ' Some replies arrive double-encoded. For example, the text "{\"TryAndBuys\":[]}"
                ' in quotes is first decoded to the inner object text and then parsed. A null json
                ' throws inside the Try and ends as Nothing.
                If json.StartsWith("""") Then json = JsonConvert.DeserializeObject(Of String)(json)
                Return JsonConvert.DeserializeObject(Of clTryNBuy)(json)
            Catch ex As Exception
                ' Failures are only logged, so a Nothing result is the caller's only sign that
                ' parsing failed.
                LogWriter.Log.WriteException(ex)
                Return Nothing
            End Try
        End Function
    End Class

    Public Class TryAndBuyResponseObject
        Public Property Scadenza As DateTime
        Public Property ScadenzaVisualizzata As DateTime
        Public Property Creazione As DateTime
        Public Property Attiva As Boolean
        Public Property Modulo As String
        Public Property [Alias] As String
        Public Property Pacchetto As String
        Public Property Bloccata As Boolean
        Public Property Disdetta As Boolean
        Public Property Convertita As Boolean
    End Class

    Public Class clTryNBuyCheck
        Inherits API.BaseResponse

        Public Property ModulName As String
        Public Property IsActive As Boolean
        Public Property CurrentState As CheckState

        ''' <summary>
        ''' Numbers received in the reply map straight onto these values. Negative values mean the
        ''' version or licence is not enabled, zero is a full activation, and positive values are
        ''' trial states.
        ''' </summary>
        Public Enum CheckState
            Versione_sw_NonAbilitato = -2
            Licenza_NonAttiva = -1
            Attiva = 0
            Attiva_In_Prova = 1
            Prova_Terminata = 2
            Prova_Bloccata = 3
            Prova_Disponibile = 4
        End Enum

        Public Shared Function Deserialize(json As String) As clTryNBuyCheck
            Try
                ' The same unwrapping as clTryNBuy.Deserialize is used, so both reply shapes are
                ' accepted.
                If json.StartsWith("""") Then json = JsonConvert.DeserializeObject(Of String)(json)
                Return JsonConvert.DeserializeObject(Of clTryNBuyCheck)(json)
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                Return Nothing
            End Try
        End Function
    End Class

    Public Class clTryNBuyOfferta
        Inherits API.BaseResponse

        Public Property CustomerInformation As Customerinformation
        Public Property ModulInformation As Modulinformation()

        ''' <summary>
        ''' The scan is linear over the offered modules and stops at the first match.
        ''' </summary>
        Default Public ReadOnly Property Item(ModulType As Modulinformation.EModulType) As Modulinformation
            Get
                If ModulInformation IsNot Nothing AndAlso ModulInformation.Length > 0 Then
                    For i = 0 To ModulInformation.Length - 1
                        ' If the same ModulType appears more than once, only its first entry can
                        ' be reached through this indexer.
                        If ModulInformation(i).ModulType = ModulType Then Return ModulInformation(i)
                    Next
                End If
                ' A null array, an empty array or no match all return a fresh blank
                ' Modulinformation rather than Nothing. Callers can read its properties safely but
                ' must tell a blank entry from a real offer.
                Return New Modulinformation
            End Get
        End Property

        Public Shared Function Deserialize(json As String) As clTryNBuyOfferta
            Try
                ' This uses the same double-encoding handling and the same log-and-return-Nothing
                ' behaviour as the other Deserialize functions.
                If json.StartsWith("""") Then json = JsonConvert.DeserializeObject(Of String)(json)
                Return JsonConvert.DeserializeObject(Of clTryNBuyOfferta)(json)
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                Return Nothing
            End Try
        End Function
    End Class

    Public Class Customerinformation
        Public Property PersonalData As Personaldata
        ''' <summary>
        ''' This flag arrives separately from the PaymentMethods array, and nothing here checks that
        ''' the two agree.
        ''' </summary>
        Public Property HasPaymentMethods As Boolean
        Public Property PaymentMethods As Paymentmethod()
    End Class

    Public Class Personaldata
        Public Property PersonalCode As Integer
        Public Property Denomination As String
        Public Property Name As String
        Public Property Surname As String
        Public Property Address As String
        Public Property City As String
        Public Property ZipCode As String
        Public Property Province As String
        Public Property Phone1 As String
        Public Property Phone2 As String
        Public Property Mobile As String
        Public Property Email As String
        Public Property Pec As String
        Public Property CodiceDestinatario As String
        Public Property VatNumber As String
        Public Property TaxCode As String
    End Class
End Namespace
