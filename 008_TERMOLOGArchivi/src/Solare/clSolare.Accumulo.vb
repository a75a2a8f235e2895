Namespace Solare
    ' The storage and auxiliaries data the thermal form (028) reads and writes on the solar-thermal model, kept in its p_Acc_/p_Aus_ fields.
    Partial Public Class clSolare
        Public Property Acc_cmbConfigurazioneImpianto As Integer
            Get
                Return p_Acc_cmbConfigurazioneImpianto
            End Get
            Set(value As Integer)
                p_Acc_cmbConfigurazioneImpianto = value
            End Set
        End Property

        Public Property Acc_cmbTipoIntegrazione As cl_Accumulo.E_TIPO_INTEGRAZIONE
            Get
                Return p_Acc_cmbTipoIntegrazione
            End Get
            Set(value As cl_Accumulo.E_TIPO_INTEGRAZIONE)
                p_Acc_cmbTipoIntegrazione = value
            End Set
        End Property

        Public Property Acc_Tetaa As Double
            Get
                Return p_Acc_Tetaa
            End Get
            Set(value As Double)
                p_Acc_Tetaa = value
            End Set
        End Property

        Public Property Acc_Ss As Double
            Get
                Return p_Acc_Ss
            End Get
            Set(value As Double)
                p_Acc_Ss = value
            End Set
        End Property

        Public Property Acc_ds As Double
            Get
                Return p_Acc_ds
            End Get
            Set(value As Double)
                p_Acc_ds = value
            End Set
        End Property

        Public Property Acc_Lambdas As Double
            Get
                Return p_Acc_Lambdas
            End Get
            Set(value As Double)
                p_Acc_Lambdas = value
            End Set
        End Property

        Public Property Aus_Waux_sol As Double
            Get
                Return p_Aus_Waux_sol
            End Get
            Set(value As Double)
                p_Aus_Waux_sol = value
            End Set
        End Property

        Public Property Aus_InAmbienteRiscaldato As Boolean
            Get
                Return p_Aus_InAmbienteRiscaldato
            End Get
            Set(value As Boolean)
                p_Aus_InAmbienteRiscaldato = value
            End Set
        End Property

        Public Property Aus_RadioNaturale As Boolean
            Get
                Return p_Aus_RadioNaturale
            End Get
            Set(value As Boolean)
                p_Aus_RadioNaturale = value
            End Set
        End Property

        Public Property Aus_RadioPresente As Boolean
            Get
                Return p_Aus_RadioPresente
            End Get
            Set(value As Boolean)
                p_Aus_RadioPresente = value
            End Set
        End Property
    End Class
End Namespace
