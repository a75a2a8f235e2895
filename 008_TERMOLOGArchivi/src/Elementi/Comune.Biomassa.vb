Namespace Elementi
    Partial Public Class Comune
        ''' <summary>
        ''' The Biomassa column of the Comune table: non-zero when the municipality lies in the biomass zone
        ''' (021's Lombardy calculation keeps the biomass contribution only there).
        ''' </summary>
        Public Property ZonaBiomassa As Byte
            Get
                If altriCampi.ContainsKey("Biomassa") AndAlso Not IsDBNull(altriCampi("Biomassa")) Then Return CByte(Math.Abs(CInt(altriCampi("Biomassa"))))
                Return 0
            End Get
            Set(value As Byte)
                altriCampi("Biomassa") = value
            End Set
        End Property
    End Class
End Namespace
