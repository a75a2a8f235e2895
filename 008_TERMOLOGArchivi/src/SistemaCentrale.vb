' Declares Computo, nested in Offerta, as an enumerable ObjectSintesiEdifico identified by its
' integer IDComputo.
Partial Public Module SistemaCentrale
    Partial Public Class Offerta
        Partial Public Class Computo
            Inherits ObjectSintesiEdifico
            Implements IEnumerable
            Public Property IDComputo As Integer

        End Class

    End Class

End Module
