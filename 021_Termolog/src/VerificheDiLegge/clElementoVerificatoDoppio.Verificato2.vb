Namespace VerificheDiLegge
    Partial Public Class clElementoVerificatoDoppio
        ''' <summary>The second check as the reports print it, like Verificato_ToString.</summary>
        Public ReadOnly Property Verificato2_ToString As String
            Get
                Return If(Verificato2, "SI", "NO")
            End Get
        End Property
    End Class
End Namespace
