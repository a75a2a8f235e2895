' Handler types of the Service1 client's Completed events, one per operation, each taking the operation's result arguments.
Namespace it.logical.www1
    Public Delegate Sub AggiornaStatoLicenzaCompletedEventHandler(ByVal sender As Object, ByVal e As AggiornaStatoLicenzaCompletedEventArgs)
    Public Delegate Sub GetLicenzaCompletedEventHandler(ByVal sender As Object, ByVal e As GetLicenzaCompletedEventArgs)
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    Public Delegate Sub LicenzaDisponibileCompletedEventHandler(ByVal sender As Object, ByVal e As LicenzaDisponibileCompletedEventArgs)
    Public Delegate Sub UpdateC2VCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateC2VCompletedEventArgs)
    Public Delegate Sub UpdateDataProvisionalCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDataProvisionalCompletedEventArgs)
End Namespace
