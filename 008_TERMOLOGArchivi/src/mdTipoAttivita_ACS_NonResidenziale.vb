' Turns each E_TIPO_ATTIVITA_ACS_2013 value into a display text, a numeric coefficient, a Boolean
' flag and a quantity label, and ties those values to the project classifications in
' clProgetto.E_CLASSIFICAZIONE. The module keeps no state: every function is a Select Case lookup
' guarded by On Error Resume Next, and input that no case matches falls through to the default of
' the return type instead of raising. The classification functions work as a set. The choice list
' is built from TipoAttivita_ACS_2013_DaEnum_aString text, so each entry converts back through
' TipoAttivita_ACS_2013_DaString_aEnum. For every classification handled, the choice list, the
' permission test and the default name the same activities, so adding an activity or a
' classification means editing each of these tables in step.
Option Strict On
Option Explicit On
''' <summary>
''' Members of a Public Module are shared and need no instance, so every function here is reached by
''' its plain name from the rest of the project.
''' </summary>
Public Module mdTipoAttivita_ACS_NonResidenziale

#Region "  ENUM : TipologiaAttivita_ACS_2013"

    ''' <summary>
    ''' The first seventeen members take the implicit values 0 to 16 in declaration order, so
    ''' inserting or reordering one changes the stored Integer of every later member; the two
    ''' TEATRO_CINEMA_ASSEMBLEE members are pinned to 17 and 18 after Altro.
    ''' </summary>
    Public Enum E_TIPO_ATTIVITA_ACS_2013 As Integer
        ''' <summary>
        ''' This member is value 0, the default of the enum type, so it is also what
        ''' TipoAttivita_ACS_2013_DaString_aEnum and
        ''' TipologiaAttivita_ACS_Default_RispettoAllaClassificazione return when none of their
        ''' cases match.
        ''' </summary>
        Dormitori_Residence_BB
        Hotel_fino_a_3_stelle
        Hotel_4_stelle_e_oltre
        Uffici
        Attivita_ospedaliera_con_penottamento
        Attivita_ospedaliera_day_hospital
        Ristoranti_caffetterie
        Catering_self_service_bar
        Esercizio_commerciale_senza_obbligo_servizi_igienici
        Esercizio_commerciale_con_obbligo_servizi_igienici
        Attivita_sportive_palestre
        Spogliatoi_di_stabilimenti
        Scuole_e_istruzione
        Scuole_materne_asili_nido
        Servizio_lavanderia
        Centri_benessere
        Altro
        ' used by ctrRelazione_Wizard.vb
        TEATRO_CINEMA_ASSEMBLEE = 17
        ''' <summary>
        ''' Neither TEATRO_CINEMA_ASSEMBLEE member has a case in the text, coefficient or label
        ''' functions or in the classification tables, so they map to Nothing, 0, Nothing and not
        ''' permitted there, while TipoAttivita_ACS_2013_DaEnum_RichiedeNu still returns True for
        ''' them through its Case Else.
        ''' </summary>
        TEATRO_CINEMA_ASSEMBLEE_NO_ACS = 18
    End Enum

#End Region

#Region "ENUM : TipologiaAttivita_ACS_2013 ( Da / A ) ENUM / STRING "

    ''' <summary>
    ''' Returns the display text for an activity; the same literals appear in
    ''' TipoAttivita_ACS_2013_DaString_aEnum, and the round trip only works while both functions
    ''' spell each text identically, character for character.
    ''' </summary>
    Function TipoAttivita_ACS_2013_DaEnum_aString(ByVal _TipoAttivitaAcs_ As E_TIPO_ATTIVITA_ACS_2013) As String

        On Error Resume Next

        ' The result is set by assigning to the function name rather than by Return, so a value
        ' with no case (17, 18, or any other Integer cast to the enum) leaves the String at its
        ' default, Nothing.
        Select Case _TipoAttivitaAcs_

            Case E_TIPO_ATTIVITA_ACS_2013.Dormitori_Residence_BB : TipoAttivita_ACS_2013_DaEnum_aString = "Dormitori, residence e bed&breakfast"
            Case E_TIPO_ATTIVITA_ACS_2013.Hotel_fino_a_3_stelle : TipoAttivita_ACS_2013_DaEnum_aString = "Hotel fino a ***"
            Case E_TIPO_ATTIVITA_ACS_2013.Hotel_4_stelle_e_oltre : TipoAttivita_ACS_2013_DaEnum_aString = "Hotel **** stelle e oltre"
            Case E_TIPO_ATTIVITA_ACS_2013.Uffici : TipoAttivita_ACS_2013_DaEnum_aString = "Uffici"
            Case E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_con_penottamento : TipoAttivita_ACS_2013_DaEnum_aString = "Attivita ospedaliera con penottamento"
            Case E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_day_hospital : TipoAttivita_ACS_2013_DaEnum_aString = "Attivita ospedaliera day hospital senza pernottamento"
            Case E_TIPO_ATTIVITA_ACS_2013.Ristoranti_caffetterie : TipoAttivita_ACS_2013_DaEnum_aString = "Ristoranti, caffetterie"
            Case E_TIPO_ATTIVITA_ACS_2013.Catering_self_service_bar : TipoAttivita_ACS_2013_DaEnum_aString = "Catering, self service, bar"
            Case E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_senza_obbligo_servizi_igienici : TipoAttivita_ACS_2013_DaEnum_aString = "Esercizio commerciale senza obbligo di servizi igienici per il pubblico"
            Case E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_con_obbligo_servizi_igienici : TipoAttivita_ACS_2013_DaEnum_aString = "Esercizio commerciale con obbligo di servizi igienici per il pubblico"
            Case E_TIPO_ATTIVITA_ACS_2013.Attivita_sportive_palestre : TipoAttivita_ACS_2013_DaEnum_aString = "Attività sportive, palestre"
            Case E_TIPO_ATTIVITA_ACS_2013.Spogliatoi_di_stabilimenti : TipoAttivita_ACS_2013_DaEnum_aString = "Spogliatoi di stabilimenti"
            Case E_TIPO_ATTIVITA_ACS_2013.Scuole_e_istruzione : TipoAttivita_ACS_2013_DaEnum_aString = "Scuole e istruzione"
            Case E_TIPO_ATTIVITA_ACS_2013.Scuole_materne_asili_nido : TipoAttivita_ACS_2013_DaEnum_aString = "Scuole materne e asili nido"
            Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia : TipoAttivita_ACS_2013_DaEnum_aString = "Servizio lavanderia"
            Case E_TIPO_ATTIVITA_ACS_2013.Centri_benessere : TipoAttivita_ACS_2013_DaEnum_aString = "Centri benessere"
            ' Altro has an ordinary text and is accepted by every classification handled in the
            ' tables below, so it appears at the end of every non-empty choice list.
            Case E_TIPO_ATTIVITA_ACS_2013.Altro : TipoAttivita_ACS_2013_DaEnum_aString = "Altro"

        End Select
    End Function

    ''' <summary>
    ''' Reverses TipoAttivita_ACS_2013_DaEnum_aString by comparing against the same literals, so
    ''' text taken from the list built by TipologiaAttivita_ACS_Scelte_RispettoAllaClassificazione
    ''' converts back to the member it came from.
    ''' </summary>
    Function TipoAttivita_ACS_2013_DaString_aEnum(ByVal _TipoAttivitaAcs_ As String) As E_TIPO_ATTIVITA_ACS_2013

        On Error Resume Next

        ' Any text without a case, including Nothing, an empty string or a label with extra
        ' spaces, reaches End Function without a Return and yields 0, which is
        ' Dormitori_Residence_BB; "Teatro", for example, comes back as Dormitori_Residence_BB with
        ' no error, so a caller cannot tell an unknown text from a real first entry.
        Select Case _TipoAttivitaAcs_

            Case "Dormitori, residence e bed&breakfast" : Return E_TIPO_ATTIVITA_ACS_2013.Dormitori_Residence_BB
            Case "Hotel fino a ***" : Return E_TIPO_ATTIVITA_ACS_2013.Hotel_fino_a_3_stelle
            Case "Hotel **** stelle e oltre" : Return E_TIPO_ATTIVITA_ACS_2013.Hotel_4_stelle_e_oltre
            Case "Uffici" : Return E_TIPO_ATTIVITA_ACS_2013.Uffici
            Case "Attivita ospedaliera con penottamento" : Return E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_con_penottamento
            Case "Attivita ospedaliera day hospital senza pernottamento" : Return E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_day_hospital
            Case "Ristoranti, caffetterie" : Return E_TIPO_ATTIVITA_ACS_2013.Ristoranti_caffetterie
            Case "Catering, self service, bar" : Return E_TIPO_ATTIVITA_ACS_2013.Catering_self_service_bar
            Case "Esercizio commerciale senza obbligo di servizi igienici per il pubblico" : Return E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_senza_obbligo_servizi_igienici
            Case "Esercizio commerciale con obbligo di servizi igienici per il pubblico" : Return E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_con_obbligo_servizi_igienici
            Case "Attività sportive, palestre" : Return E_TIPO_ATTIVITA_ACS_2013.Attivita_sportive_palestre
            Case "Spogliatoi di stabilimenti" : Return E_TIPO_ATTIVITA_ACS_2013.Spogliatoi_di_stabilimenti
            Case "Scuole e istruzione" : Return E_TIPO_ATTIVITA_ACS_2013.Scuole_e_istruzione
            Case "Scuole materne e asili nido" : Return E_TIPO_ATTIVITA_ACS_2013.Scuole_materne_asili_nido
            Case "Servizio lavanderia" : Return E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia
            Case "Centri benessere" : Return E_TIPO_ATTIVITA_ACS_2013.Centri_benessere
            Case "Altro" : Return E_TIPO_ATTIVITA_ACS_2013.Altro

        End Select
    End Function

    ''' <summary>
    ''' Returns the coefficient tied to each activity as a Double, which holds both the fractional
    ''' 0.2 of Uffici, Esercizio_commerciale_con_obbligo_servizi_igienici and Scuole_e_istruzione
    ''' and whole values up to 200 for Centri_benessere.
    ''' </summary>
    Function TipoAttivita_ACS_2013_DaEnum_aA(ByVal _TipoAttivitaAcs_ As E_TIPO_ATTIVITA_ACS_2013) As Double

        On Error Resume Next

        ' Unlisted values, such as the two TEATRO_CINEMA_ASSEMBLEE members, fall off the end and
        ' return 0.0, the same result as Esercizio_commerciale_senza_obbligo_servizi_igienici and
        ' Altro, so a zero here does not by itself identify the activity.
        Select Case _TipoAttivitaAcs_

            Case E_TIPO_ATTIVITA_ACS_2013.Dormitori_Residence_BB : Return 40
            Case E_TIPO_ATTIVITA_ACS_2013.Hotel_fino_a_3_stelle : Return 60
            Case E_TIPO_ATTIVITA_ACS_2013.Hotel_4_stelle_e_oltre : Return 80
            ' Uffici returns 0.2 even though TipoAttivita_ACS_2013_DaEnum_RichiedeNu reports False
            ' for it; the coefficient and the flag are separate tables, so changing how an
            ' activity is treated means editing each of them.
            Case E_TIPO_ATTIVITA_ACS_2013.Uffici : Return 0.2
            Case E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_con_penottamento : Return 80
            Case E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_day_hospital : Return 15
            Case E_TIPO_ATTIVITA_ACS_2013.Ristoranti_caffetterie : Return 65
            Case E_TIPO_ATTIVITA_ACS_2013.Catering_self_service_bar : Return 25
            Case E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_senza_obbligo_servizi_igienici : Return 0
            Case E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_con_obbligo_servizi_igienici : Return 0.2
            Case E_TIPO_ATTIVITA_ACS_2013.Attivita_sportive_palestre : Return 50
            Case E_TIPO_ATTIVITA_ACS_2013.Spogliatoi_di_stabilimenti : Return 10
            Case E_TIPO_ATTIVITA_ACS_2013.Scuole_e_istruzione : Return 0.2
            Case E_TIPO_ATTIVITA_ACS_2013.Scuole_materne_asili_nido : Return 8
            Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia : Return 50
            Case E_TIPO_ATTIVITA_ACS_2013.Centri_benessere : Return 200
            Case E_TIPO_ATTIVITA_ACS_2013.Altro : Return 0

        End Select
    End Function

    ''' <summary>
    ''' Returns False for exactly three activities, Uffici,
    ''' Esercizio_commerciale_senza_obbligo_servizi_igienici and Altro, and True for everything
    ''' else.
    ''' </summary>
    Function TipoAttivita_ACS_2013_DaEnum_RichiedeNu(ByVal _TipoAttivitaAcs_ As E_TIPO_ATTIVITA_ACS_2013) As Boolean

        On Error Resume Next

        Select Case _TipoAttivitaAcs_

            Case E_TIPO_ATTIVITA_ACS_2013.Uffici : Return False
            Case E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_senza_obbligo_servizi_igienici : Return False
            Case E_TIPO_ATTIVITA_ACS_2013.Altro : Return False

            ' Because this is Case Else rather than an explicit list, the existing
            ' TEATRO_CINEMA_ASSEMBLEE values and any member added to the enum get True by default,
            ' while the text, coefficient and label functions give them Nothing or 0 until cases
            ' are added there.
            Case Else : Return True

        End Select
    End Function

    ''' <summary>
    ''' Returns the label of the quantity paired with each activity, such as number of beds, covers,
    ''' installed showers, pupils, children, guests or net conditioned area in m²;
    ''' Servizio_lavanderia shares the "Numero di letti" label with the hotel and hospital entries.
    ''' </summary>
    Function TipoAttivita_ACS_2013_DaEnum_aStringaNu(ByVal _TipoAttivitaAcs_ As E_TIPO_ATTIVITA_ACS_2013) As String

        On Error Resume Next

        Select Case _TipoAttivitaAcs_

            Case E_TIPO_ATTIVITA_ACS_2013.Dormitori_Residence_BB : Return "Numero di letti"
            Case E_TIPO_ATTIVITA_ACS_2013.Hotel_fino_a_3_stelle : Return "Numero di letti"
            Case E_TIPO_ATTIVITA_ACS_2013.Hotel_4_stelle_e_oltre : Return "Numero di letti"
            Case E_TIPO_ATTIVITA_ACS_2013.Uffici : Return "Superficie netta climatizzata [m²]"
            Case E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_con_penottamento : Return "Numero di letti"
            Case E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_day_hospital : Return "Numero di letti"
            Case E_TIPO_ATTIVITA_ACS_2013.Ristoranti_caffetterie : Return "Numero di coperti"
            Case E_TIPO_ATTIVITA_ACS_2013.Catering_self_service_bar : Return "Numero di coperti"
            ' Esercizio_commerciale_senza_obbligo_servizi_igienici and Altro get the placeholder
            ' "-", matching two of the False cases of TipoAttivita_ACS_2013_DaEnum_RichiedeNu;
            ' Uffici, the third False case, still gets a real area label.
            Case E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_senza_obbligo_servizi_igienici : Return "-"
            Case E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_con_obbligo_servizi_igienici : Return "Superficie netta climatizzata [m²]"
            Case E_TIPO_ATTIVITA_ACS_2013.Attivita_sportive_palestre : Return "Per doccia installata"
            Case E_TIPO_ATTIVITA_ACS_2013.Spogliatoi_di_stabilimenti : Return "Per doccia installata"
            Case E_TIPO_ATTIVITA_ACS_2013.Scuole_e_istruzione : Return "Numero di allievi"
            Case E_TIPO_ATTIVITA_ACS_2013.Scuole_materne_asili_nido : Return "Numero di bambini"
            Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia : Return "Numero di letti"
            Case E_TIPO_ATTIVITA_ACS_2013.Centri_benessere : Return "Numero di ospiti"
            Case E_TIPO_ATTIVITA_ACS_2013.Altro : Return "-"

        End Select
    End Function

