Partial Public Module SistemaCentrale
    Partial Public Class Offerta
        Partial Public Class Computo
            Inherits ObjectSintesiEdifico
            Implements IEnumerable

        End Class

    End Class

End Module
