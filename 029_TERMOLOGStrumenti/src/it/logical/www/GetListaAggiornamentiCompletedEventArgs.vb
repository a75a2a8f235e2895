' Carries the outcome of an asynchronous GetListaAggiornamenti web service call to its completion
' handler, keeping the raw result array alongside any error, cancellation flag and caller state.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www

    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.4084.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class GetListaAggiornamentiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As clAggiornamento()
            Get
                ' Throws if the call failed or was cancelled, so the cast below only runs when
                ' results hold real data.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), clAggiornamento())
            End Get
        End Property
    End Class

End Namespace
