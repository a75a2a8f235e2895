Namespace My.Resources

    ''' <summary>
    ''' The texts of the word processor, read from My\Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Bralerex.WordProcessor.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", Culture)
            End Get
        End Property

        Friend ReadOnly Property La_stampa_non_è_attiva_nella_v() As String
            Get
                Return ResourceManager.GetString("La_stampa_non_è_attiva_nella_v", Culture)
            End Get
        End Property

        Friend ReadOnly Property Question() As String
            Get
                Return ResourceManager.GetString("Question", Culture)
            End Get
        End Property

        Friend ReadOnly Property Save_changes_to() As String
            Get
                Return ResourceManager.GetString("Save_changes_to", Culture)
            End Get
        End Property
    End Module
End Namespace
