Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Solare
Imports LOGICAL.ArchivioBase

Namespace Global.TERMOLOG.Archivi.Solare

    Partial Public Class clSolare
        Implements System.Xml.Serialization.IXmlSerializable


        ''' <summary>
        ''' 1 - Sistema a circolazione FORZATA con temperatura MASSIMA dell'acqua del serbatoio < 100 °C
        ''' 1.1- Sistema a circolazione FORZATA con pompe di circolazione
        ''' 2 - Sistema a circolazione FORZATA con temperatura MASSIMA dell'acqua del serbatoio > 100 °C
        ''' 4 - Sistema TERMOSIFONE con temperatura MASSIMA dell'acqua del serbatoio < 100 °C
        ''' 5 - Sistema TERMOSIFONE con temperatura MASSIMA dell'acqua del serbatoio > 100 °C
        ''' </summary>
        Public Property cmbTipoDiSistema As Integer

        ''' <summary>
        ''' These texts must stay identical to those in SERVIZIO_DaStringAEnum so that converting to
        ''' a string and back returns the same member. Values outside H, W and HW give an empty
        ''' string.
        ''' </summary>
        Public Shared Function SERVIZIO_DaEnumAString(E As E_SERVIZIO) As String
            Select Case E
                Case E_SERVIZIO.H
                    Return "alla sola produzione per Riscaldamento"
                Case E_SERVIZIO.W
                    Return "alla sola produzione di ACS"
                Case E_SERVIZIO.HW
                    Return "alla produzione combinata di ACS e per Riscaldamento"
                Case Else
                    Return ""
            End Select
        End Function
        Public Shared Function SERVIZIO_DaStringAEnum(E As String) As E_SERVIZIO
            Select Case E
                Case "alla sola produzione per Riscaldamento"
                    Return E_SERVIZIO.H
                Case "alla sola produzione di ACS"
                    Return E_SERVIZIO.W
                Case "alla produzione combinata di ACS e per Riscaldamento"
                    Return E_SERVIZIO.HW
                ' Any string that is not one of the three exact texts above, including Nothing,
                ' returns the enum's zero value. Case and spacing must match exactly.
                Case Else
            End Select
        End Function
        Public Property cmbACS_Riscaldamento As E_SERVIZIO

        Public Property TipologiaSistema() As Integer
            Get
                Return p_TipologiaSistema
            End Get
            Set(ByVal value As Integer)
                ' Plain storage, with no range check on the value.
                p_TipologiaSistema = value
            End Set
        End Property

        Public Property EtaW_d() As Double
            Get
                Return p_EtaW_d
            End Get
            Set(ByVal value As Double)
                p_EtaW_d = value
            End Set
        End Property
        Public Property EtaW_er() As Double
            Get
                Return p_EtaW_er
            End Get
            Set(ByVal value As Double)
                p_EtaW_er = value
            End Set
        End Property

        Public Property ValutaAutomaticamente_tetaO() As Boolean
            Get
                Return p_ValutaAutomaticamente_tetaO
            End Get
            Set(ByVal value As Boolean)
                p_ValutaAutomaticamente_tetaO = value
            End Set
        End Property
        Public Property tetaO() As Double
            Get
                Return p_tetaO
            End Get
            Set(ByVal value As Double)
                p_tetaO = value
            End Set
        End Property
        Public Property tetaEr() As Double
            Get
                Return p_tetaEr
            End Get
            Set(ByVal value As Double)
                p_tetaEr = value
            End Set
        End Property

        'UNI TS 11300-2 2008 Appendice I (PROSPETTO I.10)
        Public Property NLetti_2008() As Integer
            Get
                ' CInt rounds any fraction in the stored value to the nearest integer, with halves
                ' going to the even number.
                Return CInt(p_NLetti_2008)
            End Get
            Set(ByVal value As Integer)
                p_NLetti_2008 = value
            End Set
        End Property
        Public Property NPasti_2008() As Integer
            Get
                ' CInt rounds any fraction in the stored value to the nearest integer, with halves
                ' going to the even number.
                Return CInt(p_NPasti_2008)
            End Get
            Set(ByVal value As Integer)
                p_NPasti_2008 = value
            End Set
        End Property
        Public Property Stelle_2008() As Integer
            Get
                Return p_Stelle_2008
            End Get
            Set(ByVal value As Integer)
                p_Stelle_2008 = value
            End Set
        End Property
        Public Property TipoAttivita() As Integer
            Get
                Return p_TipoAttivita_2008
            End Get
            Set(ByVal value As Integer)
                p_TipoAttivita_2008 = value
            End Set
        End Property
        Public Property serie_SupAppACS_2008() As String
            Get
                Return p_serie_SupAppACS_2008
            End Get
            Set(ByVal value As String)
                p_serie_SupAppACS_2008 = value
            End Set
        End Property

        Public Property serie_NAppACS_2008() As String
            Get
                Return p_serie_NAppACS_2008
            End Get
            Set(ByVal value As String)
                p_serie_NAppACS_2008 = value
            End Set
        End Property

        Public Property STotAppMagg200_2008() As Double
            Get
                Return p_STotAppMagg200_2008
            End Get
            Set(ByVal value As Double)
                p_STotAppMagg200_2008 = value
            End Set
        End Property

        Public Property STotAppMin50_2008() As Double
            Get
                Return p_STotAppMin50_2008
            End Get
            Set(ByVal value As Double)
                p_STotAppMin50_2008 = value
            End Set
        End Property


        'UNI TS 11300-2 2008 Appendice I (PROSPETTO I.10)
        Public Property MEMO_TipoAttivitaACS_2014() As String
            Get
                Return p_MEMO_TipoAttivitaACS_2014
            End Get
            Set(ByVal value As String)
                p_MEMO_TipoAttivitaACS_2014 = value
            End Set
        End Property


        Public Property STotApp_2014() As Double
            Get
                Return p_STotApp_2014
            End Get
            Set(ByVal value As Double)
                p_STotApp_2014 = value
            End Set
        End Property

        Public Property boolApp35_2014() As Boolean
            Get
                Return p_boolApp35_2014
            End Get
            Set(ByVal value As Boolean)
                p_boolApp35_2014 = value
            End Set
        End Property

        Public Property boolApp35_50_2014() As Boolean
            Get
                Return p_boolApp35_50_2014
            End Get
            Set(ByVal value As Boolean)
                p_boolApp35_50_2014 = value
            End Set
        End Property

        Public Property boolApp50_200_2014() As Boolean
            Get
                Return p_boolApp50_200_2014
            End Get
            Set(ByVal value As Boolean)
                p_boolApp50_200_2014 = value
            End Set
        End Property

        Public Property boolApp200_2014() As Boolean
            Get
                Return p_boolApp200_2014
            End Get
            Set(ByVal value As Boolean)
                p_boolApp200_2014 = value
            End Set
        End Property

        Public Property Classificazione() As clProgetto.E_CLASSIFICAZIONE
            Get
                Return p_Classificazione
            End Get
            Set(ByVal value As clProgetto.E_CLASSIFICAZIONE)
                p_Classificazione = value
            End Set
        End Property

        Public ReadOnly Property Legge90() As Boolean
            Get

                ' This always returns True, whatever the other settings.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Indica se si vuole utilizzare la UNI TS 11300-2 2008
        ''' </summary>
        Public Property ACS_UNI_TS_11300_2008() As Boolean
            Get
                Return p_ACS_UNI_TS_11300_2008
            End Get
            Set(ByVal value As Boolean)
                p_ACS_UNI_TS_11300_2008 = value
            End Set
        End Property

        'DLgs n. 311/2016

        ''' <summary>
        ''' Indica se si vuole utilizzare la UNI TS 11300-2 2008
        ''' </summary>
        Public Property UNI() As eUNI_UTILIZZATA
            Get
                Return p_UNI
            End Get
            Set(ByVal value As eUNI_UTILIZZATA)
                p_UNI = value
            End Set
        End Property


        ''' <summary>
        ''' Area del singolo pannello proveniente dall'ARCHIVIO... 
        ''' Se è NOTHING il pannello selezionato NON proviene dall'archivio
        ''' </summary>
        Public Property AreaSingoloPannello_DaARCHIVIO As Single
            Get
                ' A Single cannot hold Nothing. Assigning Nothing stores 0, so 0 is the value seen
                ' when no archive panel is set.
                Return p_AreaSingoloPannello_DaARCHIVIO
            End Get
            Set(ByVal value As Single)
                p_AreaSingoloPannello_DaARCHIVIO = value
            End Set
        End Property

        ''' <summary>
        ''' Rendimento specifico della produzione di acqua calda sanitaria del collettore
        ''' Nel software VECCHIO faceva riferimento al modello scelto nell'ARCHIVIO dei PANNELLI
        ''' </summary>
        Public Property RendimentoProduzioneACS As Single

        ''' <summary>
        ''' Nome proveniente dall'ARCHIVIO Se ==""
        ''' significa che NON proviene da archivio
        ''' </summary>
        Public Property NomeCollettore As String

        ''' <summary>
        ''' Viene richiamato da un pulsante per il DEFAULT del collettore indicato
        ''' </summary>
        Public Shared Function DEFAULT_eta0_per_COLLETTORE_STANDARD(e As clServizio.E_COLLETTORE_STANDARD) As Double
            ' Efficiency defaults are on a 0–100 scale, unlike the a1, a2 and IAM defaults. Any
            ' collector type not listed falls through and returns 0.
            Select Case e
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_piano_vetrato
                    Return 78
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_piano
                    Return 90
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_circolare
                    Return 90
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_piano_non_vetrato
                    Return 76
            End Select
        End Function
        ''' <summary>
        ''' Viene richiamato da un pulsante per il DEFAULT del collettore indicato
        ''' </summary>
        Public Shared Function DEFAULT_a1_per_COLLETTORE_STANDARD(e As clServizio.E_COLLETTORE_STANDARD) As Double
            ' Loss coefficient defaults for the standard collector types. An unlisted type returns
            ' 0.
            Select Case e
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_piano_vetrato
                    Return 3.5
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_piano
                    Return 1.8
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_circolare
                    Return 1.8
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_piano_non_vetrato
                    Return 15
            End Select
        End Function
        ''' <summary>
        ''' Viene richiamato da un pulsante per il DEFAULT del collettore indicato
        ''' </summary>
        Public Shared Function DEFAULT_a2_per_COLLETTORE_STANDARD(e As clServizio.E_COLLETTORE_STANDARD) As Double
            Select Case e
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_piano_vetrato
                    Return 0.015
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_piano
                    Return 0.008
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_circolare
                    Return 0.008
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_piano_non_vetrato
                    ' An a2 of 0 leaves only the linear loss term for the unglazed collector.
                    Return 0
            End Select
        End Function
        ''' <summary>
        ''' Viene richiamato da un pulsante per il DEFAULT del collettore indicato
        ''' </summary>
        Public Shared Function DEFAULT_iam_per_COLLETTORE_STANDARD(e As clServizio.E_COLLETTORE_STANDARD) As Double
            ' Incidence-angle modifier defaults are fractions no greater than 1. An unlisted type
            ' returns 0.
            Select Case e
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_piano_vetrato
                    Return 0.94
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_piano
                    Return 0.97
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_circolare
                    Return 1
                Case clServizio.E_COLLETTORE_STANDARD.Collettore_piano_non_vetrato
                    Return 1
            End Select
        End Function

        ''' <summary>
        ''' 1 - Tipo "Collettore piano vetrato"
        ''' 2 - Tipo "Collettore a tubi sottovuoto con assorbitore piano"
        ''' 3 - Tipo "Collettore a tubi sottovuoto con assorbitore circolare"
        ''' 4 - Tipo "Collettore piano non vetrato"
        ''' </summary>
        Public Property IdCollettore As Integer

        Public ReadOnly Property Temperatura_MediaAnnuale() As Single
            Get
                ' The value is narrowed to Single on every read.
                Return CSng(p_Temperatura_MediaAnnuale)
            End Get
        End Property

        ''' <summary>
        ''' Nome del Final pdf
        ''' It's equal to p_DatiProgetto_NomeFileSLR
        ''' </summary>
        Public Property nomeFile() As String
            Get
                Return p_pathSlrX
            End Get
            Set(ByVal Value As String)
                p_pathSlrX = Value
            End Set
        End Property
        ''' <summary>
        ''' Indirizzo impianto solare
        ''' </summary>
        Public Property Indirizzo As String

        ''' <summary>
        ''' Civico Impianto solare
        ''' </summary>
        Public Property Civico As String

        Public Property Progetto As String


        ''' <summary>
        ''' Committente impianto solare dell'ARCHIVIO
        ''' </summary>
        Public Property Committente As String

        Public Property FotoImpiantoSolare As String

        ''' <summary>
        ''' Proprietario dell'edificio dove è presente l'impianto solare
        ''' </summary>
        Public Property Proprietario As String

        ''' <summary>
        ''' Progettista dell'impianto
        ''' </summary>
        Public Property Progettista As String

        ''' <summary>
        ''' ID del Committente dell'impiantoSolare proveniente dallo SCADENZIARIO... se = 0 significa che non è presente commitente
        ''' </summary>
        Public Property IdCommittente As Integer

        ''' <summary>
        ''' ID del proprietario dell'abitazione proveniente dallo SCADENZIARIO... se = 0 significa che non è presente proprietario
        ''' </summary>
        Public Property IdProprietario As Integer

        ''' <summary>
        ''' ID del progettista dell'impianto proveniente dallo SCADENZIARIO... se = 0 significa che non è presente progettista
        ''' </summary>
        Public Property IdProgettista As Integer

        ''' <summary>
        ''' Note del Progetto
        ''' </summary>
        Public Property Note As String


        ''' <summary>
        ''' Indica se vengono utilizzati per i DATI CLIMATICI la UNI 10349-1 2013
        ''' Se False --> (UNI 10349:1994) se True  --> (UNI 10349-1:2016)  
        ''' </summary>
        Public Property Utilizza_DatiClimatici_10349_2013() As Boolean


        ''' <summary>
        ''' Comune in cui è presente l'abitazione
        ''' </summary>
        Public Property Comune() As String
            Get
                Return p_Comune
            End Get
            Set(ByVal Value As String)
                p_Comune = Value
                ' The field is stored before the reload so that RecuperoDatiComune sees the new
                ' name. The reload runs on every assignment, even when the value does not change.
                RecuperoDatiComune()
            End Set
        End Property


        ''' <summary>
        ''' Provincia in cui è presente l'abitazione
        ''' </summary>
        Public Property Provincia() As String

        ''' <summary>
        ''' Indica se non utilizzaare i dati DALLA TABELLA 3 e 8 della UNI TS 11300-1 (del 2014 e 2008) o NORMALE 
        ''' Semplice --> Semplificato; Normale --> COMPLETE
        ''' </summary>
        Public Property boolSemplice_InclinazioneEsposizione() As Boolean

        ''' <summary>
        ''' Colore della difusione della luce da parte del SUOLO
        ''' </summary>
        Public Property intRiflettivitàSuolo() As Single


        ''' <summary>
        ''' Inclinazione del pannello "semplificata o non semplificata" a seconda del baraammetro boolSemplice_InclinazioneEsposizione
        ''' </summary>
        Public Property Inclinazione() As Integer

        ''' <summary>
        ''' Azimut del pannello
        ''' </summary>
        Public Property Azimut() As Integer

        'Ritorna il numero di PANNELLI ULTIMO
        Public Property numPannelli() As Integer


        ''' <summary>
        ''' Numero TOTALE dei pannelli messi in opera
        ''' </summary>
        Public ReadOnly Property numPannelli_TOTALE() As Integer
            Get
                ' With exactly one entry in Pannelli the count comes from numPannelli, not from
                ' that entry's Numero. Keep the two in step when editing a single-panel project.
                If Me.Pannelli.Count = 1 Then
                    Return numPannelli()
                End If
                ' The variable starts at 0, so only the listed entries add to it.
                Dim numTotale As Integer
                ' With zero entries the loop does not run and the total is 0. With two or more
                ' entries numPannelli is ignored and each entry's Numero is added.
                For i As Integer = 0 To Me.Pannelli.Count - 1
                    numTotale = numTotale + Me.Pannelli(i).Numero

                Next
                Return numTotale

            End Get
        End Property

        Public Property Acc_CalcoloAutomatico_Vnom() As Boolean
            Get
                Return p_Acc_CalcoloAutomatico_Vnom
            End Get
            Set(ByVal value As Boolean)
                p_Acc_CalcoloAutomatico_Vnom = value
            End Set
        End Property

        Public Property dblCapacitaAccumulo() As Double
            Get
                Return p_dblCapacitaAccumulo
            End Get
            Set(ByVal value As Double)
                p_dblCapacitaAccumulo = value
            End Set
        End Property


        Public Property dblPercGennaio_ACS() As Double
            Get
                Return p_dblPercGennaio_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercGennaio_ACS = value
            End Set
        End Property
        Public Property dblPercFebbraio_ACS() As Double
            Get
                Return p_dblPercFebbraio_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercFebbraio_ACS = value
            End Set
        End Property
        Public Property dblPercMarzo_ACS() As Double
            Get
                Return p_dblPercMarzo_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercMarzo_ACS = value
            End Set
        End Property
        Public Property dblPercAprile_ACS() As Double
            Get
                Return p_dblPercAprile_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercAprile_ACS = value
            End Set
        End Property
        Public Property dblPercMaggio_ACS() As Double
            Get
                Return p_dblPercMaggio_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercMaggio_ACS = value
            End Set
        End Property
        Public Property dblPercGiugno_ACS() As Double
            Get
                Return p_dblPercGiugno_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercGiugno_ACS = value
            End Set
        End Property
        Public Property dblPercLuglio_ACS() As Double
            Get
                Return p_dblPercLuglio_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercLuglio_ACS = value
            End Set
        End Property
        Public Property dblPercAgosto_ACS() As Double
            Get
                Return p_dblPercAgosto_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercAgosto_ACS = value
            End Set
        End Property
        Public Property dblPercSettembre_ACS() As Double
            Get
                Return p_dblPercSettembre_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercSettembre_ACS = value
            End Set
        End Property
        Public Property dblPercOttobre_ACS() As Double
            Get
                Return p_dblPercOttobre_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercOttobre_ACS = value
            End Set
        End Property
        Public Property dblPercNovembre_ACS() As Double
            Get
                Return p_dblPercNovembre_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercNovembre_ACS = value
            End Set
        End Property
        Public Property dblPercDicembre_ACS() As Double
            Get
                Return p_dblPercDicembre_ACS
            End Get
            Set(ByVal value As Double)
                p_dblPercDicembre_ACS = value
            End Set
        End Property

        Public Property dblPercGennaio_RISC() As Double
        Public Property dblPercFebbraio_RISC() As Double
        Public Property dblPercMarzo_RISC() As Double
        Public Property dblPercAprile_RISC() As Double
        Public Property dblPercMaggio_RISC() As Double
        Public Property dblPercGiugno_RISC() As Double
        Public Property dblPercLuglio_RISC() As Double
        Public Property dblPercAgosto_RISC() As Double
        Public Property dblPercSettembre_RISC() As Double
        Public Property dblPercOttobre_RISC() As Double
        Public Property dblPercNovembre_RISC() As Double
        Public Property dblPercDicembre_RISC() As Double

        Public Property strTipoCollettore() As String

        ''' <summary>
        ''' valore di eta0 indicato da LISTINI 
        ''' </summary>
        Public Property Eta0() As Double
        ''' <summary>
        ''' valore di a1 indicato da LISTINI 
        ''' </summary>
        Public Property a1() As Double
        ''' <summary>
        ''' valore di a2 indicato da LISTINI 
        ''' </summary>
        Public Property a2() As Double
        Public Property FabbisognoImposto() As Boolean


        Public Property dblFrazioneF_ACS As Double
        Public Property dblFrazioneF_RISC As Double
        Public Property boolFrazioneAnnua_ACS As Boolean
        Public Property boolFrazioneAnnua_RISC As Boolean

        Public Property Ostacoli() As clOstacoli
            Get
                Return p_Ostacoli
            End Get
            Set(ByVal value As clOstacoli)
                p_Ostacoli = value
            End Set
        End Property

        ''' <summary>
        ''' Calcola l'area necessaria per il PANNELLO INDICATO NEL PROGETTO
        ''' </summary>
        ''' <returns></returns>
        Public Function Area_per_NPannelli() As Single

            ' Any runtime error in the product is swallowed and the function returns 0. The Double
            ' result is also narrowed to Single, so 2.11 m2 × 4 panels returns 8.44.
            On Error Resume Next
            Return p_dblAreaINPUT_o_MinimaNecessaria * numPannelli
        End Function

        Dim p_dblAreaINPUT_o_MinimaNecessaria As Double

        ''' <summary>
        ''' Area messa in opera rilevata sul pannello presente nell'archivio. Se NON ci sono pannelli la base è 2.11 m2
        ''' </summary>
        Public Property AreaINPUT_o_MinimaNecessaria() As Double
            Get
                Return p_dblAreaINPUT_o_MinimaNecessaria
            End Get
            Set(ByVal value As Double)
                p_dblAreaINPUT_o_MinimaNecessaria = value
            End Set
        End Property

        Dim p_boolCalcolaAreaMinimaNecessaria As Boolean
        ''' <summary>
        ''' Indica se siù è scelto un pannello ARCHIVIO o 
        ''' </summary>
        Public Property boolCalcolaAreaMinimaNecessaria() As Boolean
            Get
                Return p_boolCalcolaAreaMinimaNecessaria
            End Get
            Set(ByVal value As Boolean)
                p_boolCalcolaAreaMinimaNecessaria = value
            End Set
        End Property

