' My.Resources strings read by UcEditAnagrafica (values in Resources.resx)
Namespace My.Resources
    Partial Public Module Resources
        Public ReadOnly Property italia() As String
            Get
                Return ResourceManager.GetString("italia", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Anagrafica_generica() As String
            Get
                Return ResourceManager.GetString("Anagrafica_generica", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Proprietario() As String
            Get
                Return ResourceManager.GetString("Proprietario", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Certificatore_energetico() As String
            Get
                Return ResourceManager.GetString("Certificatore_energetico", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Progettista() As String
            Get
                Return ResourceManager.GetString("Progettista", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Direttore_dei_lavori() As String
            Get
                Return ResourceManager.GetString("Direttore_dei_lavori", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Impresa_esecutrice() As String
            Get
                Return ResourceManager.GetString("Impresa_esecutrice", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Amministratore_di_condominio() As String
            Get
                Return ResourceManager.GetString("Amministratore_di_condominio", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Responsabile_Terzo_responsabile() As String
            Get
                Return ResourceManager.GetString("Responsabile_Terzo_responsabile", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Produttore() As String
            Get
                Return ResourceManager.GetString("Produttore", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property TecnicoSyn() As String
            Get
                Return ResourceManager.GetString("TecnicoSyn", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Organismo_Societa() As String
            Get
                Return ResourceManager.GetString("Organismo_Societa", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Enteorganismopubblico() As String
            Get
                Return ResourceManager.GetString("Enteorganismopubblico", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Persona_fisica() As String
            Get
                Return ResourceManager.GetString("Persona_fisica", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Societa() As String
            Get
                Return ResourceManager.GetString("Societa", resourceCulture)
            End Get
        End Property
        ' an image of the help panel ctrAiuto (blank placeholder in Resources.resx; faq_aiuto is declared in Resources.Emissioni_Gennaio.Designer.vb)
        Public ReadOnly Property aria_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aria_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
