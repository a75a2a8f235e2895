Namespace Solare
    ' The storage data the plant wizard (and the plant calculation) write on the solar-thermal model, kept in its p_Acc_ fields.
    Partial Public Class clSolare
        Public Property Acc_Tetas As Double
            Get
                Return p_Acc_Tetas
            End Get
            Set(value As Double)
                p_Acc_Tetas = value
            End Set
        End Property

        Public Property Acc_Kboll As Double
            Get
                Return p_Acc_Kboll
            End Get
            Set(value As Double)
                p_Acc_Kboll = value
            End Set
        End Property

        Public Property Acc_Vbu As Double
            Get
                Return p_Acc_Vbu
            End Get
            Set(value As Double)
                p_Acc_Vbu = value
            End Set
        End Property

        Public Property Acc_Vnom As Double
            Get
                Return p_Acc_Vnom
            End Get
            Set(value As Double)
                p_Acc_Vnom = value
            End Set
        End Property

        Public Property Acc_cmbUbicazioneAccumulo As cl_Accumulo.E_UBICAZIONE
            Get
                Return p_Acc_cmbUbicazioneAccumulo
            End Get
            Set(value As cl_Accumulo.E_UBICAZIONE)
                p_Acc_cmbUbicazioneAccumulo = value
            End Set
        End Property
    End Class
End Namespace
