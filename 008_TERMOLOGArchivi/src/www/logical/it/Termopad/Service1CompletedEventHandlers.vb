' Event handlers of the Ws_Termo web reference (Service1): the delegates its Completed events are declared with,
' and the argument classes of the three calls that had none.
Namespace www.logical.it.Termopad

    Public Delegate Sub Esiste_Username_REGISTRATICompletedEventHandler(ByVal sender As Object, ByVal e As Esiste_Username_REGISTRATICompletedEventArgs)
    Public Delegate Sub Esistono_Username_PW_REGISTRATICompletedEventHandler(ByVal sender As Object, ByVal e As Esistono_Username_PW_REGISTRATICompletedEventArgs)
    Public Delegate Sub Nuovo_Utente_REGISTRATICompletedEventHandler(ByVal sender As Object, ByVal e As Nuovo_Utente_REGISTRATICompletedEventArgs)
    Public Delegate Sub inviaEmail_Dimenticata_PWCompletedEventHandler(ByVal sender As Object, ByVal e As inviaEmail_Dimenticata_PWCompletedEventArgs)
    Public Delegate Sub inviaEmail_AttivazioneAccountCompletedEventHandler(ByVal sender As Object, ByVal e As inviaEmail_AttivazioneAccountCompletedEventArgs)
    Public Delegate Sub inviaEmailAStaff_RegistrazioneNonRiuscitaCompletedEventHandler(ByVal sender As Object, ByVal e As inviaEmailAStaff_RegistrazioneNonRiuscitaCompletedEventArgs)
    Public Delegate Sub fai_loginCompletedEventHandler(ByVal sender As Object, ByVal e As fai_loginCompletedEventArgs)
    Public Delegate Sub chiedo_elenco_progetti_per_clienteCompletedEventHandler(ByVal sender As Object, ByVal e As chiedo_elenco_progetti_per_clienteCompletedEventArgs)
    Public Delegate Sub chiedo_elenco_progetti_per_clienteNewCompletedEventHandler(ByVal sender As Object, ByVal e As chiedo_elenco_progetti_per_clienteNewCompletedEventArgs)
    Public Delegate Sub chiedo_elenco_progetti_per_cliente_FASTCompletedEventHandler(ByVal sender As Object, ByVal e As chiedo_elenco_progetti_per_cliente_FASTCompletedEventArgs)
    Public Delegate Sub chiedo_progettoCompletedEventHandler(ByVal sender As Object, ByVal e As chiedo_progettoCompletedEventArgs)
    Public Delegate Sub chiedo_immagini_per_cliente_e_progettoCompletedEventHandler(ByVal sender As Object, ByVal e As chiedo_immagini_per_cliente_e_progettoCompletedEventArgs)
    Public Delegate Sub chiedo_immagini_per_cliente_e_progettoNewCompletedEventHandler(ByVal sender As Object, ByVal e As chiedo_immagini_per_cliente_e_progettoNewCompletedEventArgs)
    Public Delegate Sub chiedo_immagini_per_cliente_e_progetto_generaliCompletedEventHandler(ByVal sender As Object, ByVal e As chiedo_immagini_per_cliente_e_progetto_generaliCompletedEventArgs)
    Public Delegate Sub scrivo_db_piantineCompletedEventHandler(ByVal sender As Object, ByVal e As scrivo_db_piantineCompletedEventArgs)
    Public Delegate Sub elimina_immagine_progettoCompletedEventHandler(ByVal sender As Object, ByVal e As elimina_immagine_progettoCompletedEventArgs)
    Public Delegate Sub elimina_piantina_progettoCompletedEventHandler(ByVal sender As Object, ByVal e As elimina_piantina_progettoCompletedEventArgs)
    Public Delegate Sub elimina_progettoCompletedEventHandler(ByVal sender As Object, ByVal e As elimina_progettoCompletedEventArgs)
    Public Delegate Sub ottieni_elenco_piantine_per_clienteCompletedEventHandler(ByVal sender As Object, ByVal e As ottieni_elenco_piantine_per_clienteCompletedEventArgs)
    Public Delegate Sub ottieni_info_dettagliate_utenteCompletedEventHandler(ByVal sender As Object, ByVal e As ottieni_info_dettagliate_utenteCompletedEventArgs)

    Public Class Esiste_Username_REGISTRATICompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Public Class Esistono_Username_PW_REGISTRATICompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Public Class Nuovo_Utente_REGISTRATICompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
        Public ReadOnly Property messaggioErrore() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1), String)
            End Get
        End Property
    End Class

End Namespace
