' Groups shared helpers of clDati that tie a project to its selected decree. They copy 2013
' climate data from the municipality or its province into the project's _CALCOLO fields, and they
' check a project's rooms for mechanical ventilation. They also translate between indices, enum
' values and display strings for cadastral categories, decrees, renewable-energy decrees and
' intervention types. Decree-driven helpers either take the decree as a parameter or read it from
' the shared prog, then route certificate image names to the Trento image class or to the
' NAEVLARIX one. Most helpers run under On Error Resume Next, so a failing step is skipped rather
' than raised.
Partial Public Class clDati

    ''' <summary>
    ''' Loads the project's ventilation rooms from the XML in the class's folderTemp and returns
    ''' True as soon as any room has mechanical ventilation; an empty list gives False. There is no
    ''' error handler here, so CInt raises an OverflowException for an id outside the Int32 range,
    ''' and failures from the load reach the caller.
    ''' </summary>
    Private Shared Function dimmiSeVentilazioneMeccanica(id As Long) As Boolean
        Dim lstLocaleVent As New Edificio.clLocale_Ventilazione_Collezione_Servizio(False)
        lstLocaleVent.CaricaDaXML(folderTemp, CInt(id), "")

        ' The loop stops at the first match, so later rooms are not inspected.
        For w As Integer = 0 To lstLocaleVent.Count - 1
            If lstLocaleVent.Item(w).boolVentilazioneMeccanica Then
                Return True
            End If
        Next
        Return False
    End Function
#Region "Gestione CLIMATE ID receptor"

    ''' <summary>
    ''' Copies the municipality's 2013 climate data into the project's _CALCOLO fields. It fills
    ''' twelve monthly slots, 0 through 11, for mean temperature, direct and diffuse horizontal
    ''' irradiation, Pe and DeltaTheta, then sets the seasonal heating and annual mean temperatures.
    ''' Existing values are overwritten, not merged.
    ''' </summary>
    Private Shared Sub Setta_ValoriCalcolo_uguali_ValoriComune_2013(ByRef progettoCorrente As clProgetto)

        ' A missing or short 2013 array makes only the failing assignment skip; the rest of the
        ' copy still runs, and that slot keeps its earlier value.
        On Error Resume Next

        For j As Int16 = 0 To 11

            progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(j) = progettoCorrente.istanzaComune.Temperatura_MediaMensile_2013(j)

            progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(j) = progettoCorrente.istanzaComune.Irradiazione_Diretta_H_2013(j)
            progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(j) = progettoCorrente.istanzaComune.Irradiazione_Diffusa_H_2013(j)
            progettoCorrente.Comune_Pe_CALCOLO(j) = progettoCorrente.istanzaComune.Pe_2013(j)
            progettoCorrente.Comune_DeltaTheta_CALCOLO(j) = progettoCorrente.istanzaComune.DeltaTheta_2013(j)

        Next

        progettoCorrente.Comune_Temperatura_MediaStagionale_RISC_CALCOLO = progettoCorrente.istanzaComune.Temperatura_MediaStagionale_RISC_2013
        progettoCorrente.Comune_Temperatura_MediaAnnuale_CALCOLO = progettoCorrente.istanzaComune.Temperatura_MediaAnnuale_2013

    End Sub

    ''' <summary>
    ''' Overlays province-level 2013 data on the project. Only direct and diffuse horizontal
    ''' irradiation and DeltaTheta are replaced for the twelve months. Temperatures and Pe keep
    ''' whatever is already in the _CALCOLO fields, so the result mixes municipal and provincial
    ''' data.
    ''' </summary>
    Private Shared Sub Setta_ValoriCalcolo_uguali_ValoriProvincia_2013(ByRef progettoCorrente As clProgetto)

        On Error Resume Next

        Dim com As New Elementi.Comune
        ' The province acronym on the project's municipality is first turned into the province
        ' name, and that name is used to load the record from the SQL Server Compact database.
        ' a province without its record in the archive keeps the municipality's own irradiation (not zeros)
        If Not com.RetrieveFromDbSqlCE(Da_Sigla_A_NomeProvincia(progettoCorrente.istanzaComune.Provincia), Strumenti.Programma.Nome_db) Then Exit Sub

        ' The loaded com record supplies the province values; its monthly arrays are read at the
        ' same 0..11 indices as the project's.
        For j As Int32 = 0 To 11


            progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(j) = com.Irradiazione_Diretta_H_2013(j)
            progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(j) = com.Irradiazione_Diffusa_H_2013(j)
            progettoCorrente.Comune_DeltaTheta_CALCOLO(j) = com.DeltaTheta_2013(j)

        Next

        ' This only drops the local reference; the numbers already assigned to the project stay.
        com = Nothing

    End Sub