#Region "***************  DA MODIFICARE per punto 5.6 Procedura "
        ''' <summary>
        ''' 5.6	PROCEDURA DI CALCOLO DI RIFERIMENTO 
        ''' MESE_DA1a12 val(1-12)
        ''' Garanzia e continuità della fornitura… pag. 16
        ''' Formula 16
        ''' </summary>
        ReadOnly Property Q_sol_aux_lrh(ByVal meseDa1a12 As Integer) As Single
            Get
                ' Months are passed as 1–12 and stored at 0–11, so month 1 reads slot 0. A month
                ' of 0 or 13 fails the index.
                Return p_Q_sol_aux_lrh(meseDa1a12 - 1)
            End Get
        End Property
        ''' <summary>
        ''' 5.6	PROCEDURA DI CALCOLO DI RIFERIMENTO 
        ''' MESE_DA1a12 val(1-12)
        ''' Energia termica necessaria per mantenere la temperatura di set-point del serbatoio 
        ''' Garanzia e continuità della fornitura… pag. 16
        ''' Formula 17
        ''' </summary>
        ReadOnly Property Ql_d_bu_lrh(ByVal meseDa1a12 As Integer) As Single
            Get
                Return p_Ql_d_bu_lrh(meseDa1a12 - 1)
            End Get
        End Property
        ''' <summary>
        ''' 5.6	PROCEDURA DI CALCOLO DI RIFERIMENTO 
        ''' Apporto solare alle utenze in queste giornate, che verrà compensato con maggior apporto nelle giornate soleggiate:
        ''' Garanzia e continuità della fornitura… pag. 16
        ''' Vecchio CODICE Q_sol_out_w_lrh
        ''' </summary>
        ReadOnly Property Q_sol_st_W_lrh_TOT(ByVal meseDa1a12 As Integer) As Single
            Get
                Return p_Q_sol_st_W_lrh_TOT(meseDa1a12 - 1)
            End Get
        End Property


        ''' <summary>
        ''' VECCHIO CODICE.. Q_sol_st_H_lrh
        ''' Apporto solare alle utenze in queste giornate, che verrà compensato con maggior apporto nelle giornate soleggiate:
        ''' Garanzia e continuità della fornitura… pag. 16
        ''' Formula 17
        ''' </summary>
        ReadOnly Property Q_sol_st_H_TOT(ByVal meseDa1a12 As Integer) As Single
            Get
                Return p_Q_sol_st_H_TOT(meseDa1a12 - 1)
            End Get
        End Property

        ''' <summary>
        ''' VECCHIO CODICE.. Q_sol_st_W_lrh
        ''' Apporto solare alle utenze in queste giornate, che verrà compensato con maggior apporto nelle giornate soleggiate:
        ''' Garanzia e continuità della fornitura… pag. 16
        ''' Formula 18
        ''' </summary>
        ReadOnly Property Q_sol_st_W_TOT(ByVal meseDa1a12 As Integer) As Single
            Get
                Return p_Q_sol_st_W_TOT(meseDa1a12 - 1)
            End Get
        End Property


        ''' <summary>
        ''' 5.6	PROCEDURA DI CALCOLO DI RIFERIMENTO …. 
        ''' §PASSO 4 pag. 35
        ''' Garanzia e continuità della fornitura… pag. 36
        ''' formula 36
        ''' Valore riferito a TUTTI I GIORNI di ogni mese
        ''' </summary>
        Public Property TetaAmensile(ByVal meseDa1a12 As Integer) As Single
            Get
                ' The setter uses the same 1–12 to 0–11 shift as the getter, so writes and reads
                ' for a month always hit the same slot.
                Return p_TetaAmensile(meseDa1a12 - 1)
            End Get
            Set(ByVal value As Single)
                p_TetaAmensile(meseDa1a12 - 1) = value
            End Set
        End Property


        ''' <summary>
        ''' §PASSO 11-12 pag. 39
        ''' Garanzia e continuità della fornitura… pag. 44
        ''' formula 77
        ''' Formule compatibilizzate... entrambi i moduli (ACS e RISCALDAMENTO)
        ''' </summary>
        ReadOnly Property Taux_H(ByVal meseDa1a12 As Integer) As Single

            Get
                Return p_Taux_H(meseDa1a12 - 1)
            End Get
        End Property
        ''' <summary>
        ''' §PASSO 11-12 pag. 39
        ''' Garanzia e continuità della fornitura… pag. 44
        ''' formula 78
        ''' Formule compatibilizzate... entrambi i moduli (ACS e RISCALDAMENTO)
        ''' </summary>
        ReadOnly Property Taux_W(ByVal meseDa1a12 As Integer) As Single
            Get
                Return p_Taux_W(meseDa1a12 - 1)
            End Get
        End Property

        ''' <summary>
        ''' del nuovo..
        ''' §PASSO 16 pag. 40
        ''' Garanzia e continuità della fornitura… pag. 46
        ''' formula 85
        ''' Apporto solare alle utenze in giornate NON soleggiate,...  Riscaldamento (è gia compensato con maggior apporto nelle giornate soleggiate)
        ''' Formule compatibilizzate... entrambi i moduli (ACS e RISCALDAMENTO)
        ''' </summary>
        ReadOnly Property Q_sol_aux_W(ByVal meseDa1a12 As Integer) As Single
            Get
                Return p_Q_sol_aux_W(meseDa1a12 - 1)
            End Get
        End Property

        ''' <summary>
        ''' del nuovo..
        ''' §PASSO 16 pag. 40
        ''' Garanzia e continuità della fornitura… pag. 46
        ''' formula 85
        ''' Apporto solare alle utenze in giornate NON soleggiate, ...
        ''' </summary>
        ReadOnly Property Q_sol_aux_H(ByVal meseDa1a12 As Integer) As Single
            Get
                Return p_Q_sol_aux_H(meseDa1a12 - 1)
            End Get
        End Property

        Dim p_Q_sol_out_HW_TOTALE_UltimoCalcolato As Double
        Public ReadOnly Property Q_sol_out_HW_TOTALE_UltimoCalcolato() As Double
            Get
                ' This holds whatever the last calculation stored. It is not recomputed when read.
                Return p_Q_sol_out_HW_TOTALE_UltimoCalcolato
            End Get
        End Property

        ''' <summary>
        ''' §PASSO 16 pag. 46
        ''' formula 85
        ''' Riscaldamento solare complessivo   theta_u_tau(m)
        ''' </summary>
        Public ReadOnly Property Q_sol_out_H_TOTALE() As Single
            Get
                ' The total is recomputed from the twelve monthly values on every read and
                ' accumulated in Single precision.
                Dim x As Single = 0
                For i As Integer = 0 To 11
                    x += p_Q_sol_out_H(i)
                Next
                Return x
            End Get
        End Property

        ''' <summary>
        ''' §PASSO 16 pag. 46
        ''' formula 85
        ''' Riscaldamento solare complessivo   theta_u_tau(m)
        ''' </summary>
        ReadOnly Property Q_sol_out_H(ByVal meseDa1a12 As Integer) As Single
            Get
                Return p_Q_sol_out_H(meseDa1a12 - 1)
            End Get
        End Property


        ''' <summary>
        ''' §PASSO 17 pag. 47
        ''' formula 86
        ''' Acqua Calda Sanitaria solare complessivo   theta_u_tau(m)
        ''' </summary>
        Public ReadOnly Property Q_sol_out_W_TOTALE() As Single
            Get
                ' The total is recomputed from the twelve monthly values on every read and
                ' accumulated in Single precision.
                Dim x As Single = 0
                For i As Integer = 0 To 11
                    x += p_Q_sol_out_W(i)
                Next
                Return x
            End Get
        End Property

        ''' <summary>
        ''' §PASSO 17 pag. 47
        ''' formula 86
        ''' Acqua Calda Sanitaria solare complessivo   theta_u_tau(m)
        ''' </summary>
        ReadOnly Property Q_sol_out_W(ByVal meseDa1a12 As Integer) As Single
            Get
                Return p_Q_sol_out_W(meseDa1a12 - 1)
            End Get
        End Property


        ''' <summary>
        ''' ULTIMO §PASSO 18 per getQ_g_in Garanzia e continuità della fornitura.. pagine 47 H
        ''' ULTIMO §PASSO 19 per getQ_g_W_in Garanzia e continuità della fornitura.. pagine 47 W
        ''' </summary>
        ReadOnly Property FrazioneSolare_H(ByVal meseDa1a12 As Integer) As Single
            Get
                Return p_FrazioneSolare_H(meseDa1a12 - 1)
            End Get
        End Property

        ''' <summary>
        ''' ULTIMO §PASSO 18 per getQ_g_in Garanzia e continuità della fornitura.. pagine 47 H
        ''' </summary>
        Public ReadOnly Property FrazioneSolare_H_TOTALE() As Single
            Get
                ' This guard returns 0 for a year with no heating demand instead of dividing by
                ' zero. For example, 1200 kWh solar over 3000 kWh demand gives 0.4.
                If QH_gn_out_TOTALE = 0 Then Return 0
                Return Q_sol_out_H_TOTALE / QH_gn_out_TOTALE
            End Get
        End Property
        ''' <summary>
        ''' ULTIMO §PASSO 19 per getQ_g_W_in Garanzia e continuità della fornitura.. pagine 47 W
        ''' </summary>
        Public ReadOnly Property FrazioneSolare_W(ByVal meseDa1a12 As Integer) As Single
            Get
                Return p_FrazioneSolare_W(meseDa1a12 - 1)
            End Get
        End Property
        ''' <summary>
        ''' ULTIMO §PASSO 19 per getQ_g_W_in Garanzia e continuità della fornitura.. pagine 47 W
        ''' </summary>
        Public ReadOnly Property FrazioneSolare_W_TOTALE() As Single
            Get
                ' This guard returns 0 when the yearly hot-water demand totals zero. Otherwise the
                ' result is the ratio of solar output to demand.
                If Q_gn_w_out_TOTALE = 0 Then Return 0
                Return Q_sol_out_W_TOTALE / Q_gn_w_out_TOTALE
            End Get
        End Property

        ''' <summary>
        ''' EX.. getQ_g_out_in
        ''' ULTIMO §PASSO 20 Garanzia e continuità della fornitura.. pagine 48
        ''' </summary>
        Property QH_gn_out(ByVal meseDa1a12 As Integer) As Single
            Get
                ' Month values written here are summed directly by QH_gn_out_TOTALE, so a value
                ' stored in the wrong slot changes the yearly total and FrazioneSolare_H_TOTALE.
                Return p_QH_gn_out(meseDa1a12 - 1)
            End Get
            Set(ByVal value As Single)
                p_QH_gn_out(meseDa1a12 - 1) = value
            End Set
        End Property

        Public ReadOnly Property QH_gn_out_TOTALE() As Single
            Get
                ' The total is summed on every read, so changes made through the QH_gn_out setter
                ' show up at once.
                Dim x As Single = 0
                For i As Integer = 0 To 11
                    x += p_QH_gn_out(i)
                Next
                Return x

            End Get
        End Property

        ''' <summary>
        ''' EX.. getQ_g_W_out_in
        ''' ULTIMO §PASSO 21 Garanzia e continuità della fornitura.. pagine 48
        ''' </summary>
        Property Q_gn_w_out(ByVal meseDa1a12 As Integer) As Single
            Get
                ' Month values written here feed Q_gn_w_out_TOTALE and therefore the yearly
                ' hot-water solar fraction.
                Return p_Q_gn_w_out(meseDa1a12 - 1)
            End Get
            Set(ByVal value As Single)
                p_Q_gn_w_out(meseDa1a12 - 1) = value
            End Set
        End Property

        Public ReadOnly Property Q_gn_w_out_TOTALE() As Single
            Get
                ' The total is summed on every read, so changes made through the Q_gn_w_out setter
                ' show up at once.
                Dim x As Single = 0
                For i As Integer = 0 To 11
                    x += p_Q_gn_w_out(i)
                Next
                Return x

            End Get
        End Property

        'Energia globale annua teorica nel piano di collettori [kW/m2]
        Public ReadOnly Property Hh_TOTALE() As Double
            Get
                ' The total is accumulated in Double, unlike the Single totals above.
                Dim x As Double = 0
                For i As Integer = 0 To 11
                    ' Daily values are scaled to monthly ones with day counts from a fixed
                    ' non-leap year, so February always counts 28 days. For example, 3.2 kWh/m2
                    ' per day in January becomes 3.2 × 31 = 99.2 kWh/m2 for the month.
                    x += p_Hdiffusa_piu_diretta_kWh(i) * DateTime.DaysInMonth(2010, i + 1)
                Next
                Return x
            End Get
        End Property

        ''' <summary>
        ''' Indica PER OGNI MESE Hdeff_kWh = Diffusa + DaDiretta in kW/m2
        ''' ULTIMO §PASSO 26 Garanzia e continuità della fornitura.. pagine 49
        ''' Vecchio nome.. getHh
        ''' </summary>
        ReadOnly Property Hdiffusa_piu_diretta_kWh(ByVal meseDa1a12 As Integer) As Double
            Get
                Return p_Hdiffusa_piu_diretta_kWh(meseDa1a12 - 1)
            End Get
        End Property

        Dim p_Sole As clSole
        ''' <summary>
        ''' There is no setter, so the Sun data can only be replaced from inside the class.
        ''' </summary>
        Public ReadOnly Property Sole() As clSole
            Get
                Return p_Sole
            End Get

        End Property

        ''' <summary>
        ''' Energia richiesta dagli utenti per l’utenza (da integrare con dati di programma d’uso)
        ''' VALORE ORIGINARIO..
        ''' Ql_w_d = Q_date_section.QH
        ''' </summary>
        Property Ql_w_d(ByVal meseDa1a12 As Integer) As Single
            Get
                ' The month index is shifted by one, as in the other monthly properties.
                Return p_Ql_w_d(meseDa1a12 - 1)
            End Get
            Set(ByVal value As Single)
                p_Ql_w_d(meseDa1a12 - 1) = value
            End Set
        End Property


        ''' <summary>
        ''' Energia effettivamente sottratta.. RICHIESTA AL COLLETTORE
        ''' VALORE ORIGINARIO..
        ''' Q_w_required = Q_out_required_input_captazione
        ''' </summary>
        Property Q_w_er_in(ByVal meseDa1a12 As Integer) As Single
            Get
                ' The month index is shifted by one, as in the other monthly properties.
                Return p_Q_w_er_in(meseDa1a12 - 1)
            End Get
            Set(ByVal value As Single)
                p_Q_w_er_in(meseDa1a12 - 1) = value
            End Set
        End Property


        ''' <summary>
        ''' Energia effettivamente EROGATA dal sistema di captazione
        ''' VALORE ORIGINARIO..
        ''' Q_w_er = Q_required
        ''' </summary>
        Public Property Ql_w_er(ByVal meseDa1a12 As Integer) As Single
            Get
                ' The month index is shifted by one, as in the other monthly properties.
                Return p_Ql_w_er(meseDa1a12 - 1)
            End Get
            Set(ByVal value As Single)
                p_Ql_w_er(meseDa1a12 - 1) = value
            End Set
        End Property


        Property QhW(ByVal meseDa1a12 As Integer) As Single
            Get
                ' The values read here are also summed by RendimentoAnnuo as its divisor.
                Return p_QhW(meseDa1a12 - 1)
            End Get
            Set(ByVal value As Single)
                p_QhW(meseDa1a12 - 1) = value
            End Set
        End Property

        Public ReadOnly Property RendimentoAnnuo() As Single
            Get
                ' Both sums start at 0 and are accumulated in Single precision.
                Dim phiCapt_sum As Single
                Dim phiW_sum As Single
                For i As Integer = 0 To 11
                    ' Captured energy and demand are both summed over the twelve months before
                    ' dividing, so the result is a yearly weighted ratio and not an average of
                    ' monthly ratios.
                    phiCapt_sum += p_EnergiaCaptataConvertita(i + 1)
                    phiW_sum += QhW(i + 1)
                Next

                ' If every monthly QhW is zero, this Single division gives NaN or infinity rather
                ' than raising an error, so callers see a non-numeric yearly yield.
                Return phiCapt_sum / phiW_sum

            End Get
        End Property
#End Region
        ''' <summary>
        ''' Temperatura interna fissa rispetto alla classificazione dell'ARCHIVIO
        ''' </summary>
        Public Shared Function TemperaturaInternaRispettoAllaClassificazione(classificazioneIndex As Integer) As Single

            ' Only the Select below can run here, so the error trap has no effect on the result.
            On Error Resume Next
            ' Index 9 gives 28 °C and indexes 10 and 13 give 18 °C. Every other index, including
            ' negative ones, falls through to 20 °C.
            Select Case classificazioneIndex
                Case 9
                    Return 28

                Case 10, 13
                    Return 18
            End Select
            ' This is the fallback for every classification not matched above.
            Return 20

        End Function

        Public ReadOnly Property AreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO() As Double
            Get
                Return p_dblAreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO
            End Get
        End Property
        Public ReadOnly Property AreaTotaleCaptazione() As Double
            Get
                ' The variable starts at 0, so an empty Pannelli list gives an area of 0.
                Dim areaTot As Double
                For i As Integer = 0 To Me.Pannelli.Count - 1
                    ' Every entry counts as Area × Numero, including the single-entry case. For
                    ' example, 3 panels of 2.11 m2 plus 2 of 1.8 m2 give 6.33 + 3.6 = 9.93 m2.
                    areaTot += Me.Pannelli(i).Area * Me.Pannelli(i).Numero
                Next
                Return areaTot
            End Get
        End Property


    End Class

End Namespace
