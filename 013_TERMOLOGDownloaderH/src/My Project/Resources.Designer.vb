' The part's My.Resources: the strings and the logo of Resources.resx, read through one ResourceManager.
Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("TERMOLOG.DownloaderH.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property logoAU() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("logoAU"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Aggiornamento_di() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_di")
            End Get
        End Property
        Friend ReadOnly Property Aggiornamento_di0() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_di0")
            End Get
        End Property
        Friend ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione")
            End Get
        End Property
        Friend ReadOnly Property Decompressione_in_corso() As String
            Get
                Return ResourceManager.GetString("Decompressione_in_corso")
            End Get
        End Property
        Friend ReadOnly Property Download_completato() As String
            Get
                Return ResourceManager.GetString("Download_completato")
            End Get
        End Property
        Friend ReadOnly Property Interrompo_il_download() As String
            Get
                Return ResourceManager.GetString("Interrompo_il_download")
            End Get
        End Property
        Friend ReadOnly Property L_aggiornamento_non_è_disponib() As String
            Get
                Return ResourceManager.GetString("L_aggiornamento_non_è_disponib")
            End Get
        End Property
        Friend ReadOnly Property nessun_file() As String
            Get
                Return ResourceManager.GetString("nessun_file")
            End Get
        End Property
        Friend ReadOnly Property Non_sono_riuscito_a_scaricare_() As String
            Get
                Return ResourceManager.GetString("Non_sono_riuscito_a_scaricare_")
            End Get
        End Property
        Friend ReadOnly Property Non_sono_riuscito_ad_avviare_l() As String
            Get
                Return ResourceManager.GetString("Non_sono_riuscito_ad_avviare_l")
            End Get
        End Property
        Friend ReadOnly Property Per_scaricare_l_aggiornamento_() As String
            Get
                Return ResourceManager.GetString("Per_scaricare_l_aggiornamento_")
            End Get
        End Property
        Friend ReadOnly Property Tempo_rimanente_al_termine_del() As String
            Get
                Return ResourceManager.GetString("Tempo_rimanente_al_termine_del")
            End Get
        End Property
    End Module
End Namespace
