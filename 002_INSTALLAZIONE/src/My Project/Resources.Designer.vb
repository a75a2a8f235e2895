' The part's My.Resources: the strings of Resources.resx, read through one ResourceManager.
Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("INSTALLAZIONE.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Abilita() As String
            Get
                Return ResourceManager.GetString("Abilita")
            End Get
        End Property

        Friend ReadOnly Property Abilitazione() As String
            Get
                Return ResourceManager.GetString("Abilitazione")
            End Get
        End Property
    End Module
End Namespace
