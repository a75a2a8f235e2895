Namespace Solare
    Partial Public Class clSolare

        ''' <summary>Whether the solar plant serves hot water (ACS), as the monthly calculation reads it.</summary>
        Public Property SiACS As Boolean
            Get
                Return p_SiACS
            End Get
            Set(value As Boolean)
                p_SiACS = value
            End Set
        End Property

        ''' <summary>Whether the solar plant serves space heating (RISC), as the monthly calculation reads it.</summary>
        Public Property SiRISC As Boolean
            Get
                Return p_SiRISC
            End Get
            Set(value As Boolean)
                p_SiRISC = value
            End Set
        End Property

        ''' <summary>The storage tank's monthly X coefficient (month 1 to 12) that the auxiliary fraction reads.</summary>
        Public Property Acc_CoeffX(mese As Integer) As Double
            Get
                Return p_Acc_CoeffX(mese)
            End Get
            Set(value As Double)
                p_Acc_CoeffX(mese) = value
            End Set
        End Property

    End Class
End Namespace