#End Region

#Region "  TEST  TipologiaAttivita_ACS_Permessa_RispettoAllaClassificazione"

    ''' <summary>
    ''' Returns True only when the activity appears in the inner list for the given classification;
    ''' every classification handled accepts Servizio_lavanderia, Centri_benessere and Altro, and
    ''' most add one to three activities of their own, for example E_4_3 with Ristoranti_caffetterie
    ''' and Catering_self_service_bar.
    ''' </summary>
    Function TipologiaAttivita_ACS_Permessa_RispettoAllaClassificazione(ByVal Classificazione As clProgetto.E_CLASSIFICAZIONE, ByVal _TipoAttivitaAcs_ As E_TIPO_ATTIVITA_ACS_2013) As Boolean

        On Error Resume Next

        ' A classification with no case here, or an activity missing from its inner list, drops
        ' through to Return False; the inner Select blocks have no Case Else, so no branch returns
        ' False early.
        Select Case Classificazione

            '  Classificazione categoria 1.3 : Ricettivo turistico b
            Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                ' This inner list must stay in step with the E_1_3 branch of
                ' TipologiaAttivita_ACS_Scelte_RispettoAllaClassificazione; otherwise an activity
                ' offered in the choice list would be refused here, or the reverse.
                Select Case _TipoAttivitaAcs_
                    '  Dormitori, residence e b&b :: Hotel (fino a 3 stelle) :: Hotel (4 stelle e oltre)
                    Case E_TIPO_ATTIVITA_ACS_2013.Dormitori_Residence_BB _
                        , E_TIPO_ATTIVITA_ACS_2013.Hotel_fino_a_3_stelle _
                        , E_TIPO_ATTIVITA_ACS_2013.Hotel_4_stelle_e_oltre : Return True
                        '  Servizio lavanderia ::  Centri benessere :: Altro
                    Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia _
                       , E_TIPO_ATTIVITA_ACS_2013.Centri_benessere _
                       , E_TIPO_ATTIVITA_ACS_2013.Altro : Return True
                End Select

                '  Classificazione categoria 2 : Direevlarix 
            Case clProgetto.E_CLASSIFICAZIONE.E_2
                ' E_2 adds only Uffici to the common three, so both its default, Uffici, and the
                ' common Altro are activities for which TipoAttivita_ACS_2013_DaEnum_RichiedeNu
                ' reports False.
                Select Case _TipoAttivitaAcs_
                    '  Uffici
                    Case E_TIPO_ATTIVITA_ACS_2013.Uffici : Return True
                        '  Servizio lavanderia ::  Centri benessere :: Altro
                    Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia _
                       , E_TIPO_ATTIVITA_ACS_2013.Centri_benessere _
                       , E_TIPO_ATTIVITA_ACS_2013.Altro : Return True
                End Select

                '  Classificazione categoria 3 : Sanitaria assistenziale
            Case clProgetto.E_CLASSIFICAZIONE.E_3
                Select Case _TipoAttivitaAcs_
                    '  Attività ospedaliera con pernottamento :: Attività ospedaliera day hospital
                    Case E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_con_penottamento _
                        , E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_day_hospital : Return True
                        '  Servizio lavanderia ::  Centri benessere :: Altro
                    Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia _
                        , E_TIPO_ATTIVITA_ACS_2013.Centri_benessere _
                        , E_TIPO_ATTIVITA_ACS_2013.Altro : Return True
                End Select

                '  Classificazione categoria 4.1 :: Classificazione categoria 4.2
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1, clProgetto.E_CLASSIFICAZIONE.E_4_2
                ' E_4_1 and E_4_2 share one branch and accept only the three common activities,
                ' which is why TipologiaAttivita_ACS_Default_RispettoAllaClassificazione picks
                ' Servizio_lavanderia for them.
                Select Case _TipoAttivitaAcs_
                    '  Servizio lavanderia ::  Centri benessere :: Altro
                    Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia _
                      , E_TIPO_ATTIVITA_ACS_2013.Centri_benessere _
                      , E_TIPO_ATTIVITA_ACS_2013.Altro : Return True
                End Select

                '  Classificazione categoria 4.3 : Ristoranti
            Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                Select Case _TipoAttivitaAcs_
                    '  Ristoranti, caffetterie ::   Catering, self service, bar
                    Case E_TIPO_ATTIVITA_ACS_2013.Ristoranti_caffetterie _
                  , E_TIPO_ATTIVITA_ACS_2013.Catering_self_service_bar : Return True
                        '  Servizio lavanderia ::  Centri benessere :: Altro
                    Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia _
                       , E_TIPO_ATTIVITA_ACS_2013.Centri_benessere _
                       , E_TIPO_ATTIVITA_ACS_2013.Altro : Return True
                End Select

                '  Classificazione categoria 5 : Commerciale al dettaglio
            Case clProgetto.E_CLASSIFICAZIONE.E_5
                ' Tracing the E_5 default, Esercizio_commerciale_senza_obbligo_servizi_igienici,
                ' through the lookups above gives coefficient 0, flag False and label "-", while
                ' the other shop activity gives 0.2, True and an area label.
                Select Case _TipoAttivitaAcs_
                    '  Esercizio commerciale senza obbligo di servizi igienici per il pubblico ::  Esercizio commerciale con obbligo di servizi igienici per il pubblico
                    Case E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_senza_obbligo_servizi_igienici _
                 , E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_con_obbligo_servizi_igienici : Return True
                        '  Servizio lavanderia ::  Centri benessere :: Altro
                    Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia _
                       , E_TIPO_ATTIVITA_ACS_2013.Centri_benessere _
                       , E_TIPO_ATTIVITA_ACS_2013.Altro : Return True
                End Select

                '  Classificazione categoria 6.1
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                Select Case _TipoAttivitaAcs_
                    '  Servizio lavanderia ::  Centri benessere :: Altro
                    Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia _
                       , E_TIPO_ATTIVITA_ACS_2013.Centri_benessere _
                       , E_TIPO_ATTIVITA_ACS_2013.Altro : Return True
                End Select

                '  Classificazione categoria 6.2 : Attività sportive
            Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                ' Here the category activity and the three common ones share a single Case line
                ' instead of two; both forms return True for the same set.
                Select Case _TipoAttivitaAcs_
                    '  Attività sportive, palestre
                    Case E_TIPO_ATTIVITA_ACS_2013.Attivita_sportive_palestre _
                  , E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia _
                  , E_TIPO_ATTIVITA_ACS_2013.Centri_benessere _
                  , E_TIPO_ATTIVITA_ACS_2013.Altro : Return True
                End Select

                '  Classificazione categoria 6.3 : Spogliatoio
            Case clProgetto.E_CLASSIFICAZIONE.E_6_3
                Select Case _TipoAttivitaAcs_
                    '  Spogliatoi di stabilimenti
                    Case E_TIPO_ATTIVITA_ACS_2013.Spogliatoi_di_stabilimenti _
                  , E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia _
                  , E_TIPO_ATTIVITA_ACS_2013.Centri_benessere _
                  , E_TIPO_ATTIVITA_ACS_2013.Altro : Return True
                End Select

                '  Classificazione categoria 7 : Scolastica
            Case clProgetto.E_CLASSIFICAZIONE.E_7
                ' E_7 accepts both school activities; the default chosen elsewhere in this module
                ' is Scuole_e_istruzione, with coefficient 0.2, while Scuole_materne_asili_nido
                ' has 8.
                Select Case _TipoAttivitaAcs_
                    '  Scuole e istruzione :: Scuole materne e asili nido 
                    Case E_TIPO_ATTIVITA_ACS_2013.Scuole_e_istruzione _
                  , E_TIPO_ATTIVITA_ACS_2013.Scuole_materne_asili_nido : Return True
                    '  Servizio_lavanderia ::  Centri benessere :: Altro
                    Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia _
                       , E_TIPO_ATTIVITA_ACS_2013.Centri_benessere _
                       , E_TIPO_ATTIVITA_ACS_2013.Altro : Return True
                End Select

                '  Classificazione categoria 8
            Case clProgetto.E_CLASSIFICAZIONE.E_8
                Select Case _TipoAttivitaAcs_
                    '  Servizio lavanderia ::  Centri benessere :: Altro
                    Case E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia _
                       , E_TIPO_ATTIVITA_ACS_2013.Centri_benessere _
                       , E_TIPO_ATTIVITA_ACS_2013.Altro : Return True
                End Select

        End Select

        ' Reached by any pair that does not match; for example E_2 with Hotel_fino_a_3_stelle
        ' enters the outer E_2 case, matches nothing in the inner Select and returns False here.
        Return False

    End Function
    ''' <summary>
    ''' Builds the display texts offered for a classification in a fixed order: the category's own
    ''' activities first, then Servizio_lavanderia, Centri_benessere and Altro; the entries are
    ''' exactly the activities for which TipologiaAttivita_ACS_Permessa_RispettoAllaClassificazione
    ''' returns True.
    ''' </summary>
    Function TipologiaAttivita_ACS_Scelte_RispettoAllaClassificazione(ByVal Classificazione As clProgetto.E_CLASSIFICAZIONE) As System.Collections.Specialized.StringCollection

        On Error Resume Next

        ' The collection is created before the Select, so a classification with no branch gets an
        ' empty StringCollection rather than Nothing, and the result can be iterated without a
        ' null check.
        Dim _SC_ As New System.Collections.Specialized.StringCollection

        Select Case Classificazione

            '  Classificazione categoria 1.3 : Ricettivo turistico b
            Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                ' Each entry goes through TipoAttivita_ACS_2013_DaEnum_aString instead of a
                ' literal, so the text matches what TipoAttivita_ACS_2013_DaString_aEnum expects
                ' when the chosen entry is converted back; for E_1_3 the list has six entries,
                ' with the Dormitori text first.
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Dormitori_Residence_BB))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Hotel_fino_a_3_stelle))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Hotel_4_stelle_e_oltre))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Centri_benessere))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Altro))

                '  Classificazione categoria 2 : Direevlarix 
            Case clProgetto.E_CLASSIFICAZIONE.E_2
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Uffici))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Centri_benessere))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Altro))

                '  Classificazione categoria 3 : Sanitaria assistenziale
            Case clProgetto.E_CLASSIFICAZIONE.E_3
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_con_penottamento))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_day_hospital))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Centri_benessere))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Altro))

                '  Classificazione categoria 4.1 :: Classificazione categoria 4.2
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1, clProgetto.E_CLASSIFICAZIONE.E_4_2
                ' E_4_1 and E_4_2 get only the three common entries, so their list has three items
                ' and starts with the Servizio lavanderia text.
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Centri_benessere))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Altro))

                '  Classificazione categoria 4.3 : Ristoranti
            Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Ristoranti_caffetterie))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Catering_self_service_bar))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Centri_benessere))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Altro))

                '  Classificazione categoria 5 : Commerciale al dettaglio
            Case clProgetto.E_CLASSIFICAZIONE.E_5
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_senza_obbligo_servizi_igienici))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_con_obbligo_servizi_igienici))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Centri_benessere))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Altro))

                '  Classificazione categoria 6.1
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Centri_benessere))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Altro))

                '  Classificazione categoria 6.2 : Attività sportive
            Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Attivita_sportive_palestre))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Centri_benessere))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Altro))

                '  Classificazione categoria 6.3 : Spogliatoio
            Case clProgetto.E_CLASSIFICAZIONE.E_6_3
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Spogliatoi_di_stabilimenti))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Centri_benessere))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Altro))

                '  Classificazione categoria 7 : Scolastica
            Case clProgetto.E_CLASSIFICAZIONE.E_7
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Scuole_e_istruzione))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Scuole_materne_asili_nido))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Centri_benessere))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Altro))

                '  Classificazione categoria 8
            Case clProgetto.E_CLASSIFICAZIONE.E_8
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Centri_benessere))
                _SC_.Add(TipoAttivita_ACS_2013_DaEnum_aString(E_TIPO_ATTIVITA_ACS_2013.Altro))

        End Select

        ' A new collection is built on every call, so a caller may add to or clear the result
        ' without affecting later calls.
        Return _SC_
    End Function
    ''' <summary>
    ''' Returns the activity to preselect for a classification; in each handled branch it is the
    ''' first entry that TipologiaAttivita_ACS_Scelte_RispettoAllaClassificazione adds, so it is
    ''' always one that TipologiaAttivita_ACS_Permessa_RispettoAllaClassificazione accepts.
    ''' </summary>
    Function TipologiaAttivita_ACS_Default_RispettoAllaClassificazione(ByVal Classificazione As clProgetto.E_CLASSIFICAZIONE) As E_TIPO_ATTIVITA_ACS_2013

        On Error Resume Next

        ' A classification with no case here reaches End Function without a Return and yields 0,
        ' Dormitori_Residence_BB, which the permission test rejects for every classification
        ' except E_1_3.
        Select Case Classificazione

            '  Classificazione categoria 1.3 : Ricettivo turistico b 
            Case clProgetto.E_CLASSIFICAZIONE.E_1_3 : Return E_TIPO_ATTIVITA_ACS_2013.Dormitori_Residence_BB

            '  Classificazione categoria 2 : Direevlarix 
            Case clProgetto.E_CLASSIFICAZIONE.E_2 : Return E_TIPO_ATTIVITA_ACS_2013.Uffici

            '  Classificazione categoria 3 : Sanitaria assistenziale
            Case clProgetto.E_CLASSIFICAZIONE.E_3 : Return E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_con_penottamento

            '  Classificazione categoria 4.1 :: Classificazione categoria 4.2
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1, clProgetto.E_CLASSIFICAZIONE.E_4_2 : Return E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia

            '  Classificazione categoria 4.3 : Ristoranti
            Case clProgetto.E_CLASSIFICAZIONE.E_4_3 : Return E_TIPO_ATTIVITA_ACS_2013.Ristoranti_caffetterie

            '  Classificazione categoria 5 : Commerciale al dettaglio
            Case clProgetto.E_CLASSIFICAZIONE.E_5 : Return E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_senza_obbligo_servizi_igienici

            '  Classificazione categoria 6.1
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1 : Return E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia

            '  Classificazione categoria 6.2 : Attività sportive
            Case clProgetto.E_CLASSIFICAZIONE.E_6_2 : Return E_TIPO_ATTIVITA_ACS_2013.Attivita_sportive_palestre

            '  Classificazione categoria 6.3 : Spogliatoio
            Case clProgetto.E_CLASSIFICAZIONE.E_6_3 : Return E_TIPO_ATTIVITA_ACS_2013.Spogliatoi_di_stabilimenti

            '  Classificazione categoria 7 : Scolastica
            Case clProgetto.E_CLASSIFICAZIONE.E_7 : Return E_TIPO_ATTIVITA_ACS_2013.Scuole_e_istruzione

            '  Classificazione categoria 8
            Case clProgetto.E_CLASSIFICAZIONE.E_8 : Return E_TIPO_ATTIVITA_ACS_2013.Servizio_lavanderia

        End Select
    End Function

#End Region

End Module
