Namespace Solare
    ' The fields and properties of the solar-thermal model that its other pieces read and write (ReadXml, WriteXml, calculations).
    Partial Public Class clSolare

        Private p_nomeDBPerComune As String = ""
        Private p_IdBollitore As Integer
        Private p_intNPersone As Integer
        Private p_dblConsumoMedioPersona As Double
        Private p_boolScaldabagno As Boolean
        Private p_dblTemperaturaAcqua As Double
        Private p_dblTemperaturaAcquaAccumulo As Double
        Private p_dblTemperaturaAcquaSorgente As Double
        Private p_dblCapacitaAccumulo As Double
        Private p_dblPercGennaio_ACS, p_dblPercFebbraio_ACS, p_dblPercMarzo_ACS, p_dblPercAprile_ACS, p_dblPercMaggio_ACS, p_dblPercGiugno_ACS As Double
        Private p_dblPercLuglio_ACS, p_dblPercAgosto_ACS, p_dblPercSettembre_ACS, p_dblPercOttobre_ACS, p_dblPercNovembre_ACS, p_dblPercDicembre_ACS As Double
        Private p_strTipoImpianto As String = ""
        Private p_strTipoCollettore As String = ""

        Private p_MeseINIZIALE, p_MeseFINALE, p_GiornoINIZIALE, p_GiornoFINALE As Integer
        Private p_Temperatura_MediaAnnuale As Double
        Private Property p_AreaSingoloPannello_DaARCHIVIO As Single ' a property: clSolare.CalcoloFChart reads it as p_AreaSingoloPannello_DaARCHIVIO()

        'ACS (UNI TS 11300-2:2008, edifici non residenziali): the indices of the activity and star lists of the ACS form.
        Public Enum E_TIPO_ATTIVITA_ACS_2008
            Alberghi_senza_ristorante = 0
            Alberghi_con_ristorante = 1
            Sauna_centro_vacanza = 2
            Ospedali_ciclo_diurno = 3
            Ospedali_ciclo_continuo = 4
            Asilo_Nido = 5
            Asilo_M = 6
            Collegi_e_luoghi_di_lavoro = 7
            Attivita_sportive_e_ricreative = 8
            Attivita_commerciali = 9
            Ristoranti = 10
            Mense_self = 11
        End Enum
        Public Enum E_TIPO_STELLE
            TRE_A_QUATTRO_STELLE = 0
            CINQUEA_QUATTRO_STELLE = 1
            CINQUE_LUXURY_STELLE = 2
            RESIDENZE_DI_ALTISSIMO_LIVELLO = 3
        End Enum
        'ACS (UNI TS 11300-2)
        Private p_Classificazione As clProgetto.E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_1_1
        Private p_STotApp_2014 As Double
        Private p_STotAppMin50_2008 As Double
        Private p_STotAppMagg200_2008 As Double
        Private p_TipoAttivita_2008 As Integer
        Private p_Stelle_2008 As Integer
        Private p_NLetti_2008 As Double
        Private p_NPasti_2008 As Double
        Private p_a, p_b, p_Nu, p_Vw As Double
        Private p_ftot_ACS, p_ftot_RISC As Single

        'Accumulo
        Private p_Acc_cmbConfigurazioneImpianto As Integer
        Private p_Acc_Vnom As Double
        Private p_Acc_Vbu As Double
        Private p_Acc_cmbTipoIntegrazione As cl_Accumulo.E_TIPO_INTEGRAZIONE = cl_Accumulo.E_TIPO_INTEGRAZIONE.Permanente
        Private p_Acc_Kboll As Double
        Private p_Acc_Tetas As Double
        Private p_Acc_Tetaa As Double
        Private p_Acc_Ss As Double
        Private p_Acc_ds As Double
        Private p_Acc_Lambdas As Double
        Private p_Acc_cmbUbicazioneAccumulo As cl_Accumulo.E_UBICAZIONE
        Public Property Acc_Diametro As Double
        Public Property Acc_Altezza As Double
        Public Property idAccumulo As Integer

        'Ausiliari
        Private p_Aus_Waux_sol As Double
        Private p_Aus_InAmbienteRiscaldato As Boolean

        'Collettore
        Private p_SupEst, p_SupAp, p_SupAss, p_TMax, p_TStagn As Double
        Public Property IAM As Double
        Public Property EtaLoop As Double
        Public Property ULoop As Double
        Public Property Ust As Double

        Public Property Depliant As String
            Get
                Return p_Depliant
            End Get
            Set(ByVal value As String)
                p_Depliant = value
            End Set
        End Property
        Public Property Marca As String
            Get
                Return p_Marca
            End Get
            Set(ByVal value As String)
                p_Marca = value
            End Set
        End Property
        Public Property Modello As String
            Get
                Return p_Modello
            End Get
            Set(ByVal value As String)
                p_Modello = value
            End Set
        End Property
        Public Property Descrizione As String
            Get
                Return p_Descrizione
            End Get
            Set(ByVal value As String)
                p_Descrizione = value
            End Set
        End Property
        Public Property TipoCollettore_PerStampa As String
            Get
                Return p_TipoCollettore_PerStampa
            End Get
            Set(ByVal value As String)
                p_TipoCollettore_PerStampa = value
            End Set
        End Property
        Public Property Collettore_DaArchivio As Boolean
            Get
                Return p_Collettore_DaArchivio
            End Get
            Set(ByVal value As Boolean)
                p_Collettore_DaArchivio = value
            End Set
        End Property
        Public Property SupEst As Double
            Get
                Return p_SupEst
            End Get
            Set(ByVal value As Double)
                p_SupEst = value
            End Set
        End Property
        Public Property SupAp As Double
            Get
                Return p_SupAp
            End Get
            Set(ByVal value As Double)
                p_SupAp = value
            End Set
        End Property
        Public Property SupAss As Double
            Get
                Return p_SupAss
            End Get
            Set(ByVal value As Double)
                p_SupAss = value
            End Set
        End Property
        Public Property TMax As Double
            Get
                Return p_TMax
            End Get
            Set(ByVal value As Double)
                p_TMax = value
            End Set
        End Property
        Public Property TStagn As Double
            Get
                Return p_TStagn
            End Get
            Set(ByVal value As Double)
                p_TStagn = value
            End Set
        End Property

        'Sito e impianto
        Public Property Latitudine As Double
        Public Property Longitudine As Double
        Public Property Latitudine_Sessagesimale As Single
        Public Property AzimutInclinazioneInputGrafico As Boolean
        Public Property Pannelli As New List(Of SingoloPannello)
        Public Property AnnoInstallazione As String
        Public Property AnnoUltimaManutenzione As String
        Public Property CodiceCatastoRegionale As String
        Public Property Revisioni As New Global.TERMOLOG.Archivi.Revisioni.clRevisioni

        'Unità di misura per la stampa
        Public coeff_Um As Double
        Public testo_Um As String

    End Class
End Namespace
