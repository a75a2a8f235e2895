' The part's My.Resources: the strings of Resources.resx, read through one ResourceManager.
Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Obrerel.Abilitazione32.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Abbonato() As String
            Get
                Return ResourceManager.GetString("Abbonato")
            End Get
        End Property
        Friend ReadOnly Property c_a_p0() As String
            Get
                Return ResourceManager.GetString("c_a_p0")
            End Get
        End Property
        Friend ReadOnly Property Città0() As String
            Get
                Return ResourceManager.GetString("Città0")
            End Get
        End Property
        Friend ReadOnly Property Codice_cliente0() As String
            Get
                Return ResourceManager.GetString("Codice_cliente0")
            End Get
        End Property
        Friend ReadOnly Property Eventuali_modifiche_saranno_at() As String
            Get
                Return ResourceManager.GetString("Eventuali_modifiche_saranno_at")
            End Get
        End Property
        Friend ReadOnly Property Hai_inserito_un_codice_di_atti1() As String
            Get
                Return ResourceManager.GetString("Hai_inserito_un_codice_di_atti1")
            End Get
        End Property
        Friend ReadOnly Property Hai_inserito_un_codice_di_atti2() As String
            Get
                Return ResourceManager.GetString("Hai_inserito_un_codice_di_atti2")
            End Get
        End Property
        Friend ReadOnly Property Indirizzo0() As String
            Get
                Return ResourceManager.GetString("Indirizzo0")
            End Get
        End Property
        Friend ReadOnly Property Licenza_in_attesa_di_attivazio0() As String
            Get
                Return ResourceManager.GetString("Licenza_in_attesa_di_attivazio0")
            End Get
        End Property
        Friend ReadOnly Property Licenza_non_trovata_Riavvia_il0() As String
            Get
                Return ResourceManager.GetString("Licenza_non_trovata_Riavvia_il0")
            End Get
        End Property
        Friend ReadOnly Property Nome0() As String
            Get
                Return ResourceManager.GetString("Nome0")
            End Get
        End Property
        Friend ReadOnly Property Numero_di_serie0() As String
            Get
                Return ResourceManager.GetString("Numero_di_serie0")
            End Get
        End Property
        Friend ReadOnly Property Provincia0() As String
            Get
                Return ResourceManager.GetString("Provincia0")
            End Get
        End Property
        Friend ReadOnly Property Scadenza_licenza0() As String
            Get
                Return ResourceManager.GetString("Scadenza_licenza0")
            End Get
        End Property
    End Module
End Namespace
