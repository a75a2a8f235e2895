' Completion data of the ServiceAU client's asynchronous calls: Result (a Function's return value) and the ByRef
' arguments, in the order the reply holds them; reading one after a failed or cancelled call throws.
Namespace it.logical.www
    Public MustInherit Class ServiceAUCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private ReadOnly results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Protected Function Valore(ByVal indice As Integer) As Object
            Me.RaiseExceptionIfNecessary()
            Return Me.results(indice)
        End Function
    End Class
    Public Class RegistraAzioneCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
        Public ReadOnly Property GUID() As String
            Get
                Return CType(Valore(1), String)
            End Get
        End Property
    End Class
    Public Class RegistraAzione2CompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
        Public ReadOnly Property GUID() As String
            Get
                Return CType(Valore(1), String)
            End Get
        End Property
    End Class
    Public Class RegistraTempiCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As Object
            Get
                Return Valore(0)
            End Get
        End Property
    End Class
    Public Class RegistraTempi2CompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As Object
            Get
                Return Valore(0)
            End Get
        End Property
    End Class
    Public Class RegistraStatisticheCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class RegistraStatGeneraliCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class LeggiNewsCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property listaTitoli() As String()
            Get
                Return CType(Valore(0), String())
            End Get
        End Property
        Public ReadOnly Property ListaTesto() As String()
            Get
                Return CType(Valore(1), String())
            End Get
        End Property
    End Class
    Public Class LeggiFAQCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property listaDomande() As String()
            Get
                Return CType(Valore(0), String())
            End Get
        End Property
        Public ReadOnly Property ListaRisposte() As String()
            Get
                Return CType(Valore(1), String())
            End Get
        End Property
    End Class
    Public Class leggiFAQNewCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property ListaNumeri() As Integer()
            Get
                Return CType(Valore(0), Integer())
            End Get
        End Property
        Public ReadOnly Property listaDomande() As String()
            Get
                Return CType(Valore(1), String())
            End Get
        End Property
        Public ReadOnly Property ListaRisposte() As String()
            Get
                Return CType(Valore(2), String())
            End Get
        End Property
    End Class
    Public Class LeggiPubblicitàCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Titolo() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
        Public ReadOnly Property Testo() As String
            Get
                Return CType(Valore(1), String)
            End Get
        End Property
        Public ReadOnly Property Link() As String
            Get
                Return CType(Valore(2), String)
            End Get
        End Property
        Public ReadOnly Property TestoLink() As String
            Get
                Return CType(Valore(3), String)
            End Get
        End Property
        Public ReadOnly Property linkImmagine() As String
            Get
                Return CType(Valore(4), String)
            End Get
        End Property
    End Class
    Public Class GetCodCliCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Stringa() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class GetCodCliNewCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Stringa() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class Community_AddCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class Community_GetElencoCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As ElementoCommunity()
            Get
                Return CType(Valore(0), ElementoCommunity())
            End Get
        End Property
    End Class
    Public Class Community_GetElementoCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As ElementoCommunity
            Get
                Return CType(Valore(0), ElementoCommunity)
            End Get
        End Property
    End Class
    Public Class Community_DeleteElementoCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class incrementaTERMOLOGCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class incrementaTERMOLOG5CompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class incrementaTERMOLOG6CompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class incrementaTRAVILOG3CompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class incrementaSCHEDULOGCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class Abilitazione_RegistraAzioneCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class Abilitazione_GetCodiceAbilitazioneCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
    Public Class TestProxyCompletedEventArgs
        Inherits ServiceAUCompletedEventArgs
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Return CType(Valore(0), String)
            End Get
        End Property
    End Class
End Namespace