#End Region


#Region "Gestione Certificazione_Immagini.xml"


    ''' <summary>
    ''' Maps a list index to its cadastral category code. The order is not alphabetical (B/1 is 35,
    ''' C/7 is 36, D/9 is 52), so an index cannot be worked out from the code text. Any index
    ''' outside 0..52, negatives included, gives an empty string.
    ''' </summary>
    Public Shared Function CategoriaCatastaleDaIndex_SoloCodice(numero As Integer) As String

        On Error Resume Next

        Select Case numero

            Case 0
                Return "A/1"
            Case 1
                Return "A/2"
            Case 2
                Return "A/3"
            Case 3
                Return "A/4"
            Case 4
                Return "A/5"
            Case 5
                Return "A/6"
            Case 6
                Return "A/7"
            Case 7
                Return "A/8"
            Case 8
                Return "A/9"
            Case 9
                Return "A/10"
            Case 10
                Return "A/11"
            Case 11
                Return "A/12"
            Case 12
                Return "B/2"
            Case 13
                Return "B/3"
            Case 14
                Return "B/4"
            Case 15
                Return "B/5"
            Case 16
                Return "B/6"
            Case 17
                Return "B/7"
            Case 18
                Return "B/8"
            Case 19
                Return "C/1"
            Case 20
                Return "C/2"
            Case 21
                Return "C/3"
            Case 22
                Return "C/4"
            Case 23
                Return "C/5"
            Case 24
                Return "C/6"
            Case 25
                Return "D/1"
            Case 26
                Return "D/2"
            Case 27
                Return "D/3"
            Case 28
                Return "D/4"
            Case 29
                Return "D/5"
            Case 30
                Return "D/6"
            Case 31
                Return "D/7"
            Case 32
                Return "D/8"
            Case 33
                Return "D/10"
            Case 34
                Return "D/11"
            Case 35
                Return "B/1"
            Case 36
                Return "C/7"
            Case 37
                Return "E/1"
            Case 38
                Return "E/2"
            Case 39
                Return "E/3"
            Case 40
                Return "E/4"
            Case 41
                Return "E/5"
            Case 42
                Return "E/6"
            Case 43
                Return "E/7"
            Case 44
                Return "E/8"
            Case 45
                Return "E/9"
            Case 46
                Return "F/1"
            Case 47
                Return "F/2"
            Case 48
                Return "F/3"
            Case 49
                Return "F/4"

            Case 50
                Return "F/5"
            Case 51
                Return "F/6"
            Case 52
                Return "D/9"
            Case Else
                Return ""
        End Select

    End Function


    ''' <summary>
    ''' Reverse of CategoriaCatastaleDaIndex_SoloCodice: it trims and lowercases the input, then
    ''' scans indices 0..52 for a code whose lowercase form matches. For example, " c/6 " becomes
    ''' "c/6" and returns 24. Empty or Nothing input and any unmatched code both return 0, the same
    ''' value as A/1, so a miss cannot be told apart from A/1 by the result alone.
    ''' </summary>
    Public Shared Function CategoriaCatastaleDaCodice(codice As String) As Integer

        On Error Resume Next

        ' Returning before Trim keeps a Nothing input from reaching a member call.
        If String.IsNullOrEmpty(codice) Then Return 0

        Dim cod As String = codice.Trim.ToLower

        ' The upper bound must stay equal to the last numbered Case of the index function; a code
        ' added there beyond 52 would never be found here.
        For i As UInt16 = 0 To 52

            ' Each pass calls the index function and lowercases its result, so a lookup makes up
            ' to 53 calls.
            If CategoriaCatastaleDaIndex_SoloCodice(i).ToLower = cod Then Return i

        Next

        Return 0

    End Function
#End Region


#Region "Gestione Certificazione_Immagini.XML"

    ''' <summary>
    ''' Returns the full display text of a decree. The cened flag, True by default, appends "
    ''' (CENED+2.0)" only in the Lombardia case. Any decree value not listed gives an empty string.
    ''' </summary>
    Public Shared Function DECRETO_Da_Enum_a_String(Decreto As clProgetto.eDECRETO, Optional cened As Boolean = True) As String

        Select Case Decreto
            Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                Return "Normativa NAEVLARIX: L 90/2013 – D.M. Requisiti Minimi"
            Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                ' IIf returns Object, and & turns it back into text, so the function still returns
                ' a String.
                Return "Regione Lombardia D.G.R. 3868 - 18546/2019" & IIf(cened, " (CENED+2.0)", "")
            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                Return "Regione Emilia Romagna: D.G.R. 1261/2022"
            Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                Return "Regione Valle d’Aosta: D.G.R. 272/2016 - 1824/2016"
            Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                Return "Provincia autonoma di Trento: D.G.P. 162/2016 - 163/2017"

            Case clProgetto.eDECRETO.Iso52016
                Return "Calcolo dinamico - ISO 52016"

            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Compact label for the same decrees. Unlike the long form, the Lombardia text always carries
    ''' the CENED+2.0 suffix, and Trento is prefixed with PAT. Unlisted values give an empty string.
    ''' </summary>
    Public Shared Function DECRETO_Da_Enum_a_String_Short(Decreto As clProgetto.eDECRETO) As String

        Select Case Decreto

            Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                Return "L 90/2013 – D.M. Requisiti Minimi"
            Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                Return "D.G.R. 3868 - 18546/2019 (CENED+2.0)"
            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                Return "D.G.R. 1261/2022"
            Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                Return "D.G.R. 272/2016 - 1824/2016"
            Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                Return "PAT" & ": D.G.P. 162/2016 - 163/2017"
            Case clProgetto.eDECRETO.Iso52016
                Return "ISO 52016"
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Chooses the renewable-energy decree text. Lombardia always gets D.Lgs 28/2011, whatever the
    ''' flag. Every other decree, unlisted ones included, uses DataDIA_DLgs199: True gives 199/2021
    ''' and False gives 28/2011.
    ''' </summary>
    Public Shared Function DECRETO_FER_Da_Enum_a_String(Decreto As clProgetto.eDECRETO, DataDIA_DLgs199 As Boolean) As String

        Select Case Decreto

            Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                Return "D.Lgs 28/2011"

            Case Else
                Return If(DataDIA_DLgs199, "Decreto 199/2021", "D.Lgs 28/2011")

        End Select
    End Function

    ''' <summary>
    ''' Case-insensitive inverse of INTERVENTI_LEGGE90_Da_Enum_a_String. The input and each
    ''' localized resource text are lowercased before comparing. Select Case takes the first match,
    ''' so two resources with identical text would resolve to the earlier enum member.
    ''' </summary>
    Public Shared Function INTERVENTI_LEGGE90_Da_String_a_Enum(E As String) As clProgetto.E_INTERVENTI_LEGGE90

        On Error Resume Next


        ' ToLower uses the current culture on both sides, so the comparison follows the same
        ' casing rules for input and resources.
        Select Case E.ToLower

            Case My.Resources.nuova_costruzione_o_demolizione.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione

            Case My.Resources.ampliamento_di_un_edificio_esistente.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente

            Case My.Resources.Ampliamento_di_un_edificio_esistente_dotato.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico

            Case My.Resources.Recupero_di_un_edificio_esistente.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente

            Case My.Resources.Recupero_di_un_edificio_esistente_dotato.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico

            Case My.Resources.Ristrutturazione_importante_di_primo_livello.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello

            Case My.Resources.Ristrutturazione_importante_di_secondo_livello.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello

            Case My.Resources.Riqualificazione_energetica_intervento.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro

            Case My.Resources.Riqualificazione_energetica_ristrutturazione.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto

            Case My.Resources.Riqualificazione_energetica_sostituzione.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore

            Case My.Resources.Certificazione_edificio_esistente.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente

            Case My.Resources.nn_contab.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione

            Case My.Resources.nn_diagnosi.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi

            Case My.Resources.nn_diagnosi_dinamic.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica

            Case My.Resources.nn_diagnosi_consip.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP

            Case My.Resources.nn_diagnosi_consip_2.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2

            Case My.Resources.nn_diagnosi_consip_3.ToLower
                Return clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3

            ' Unmatched text reaches this empty branch and the function ends with no Return, so
            ' the caller gets the enum type's default value, zero.
            Case Else

        End Select


    End Function

    ''' <summary>
    ''' Returns the localized resource text for each intervention kind; a value with no Case returns
    ''' Nothing. TuttigliInterventiRispettoAlDecreto replaces such Nothing entries with empty
    ''' strings.
    ''' </summary>
    Public Shared Function INTERVENTI_LEGGE90_Da_Enum_a_String(E As clProgetto.E_INTERVENTI_LEGGE90) As String

        On Error Resume Next

        Select Case E

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                Return My.Resources.nuova_costruzione_o_demolizione

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente
                Return My.Resources.ampliamento_di_un_edificio_esistente

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico
                Return My.Resources.Ampliamento_di_un_edificio_esistente_dotato

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente
                Return My.Resources.Recupero_di_un_edificio_esistente

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico
                Return My.Resources.Recupero_di_un_edificio_esistente_dotato

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
                Return My.Resources.Ristrutturazione_importante_di_primo_livello

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                Return My.Resources.Ristrutturazione_importante_di_secondo_livello

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                Return My.Resources.Riqualificazione_energetica_intervento

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                Return My.Resources.Riqualificazione_energetica_ristrutturazione

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                Return My.Resources.Riqualificazione_energetica_sostituzione

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente
                Return My.Resources.Certificazione_edificio_esistente

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione
                Return My.Resources.nn_contab

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi
                Return My.Resources.nn_diagnosi

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica
                Return My.Resources.nn_diagnosi_dinamic

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP
                Return My.Resources.nn_diagnosi_consip

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2
                Return My.Resources.nn_diagnosi_consip_2

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3
                Return My.Resources.nn_diagnosi_consip_3

        End Select

    End Function

    ''' <summary>
    ''' Default intervention text for a decree. Every Legge 90 variant, national or regional,
    ''' defaults to existing-building certification, while Iso52016 defaults to dynamic diagnosis.
    ''' An unlisted decree returns Nothing.
    ''' </summary>
    Public Shared Function Testo_InterventoCertificazioneDefault_RispettoAlDecreto_Legge90(decreto As clProgetto.eDECRETO) As String

        On Error Resume Next
        'NN_Certificazione_edificio_esistente

        Select Case decreto
            Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                Return INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente)

            Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                Return INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente)

            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                Return INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente)

            Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                Return INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente)

            Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                Return INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente)

            Case clProgetto.eDECRETO.Iso52016
                Return INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica)


        End Select

    End Function

    ''' <summary>
    ''' Picks the certificate image file name from the decree in the shared prog, not from a
    ''' parameter, so prog must be set before the call. Trento uses its own image class; every other
    ''' listed decree, Iso52016 included, uses the NAEVLARIX class. Every call passes False as the
    ''' third argument, and an unlisted decree returns Nothing.
    ''' </summary>
    Public Shared Function NomeImmagineCertificazione_RispettoAlDecreto_Legge90(folderTemp As String, GUID As String) As String

        On Error Resume Next

        Select Case prog.Decreto

            Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER(folderTemp, GUID, False)

            Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER(folderTemp, GUID, False)

            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER(folderTemp, GUID, False)


            Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER(folderTemp, GUID, False)

            Case clProgetto.eDECRETO.Iso52016
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER(folderTemp, GUID, False)

            Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                Return clCertificazione_Immagini_Legge90_Trento.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_TRENTO(folderTemp, GUID, False)

        End Select

    End Function

    ''' <summary>
    ''' Uses the same routing as NomeImmagineCertificazione_RispettoAlDecreto_Legge90 but asks the
    ''' NAEVLARIX class for its _conLimiti image. For Trento it returns the same Trento image name
    ''' as the version without limits.
    ''' </summary>
    Public Shared Function NomeImmagineCertificazione_RispettoAlDecreto_Legge90_conLimiti(folderTemp As String, GUID As String) As String

        On Error Resume Next

        Select Case prog.Decreto

            Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER_conLimiti(folderTemp, GUID, False)

            Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER_conLimiti(folderTemp, GUID, False)

            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER_conLimiti(folderTemp, GUID, False)


            Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER_conLimiti(folderTemp, GUID, False)

            Case clProgetto.eDECRETO.Iso52016
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER_conLimiti(folderTemp, GUID, False)


            Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                Return clCertificazione_Immagini_Legge90_Trento.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_TRENTO(folderTemp, GUID, False)

        End Select

    End Function

    ''' <summary>
    ''' Returns the NON_CALCOLATO image name, again chosen by prog.Decreto. Trento is served by its
    ''' own class, and an unlisted decree gives Nothing.
    ''' </summary>
    Public Shared Function NomeImmagineCertificazione_RispettoAlDecreto_NONCALCOLATO_Legge90() As String

        On Error Resume Next

        Select Case prog.Decreto

            Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_NON_CALCOLATO()

            Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_NON_CALCOLATO()

            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_NON_CALCOLATO()

            Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_NON_CALCOLATO()

            Case clProgetto.eDECRETO.Iso52016
                Return clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_NON_CALCOLATO()

            Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                Return clCertificazione_Immagini_Legge90_Trento.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_NON_CALCOLATO_TRENTO()

        End Select

    End Function

    ''' <summary>
    ''' Builds the intervention list for a decree as localized texts. Entries 0..9 are the same for
    ''' every listed decree, and the tail depends on the flags. SoloCERTIFICAZIONE True gives 16
    ''' entries ending with certification, metering, diagnosis and the three CONSIP diagnoses. Both
    ''' flags False gives 16 entries with dynamic diagnosis in place of certification.
    ''' SoloCERTIFICAZIONE False with superbonus True stops at 10 entries.
    ''' </summary>
    Public Shared Function TuttigliInterventiRispettoAlDecreto(SoloCERTIFICAZIONE As Boolean, superbonus As Boolean, decreto As clProgetto.eDECRETO) As String()

        On Error Resume Next

        ' This start size of 13 slots is what an unlisted decree gets back, as thirteen empty
        ' strings after the loop below.
        Dim d(12) As String

        Select Case decreto

            Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.Legge90_LOMBARDIA,
                 clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA, clProgetto.eDECRETO.legge90_VALLE_AOSTA,
                 clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO, clProgetto.eDECRETO.Iso52016

                ' Example: SoloCERTIFICAZIONE False with superbonus True gives upper bound 9, so
                ' only d(0)..d(9) exist and neither tail below is written. Every other combination
                ' gives upper bound 15. ReDim without Preserve discards the 13 initial slots.
                ReDim d(If(SoloCERTIFICAZIONE OrElse Not superbonus, 15, 9))

                d(0) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione)                                 ' "Nuova costruzione o demolizione e ricostruzione"
                d(1) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente)
                d(2) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico)
                d(3) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente)
                d(4) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico)
                d(5) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello)
                d(6) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello)
                d(7) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro)
                d(8) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto)
                d(9) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore)

                ' This branch never adds dynamic diagnosis, and the Else branch never adds
                ' certification. The two 16-entry lists therefore differ at indices 10 to 12 and
                ' match from 13 to 15.
                If SoloCERTIFICAZIONE Then

                    d(10) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente)
                    d(11) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione)
                    d(12) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi)
                    d(13) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP)
                    d(14) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2)
                    d(15) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3)
                Else

                    ' With superbonus True the array has only ten slots, so these writes to
                    ' indices 10..15 must stay behind this check.
                    If Not superbonus Then
                        d(10) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione)                                                                ' "Contabilizzazione"
                        d(11) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi)
                        d(12) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica)
                        d(13) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP)
                        d(14) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2)
                        d(15) = INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3)
                    End If

                End If

        End Select

        ' Every slot is normalized. Unset entries become empty strings, so callers get no Nothing
        ' entries. The literal lowercase "delta" is replaced by the ∆ sign; the match is
        ' case-sensitive, so "Delta" stays as written.
        For g As Integer = 0 To d.Length - 1
            If d(g) Is Nothing Then
                d(g) = String.Empty
            End If
            d(g) = d(g).Replace("delta", "∆")
        Next

        Return d

    End Function

#End Region


End Class
