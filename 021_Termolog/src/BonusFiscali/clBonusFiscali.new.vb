' Decides, for each of sixteen tax-deduction checks, whether the check applies to a project or to
' a collective scenario, and gives each check its display title; it also deletes result files
' matching fixed name patterns from a folder. clIstanzaDetrazioni keeps one state per check in
' StatoVerifiche, indexed by the VERIFICHE_DETRAZIONE value. Its default property asks
' Verifica_Richiesta which checks apply and fails only on an applicable check marked
' NonVerificato. Instances are saved to and loaded from an XML file in the temp folder named after
' the scenario GUID, and loading forces the state list to 16 entries. VerificheNegative keeps one
' error list per check in the same index order and reads and writes them as ver_N elements.
Option Strict On
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports RensaTra.Classi


Namespace BonusFiscali

Public Module clBonusFiscali

    ''' <summary>
    ''' The values double as indexes into StatoVerifiche and VerificheNegative, so they must stay
    ''' contiguous from 0. Verificato walks every value and indexes the list with it, so a new value
    ''' also needs the 16 in the constructor and in DeSerialize raised.
    ''' </summary>
    Public Enum VERIFICHE_DETRAZIONE
        Congruità = 0
        Trasmittanza_Strutture = 1
        Condensa_Sup = 2
        Condensa_Int = 3
        Muffa = 4
        HprimoT = 5
        ggl_sh = 6
        Detrazioni = 7
        Ucredil = 8
        Generatore = 9
        Progetto = 10
        AreaSerramenti = 11
        Comma1a = 12
        SistemiImp = 13
        EmiliaRomagna = 14
        Piemonte = 15
        'Non aggiungere verifiche senza modificare alla voce Count la clIstanzaDetrazioni!
    End Enum

    ''' <summary>
    ''' ND is the default (0). Only NonVerificato makes Verificato fail, so a check never evaluated
    ''' counts as passed.
    ''' </summary>
    Public Enum STATO_VERIFICA
        ND
        Verificato
        NonVerificato
    End Enum

    ''' <summary>
    ''' A value outside 0-15, such as an integer cast to the enum, gets an empty title.
    ''' </summary>
    Public Function Verifica_Titolo(verifica As VERIFICHE_DETRAZIONE) As String
        Select Case verifica
            Case VERIFICHE_DETRAZIONE.Congruità
                Return "Tipologia di intervento"
            Case VERIFICHE_DETRAZIONE.Trasmittanza_Strutture
                Return "Trasmittanza media per tipologia di struttura"
            Case VERIFICHE_DETRAZIONE.Condensa_Sup
                Return "Condensa superficiale"
            Case VERIFICHE_DETRAZIONE.Condensa_Int
                Return "Condensa interstiziale"
            Case VERIFICHE_DETRAZIONE.Muffa
                Return "Formazione di muffa nei ponti termici"
            Case VERIFICHE_DETRAZIONE.HprimoT
                Return "Scambio termico medio globale H'T"
            Case VERIFICHE_DETRAZIONE.ggl_sh
                Return "Fattore di trasmissione solare"
            Case VERIFICHE_DETRAZIONE.Detrazioni
                Return "Trasmittanza per l'accesso alle detrazioni fiscali"
            Case VERIFICHE_DETRAZIONE.Ucredil
                Return "Specifiche del regolamento edilizio di Milano (Ucredil)"
            Case VERIFICHE_DETRAZIONE.Generatore
                Return "Efficienza del generatore"
            Case VERIFICHE_DETRAZIONE.Progetto
                Return "Progetto"
            Case VERIFICHE_DETRAZIONE.AreaSerramenti
                Return "Area totale dei serramenti"
            Case VERIFICHE_DETRAZIONE.Comma1a
                Return "Requisiti Comma 1a L 77/2020"
            Case VERIFICHE_DETRAZIONE.SistemiImp
                Return "Rendimenti impianti"
            Case VERIFICHE_DETRAZIONE.EmiliaRomagna
                Return "Verifiche aggiuntive Emilia Romagna"
            Case VERIFICHE_DETRAZIONE.Piemonte
                Return "Verifiche aggiuntive Piemonte"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Tells whether a check applies, depending on the mode flags of the project (SuperBonus,
    ''' SuperBonusProgettista, SuperBonusCertificatore) and on what the scenario replaces. Errors
    ''' raised while evaluating are not thrown to the caller because of On Error Resume Next.
    ''' </summary>
    Public Function Verifica_Richiesta(verifica As VERIFICHE_DETRAZIONE, Optional ScenarioCollettivo As Certificazione.Scenario = Nothing, Optional progetto As clProgetto = Nothing) As Boolean
        On Error Resume Next
        ' Without an explicit project, the rules read the global project.
        If progetto Is Nothing Then progetto = ClGlobal.prog

        Select Case verifica
            ' Outside SuperBonus the check is always required. In SuperBonus it is never required
            ' in designer mode; otherwise it needs a scenario that replaces a structure or a
            ' generator, and no scenario gives False.
            Case VERIFICHE_DETRAZIONE.Congruità
                If progetto.SuperBonus Then
                    If progetto.SuperBonusProgettista Then
                        Return False
                    Else
                        Return ScenarioCollettivo IsNot Nothing AndAlso (ScenarioCollettivo.HaSostituzioneDiStruttura OrElse ScenarioCollettivo.HaSostituzioneDiGeneratore)
                    End If
                Else
                    Return True
                End If

            ' In certifier mode a scenario must replace opaque elements or windows. In any other
            ' mode the check applies unless designer mode is on.
            Case VERIFICHE_DETRAZIONE.Trasmittanza_Strutture
                If progetto.SuperBonusCertificatore Then
                    Return ScenarioCollettivo IsNot Nothing AndAlso (ScenarioCollettivo.HaSostituzioneDiOpache(True) OrElse ScenarioCollettivo.HaSostituzioneDiSerramenti)
                Else
                    Return Not progetto.SuperBonusProgettista
                End If

            ' The three checks share the designer-mode exclusion and the need for a scenario
            ' replacing opaque elements. H'T further requires the global energy requalification
            ' intervention type.
            Case VERIFICHE_DETRAZIONE.Condensa_Sup, VERIFICHE_DETRAZIONE.Condensa_Int, VERIFICHE_DETRAZIONE.HprimoT
                If progetto.SuperBonusProgettista Then
                    Return False
                Else
                    If verifica = VERIFICHE_DETRAZIONE.HprimoT Then
                        Return ScenarioCollettivo IsNot Nothing AndAlso ScenarioCollettivo.HaSostituzioneDiOpache(True) AndAlso progetto.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.InterventoDiRiqualificazioneEnergeticaGlobale
                    Else
                        Return ScenarioCollettivo IsNot Nothing AndAlso ScenarioCollettivo.HaSostituzioneDiOpache(True)
                    End If
                End If

            ' In designer mode, either insulation flag of the project plus opaque elements in the
            ' global file are needed.
            Case VERIFICHE_DETRAZIONE.Muffa
                If progetto.SuperBonusProgettista Then
                    Return (progetto.InterventiProgetto.IsolamentoOpachePiu25 OrElse progetto.InterventiProgetto.IsolamentoOpacheMeno25) AndAlso Edificio.clCollezioneDispersioni_11300.UsoOpache(ClGlobal.File_DB)
                Else
                    'se dentro lo scenario lo richiede
                    'in base al file globale e non al progetto perché il termolog nei progetti integrati potrebbe comunque non inserire le dispersioni nel progetto
                    If ScenarioCollettivo Is Nothing Then 'verifica fatta nel progetto e non su uno scenario

                        ' With no scenario, opaque elements in the global file are needed, and a
                        ' plant-only intervention type excludes the check.
                        Return Edificio.clCollezioneDispersioni_11300.UsoOpache(ClGlobal.File_DB) AndAlso Not TipoIntervento_SoloImpianto(progetto)
                    Else
                        ' Here HaSostituzioneDiOpache gets False, unlike the other checks, which
                        ' pass True. A collective-designer scenario also qualifies through the
                        ' project's insulation flags.
                        Return ScenarioCollettivo.HaSostituzioneDiOpache(False) OrElse (ScenarioCollettivo.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA AndAlso (progetto.InterventiProgetto.IsolamentoOpachePiu25 OrElse progetto.InterventiProgetto.IsolamentoOpacheMeno25))     'la metto di iso interno nella classe non è fontaevlarix come soluzione 
                    End If
                End If

            ' In designer mode, the project window flag plus windows in the global file decide.
            ' Otherwise a scenario must replace windows, films or shading.
            Case VERIFICHE_DETRAZIONE.ggl_sh
                If progetto.SuperBonusProgettista Then
                    Return progetto.InterventiProgetto.Serramenti AndAlso Edificio.clCollezioneDispersioni_11300.UsoSerramenti(ClGlobal.File_DB)
                Else
                    Return ScenarioCollettivo IsNot Nothing AndAlso (ScenarioCollettivo.HaSostituzioneDiSerramenti OrElse
                                                                        ScenarioCollettivo.HaSostituzioneDi(Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE) OrElse
                                                                        ScenarioCollettivo.HaSostituzioneDi(Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE))
                End If

            ' In certifier mode a scenario with opaque or window replacement, or of
            ' collective-designer type, is needed. Any other mode requires the check unless the
            ' intervention is plant-only.
            Case VERIFICHE_DETRAZIONE.Detrazioni
                If progetto.SuperBonusCertificatore Then
                    Return ScenarioCollettivo IsNot Nothing AndAlso (ScenarioCollettivo.HaSostituzioneDiOpache(True) OrElse ScenarioCollettivo.HaSostituzioneDiSerramenti OrElse ScenarioCollettivo.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA)
                Else
                    Return Not TipoIntervento_SoloImpianto(progetto)
                End If

            ' Depends on a flag held in md_VerificheDiLegge and is always excluded under
            ' SuperBonus.
            Case VERIFICHE_DETRAZIONE.Ucredil
                Return md_VerificheDiLegge.RICHIEDE_VERIFICA_RegolamentoEdilizio_Milano AndAlso Not progetto.SuperBonus

            ' Certifier mode needs a scenario replacing the generator. Designer mode needs a
            ' plant-related intervention per TipoIntervento_Impianto, which also accepts an
            ' undefined type.
            Case VERIFICHE_DETRAZIONE.Generatore
                Return (progetto.SuperBonusCertificatore AndAlso ScenarioCollettivo IsNot Nothing AndAlso ScenarioCollettivo.HaSostituzioneDiGeneratore) OrElse
                        (progetto.SuperBonusProgettista AndAlso TipoIntervento_Impianto(progetto))

            Case VERIFICHE_DETRAZIONE.Progetto
                Return progetto.SuperBonusProgettista

            ' Only under SuperBonus. In designer mode a missing scenario does not block the check:
            ' the window flag, a defined intervention type and, when a scenario is given, its
            ' superbonus access decide.
            Case VERIFICHE_DETRAZIONE.AreaSerramenti
                If Not progetto.SuperBonus Then Return False

                If progetto.SuperBonusProgettista Then
                    Return (progetto.InterventiProgetto.Serramenti AndAlso
                            progetto.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.TipoIntervento_Undefined AndAlso
                            (ScenarioCollettivo Is Nothing OrElse ScenarioCollettivo.AccedeSuperbonus))
                Else
                    Return (ScenarioCollettivo IsNot Nothing AndAlso
                            ScenarioCollettivo.HaSostituzioneDiSerramenti AndAlso
                            ScenarioCollettivo.AccedeSuperbonus)
                End If

            ' Same shape as Congruità, but a non-designer SuperBonus case needs a structure
            ' replacement and superbonus access.
            Case VERIFICHE_DETRAZIONE.Comma1a
                If progetto.SuperBonus Then
                    If progetto.SuperBonusProgettista Then
                        Return False
                    Else
                        Return ScenarioCollettivo IsNot Nothing AndAlso ScenarioCollettivo.HaSostituzioneDiStruttura AndAlso ScenarioCollettivo.AccedeSuperbonus
                    End If
                Else
                    Return True
                End If
            ' The same condition as the certifier branch of Generatore.
            Case VERIFICHE_DETRAZIONE.SistemiImp
                Return progetto.SuperBonusCertificatore AndAlso ScenarioCollettivo IsNot Nothing AndAlso ScenarioCollettivo.HaSostituzioneDiGeneratore

            ' The scenario plays no part: certifier mode plus a flag from md_VerificheDiLegge
            ' decide.
            Case VERIFICHE_DETRAZIONE.EmiliaRomagna
                Return progetto.SuperBonusCertificatore AndAlso md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Efficienza_nu_ngn

            ' Applies only to certifier projects in the Piemonte region. There, a given scenario
            ' qualifies through its opaque or window replacements or through the project's
            ' insulation flags.
            Case VERIFICHE_DETRAZIONE.Piemonte
                If progetto.SuperBonusCertificatore AndAlso progetto.istanzaComune.IDRegione = Comune.E_ID_REGIONE.Piemonte Then
                    Return ScenarioCollettivo IsNot Nothing AndAlso (ScenarioCollettivo.HaSostituzioneDiOpache(True) OrElse
                                                                     ScenarioCollettivo.HaSostituzioneDiSerramenti OrElse
                                                                    (progetto.InterventiProgetto.IsolamentoOpachePiu25 OrElse progetto.InterventiProgetto.IsolamentoOpacheMeno25))
                Else
                    Return False
                End If

            ' Reached only by values outside the enum, which are never required.
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' True for the two intervention types that touch only the plant. It is used to drop envelope
    ''' checks (Muffa without scenario, Detrazioni).
    ''' </summary>
    Private ReadOnly Property TipoIntervento_SoloImpianto(progetto As clProgetto) As Boolean
        Get
            Return progetto.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Nuova_installazione OrElse
                   progetto.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
        End Get
    End Property

    ''' <summary>
    ''' Broader than TipoIntervento_SoloImpianto: it adds partial requalification with generator
    ''' replacement, global requalification involving the plant or the generator, and first-level
    ''' major renovation. An undefined type also counts, so a designer project with no type still
    ''' gets the generator check.
    ''' </summary>
    Private ReadOnly Property TipoIntervento_Impianto(progetto As clProgetto) As Boolean
        Get
            Return (progetto.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Nuova_installazione OrElse
                    progetto.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto OrElse
                    (progetto.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.InterventoDiRiqualificazioneEnergeticaParziale AndAlso progetto.boolSostituzione_Generatore) OrElse
                    (progetto.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.InterventoDiRiqualificazioneEnergeticaGlobale AndAlso (progetto.boolIntervento_Coinvolge_Impianto OrElse progetto.boolSostituzione_Generatore)) OrElse
                    progetto.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello) OrElse
                   progetto.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.TipoIntervento_Undefined
        End Get
    End Property

    ''' <summary>
    ''' Removes from the folder every file matching five result patterns and logs each deletion to
    ''' the console. A missing folder or a locked file does not raise to the caller.
    ''' </summary>
    Public Sub ArmonizzaFileDetrazioni(folder As String)

        On Error Resume Next

        'File BonusFiscali_*.xml
        Dim filename = "BonusFiscali*.xml"
        ' With no underscore in the pattern it matches both BonusFiscali.xml and the scenario
        ' files BonusFiscali_<guid>.xml that RecuperaNomeXML produces.
        For Each nomeFile As String In Directory.EnumerateFiles(folder, filename)
            File.Delete(nomeFile)
            Console.WriteLine("Eliminato file BonusFiscali: " & nomeFile)
        Next

        'File risultato verifiche
        filename = "GridDetrazioni_*.xml"
        For Each nomeFile As String In Directory.EnumerateFiles(folder, filename)
            File.Delete(nomeFile)
            Console.WriteLine("Eliminato file risultato verifiche: " & nomeFile)
        Next

        'File risultato bonus
        filename = "DETRAZIONI_*.htm"
        For Each nomeFile As String In Directory.EnumerateFiles(folder, filename)
            File.Delete(nomeFile)
            Console.WriteLine("Eliminato file tabella bonus: " & nomeFile)
        Next

        'File risultato certificazione
        filename = "Certificazione_OUTPUT_*.xml"
        For Each nomeFile As String In Directory.EnumerateFiles(folder, filename)
            File.Delete(nomeFile)
            Console.WriteLine("Eliminato file risultato certificazione: " & nomeFile)
        Next

        'File risultato C.O.P. (loro pensano cosi....)
        filename = "DettagliCalcolo_*.xml"
        For Each nomeFile As String In Directory.EnumerateFiles(folder, filename)
            File.Delete(nomeFile)
            Console.WriteLine("Eliminato file risultato calcolo: " & nomeFile)
        Next

    End Sub

End Module

''' <summary>
''' Holds the results of the deduction checks for one project or scenario, together with the detail
''' collections filled by the checks. XmlSerializer persists it through its public properties.
''' </summary>
<Serializable()>
Public Class clIstanzaDetrazioni

    ''' <summary>
    ''' The parameterless form, also used by XmlSerializer, leaves StatoVerifiche empty, so loaded
    ''' states are not mixed with default entries; DeSerialize then pads the list.
    ''' </summary>
    Public Sub New()
        Me.New(False)
    End Sub

    Public Sub New(init As Boolean)
        StatoVerifiche = New List(Of STATO_VERIFICA)
        Me.VerificheNegative = New VerificheNegative(init)
        verifiche_STRUTTURE = New ElencoStrutturePerVerifica
        verifiche_STRUTTURE_UI = New List(Of ElencoStrutturePerVerifica)
        verifiche_MILANO = New ElencoStrutturePerVerifica
        detrazioni_STRUTTURE = New ElencoStrutturePerDetrazione

        ' One ND per VERIFICHE_DETRAZIONE value, 16 in all, matching the count DeSerialize
        ' enforces.
        If init Then
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
            StatoVerifiche.Add(STATO_VERIFICA.ND)
        End If
    End Sub

    Public Property StatoVerifiche As List(Of STATO_VERIFICA)

    ''' <summary>
    ''' The index of each check in StatoVerifiche: the same numbers as VERIFICHE_DETRAZIONE.
    ''' </summary>
    Public Enum VERIFICHE
        congruità_INTERVENTO = 0
        Trasmittanza_Strutture = 1
        Condensa_superficiale = 2
        Condensa_interstiziale = 3
        muffa = 4
        HprimoT = 5
        ggl_sh = 6
        Detrazioni = 7
        Ucredil = 8
        Generatore = 9
        Progetto = 10
        AreaSerramenti = 11
        ''' <summary>
        ''' Index 12 matches Comma1a in VERIFICHE_DETRAZIONE despite the different name; 14 and 15
        ''' likewise match the regional checks.
        ''' </summary>
        congruità_INTERVENTO_Opache = 12
        SistemiImp = 13
        Asseveratori_EmiliaRomagna = 14
        Asseveratori_Piemonte = 15
    End Enum

    ''' <summary>
    ''' Calls Verifica_Richiesta once per enum value and returns False at the first applicable check
    ''' whose state is NonVerificato. A failed state on a check that does not apply is ignored; for
    ''' example, StatoVerifiche(9) = NonVerificato with no generator replacement still gives True.
    ''' There is no error handler here, so a list shorter than 16 throws on indexing.
    ''' </summary>
    Default Public ReadOnly Property Verificato(ScenarioCollettivo As Certificazione.Scenario, Optional progetto As clProgetto = Nothing) As Boolean
        Get
            For Each verifica As VERIFICHE_DETRAZIONE In [Enum].GetValues(GetType(VERIFICHE_DETRAZIONE))
                If Verifica_Richiesta(verifica, ScenarioCollettivo, progetto) Then
                    If StatoVerifiche(verifica) = STATO_VERIFICA.NonVerificato Then Return False
                End If
            Next
            Return True
        End Get
    End Property

    Public Property VerificheNegative As VerificheNegative
    Public Property verifiche_STRUTTURE As ElencoStrutturePerVerifica
    Public Property verifiche_STRUTTURE_UI As List(Of ElencoStrutturePerVerifica)
    Public Property verifiche_MILANO As ElencoStrutturePerVerifica
    Public Property detrazioni_STRUTTURE As ElencoStrutturePerDetrazione
    Public Property congruità_INTERVENTO As clCongruitàIntervento
    Public Property lista_PONTI As clCollezionePontiTermici
    Public Property guidCentrale As String
    Public Property verifiche_CONDENSA As clCollezioneOpache
    Public Property DettagliU_Media_Legge10 As VerificaUMedia
    Public Property DettagliU_Media_Detrazioni As VerificaUMedia
    Public Property verifica_AreaSerramenti As clAreaSerramenti

    ''' <summary>
    ''' Builds FolderTemp\BonusFiscali.xml when GUID_SCENARIO is blank, or
    ''' FolderTemp\BonusFiscali_&lt;guid&gt;.xml; for example, GUID "abc" gives
    ''' BonusFiscali_abc.xml.
    ''' </summary>
    Public Shared Function RecuperaNomeXML(FolderTemp As String, GUID_SCENARIO As String) As String
        On Error Resume Next
        Dim nome As String = "BonusFiscali"
        If GUID_SCENARIO <> "" Then nome = nome & "_" & GUID_SCENARIO
        Return Path.Combine(FolderTemp, nome & ".xml")
    End Function

    Public Sub Serialize(Optional GUID_SCENARIO As String = "")
        On Error Resume Next
        Dim nomeFile As String = RecuperaNomeXML(ClGlobal.folderTemp, GUID_SCENARIO)
        ' FileMode.Create truncates an earlier file of the same scenario, so each save replaces
        ' the previous one.
        Dim fs As New FileStream(nomeFile, FileMode.Create)
        Dim serializer As New XmlSerializer(GetType(clIstanzaDetrazioni))
        serializer.Serialize(fs, Me)
        fs.Close()
    End Sub

    Public Shared Function DeSerialize(Optional GUID_SCENARIO As String = "") As clIstanzaDetrazioni
        On Error Resume Next
        Dim nomeFile As String = RecuperaNomeXML(ClGlobal.folderTemp, GUID_SCENARIO)
        ' A scenario never saved yields Nothing rather than an empty instance.
        If Not File.Exists(nomeFile) Then Return Nothing

        Dim istanza As clIstanzaDetrazioni
        Dim serializer As New XmlSerializer(GetType(clIstanzaDetrazioni))
        Dim fs As New FileStream(nomeFile, FileMode.Open)
        istanza = CType(serializer.Deserialize(fs), clIstanzaDetrazioni)
        If istanza IsNot Nothing AndAlso istanza.StatoVerifiche IsNot Nothing Then
            ' Forces exactly 16 states so files written with fewer or more checks index correctly.
            ' A file holding 14 states gets ND appended at indexes 14 and 15, and extra states are
            ' removed from the end.
            Do Until istanza.StatoVerifiche.Count = 16
                If istanza.StatoVerifiche.Count < 16 Then istanza.StatoVerifiche.Add(STATO_VERIFICA.ND)
                If istanza.StatoVerifiche.Count > 16 Then istanza.StatoVerifiche.RemoveAt(istanza.StatoVerifiche.Count - 1)
            Loop
        End If
        fs.Close()
        Return istanza
    End Function

End Class

''' <summary>
''' One error list per check, at the same indexes as VERIFICHE_DETRAZIONE, with custom XML so that
''' the nested lists can be written as ver_N elements.
''' </summary>
<Serializable()>
Public Class VerificheNegative
    Inherits List(Of List(Of clErrore))
    Implements IXmlSerializable

    Public Sub New()
        Me.New(False)
    End Sub

    ''' <summary>
    ''' Without init the list stays empty; ReadXml rebuilds it anyway through InitDefault.
    ''' </summary>
    Public Sub New(init As Boolean)
        If init Then InitDefault()
    End Sub

    ''' <summary>
    ''' Clear comes first, so repeated calls always leave exactly 16 empty lists.
    ''' </summary>
    Private Sub InitDefault()
        On Error Resume Next

        Me.Clear()

        Me.Add(New List(Of clErrore))       '- 0 Verifiche di congruità tra tipologia di intervento e qualità dell'involucro
        Me.Add(New List(Of clErrore))       '- 1 Verifiche dei valori di trasmittanza delle strutture opache verticali, opache orizzontali e inclinate, vetrate e cassonetti (se presenti)
        Me.Add(New List(Of clErrore))       '- 2 Verifiche sottrazione a condensazione superficiale
        Me.Add(New List(Of clErrore))       '- 3 Verifiche condensazione interstiziale
        Me.Add(New List(Of clErrore))       '- 4 Verifiche formazione muffa in corrispondenza dei ponti termici
        Me.Add(New List(Of clErrore))       '- 5 Verifiche dei limiti prestazionali - Iterventi DGR 06/08/2009
        Me.Add(New List(Of clErrore))       '- 6 Verifiche sulle trasmittanze solari delle vetrate al variare delle tipologie di installazione, distacchi ed aggetti
        Me.Add(New List(Of clErrore))       '- 7 Trasmittanza media (Uw) per accesso alle detrazioni fiscali
        Me.Add(New List(Of clErrore))       '- 8 Verifiche "Ucredil"
        Me.Add(New List(Of clErrore))       '- 9 Verifiche "Rendimenti del Generatore"
        Me.Add(New List(Of clErrore))       '- 10 Verifiche "Progetto"
        Me.Add(New List(Of clErrore))       '- 11 Verifiche "Finestre"
        Me.Add(New List(Of clErrore))       '- 12 Verifiche "Ecobonus Semplice"
        Me.Add(New List(Of clErrore))       '- 13 Verifiche "Impianti"
        Me.Add(New List(Of clErrore))       '- 14 Verifiche "Emilia Romagna"
        Me.Add(New List(Of clErrore))       '- 15 Verifiche "Piemonte"
    End Sub

    ''' <summary>
    ''' Resets to 16 empty lists, then reads each ver_N element and adds its err children to list N.
    ''' The index comes from the element name, so &lt;ver_3&gt; with two err children fills list 3
    ''' whatever the element order.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        Me.InitDefault()

        ' The wrapper element carries the property name VerificheNegative that XmlSerializer
        ' writes around WriteXml's output.
        reader.ReadStartElement("VerificheNegative")
        While reader.Name.StartsWith("ver_")
            Dim ind As Integer = CInt(reader.Name.Substring("ver_".Length))
            reader.ReadStartElement("ver_" & ind)
            ' The loop ends only when the current name changes, so it relies on clErrore.ReadXml
            ' moving the reader past its err element.
            While reader.Name = "err"
                Dim st As New clErrore
                st.ReadXml(reader)
                Me.Item(ind).Add(st)
                st = Nothing
            End While
            ' An empty list is written as a self-closing <ver_N />, which ReadStartElement
            ' consumes whole, so the end element is read only when one is present.
            If reader.Name = "ver_" & ind AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End While
        If reader.Name = "VerificheNegative" AndAlso reader.NodeType = XmlNodeType.EndElement Then
            reader.ReadEndElement()

        End If
    End Sub

    ''' <summary>
    ''' Writes one ver_i element per inner list, empty lists included, so the index of each list
    ''' survives a round trip.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        For i As Integer = 0 To Me.Count - 1
            writer.WriteStartElement("ver_" & i)
            For Each st As clErrore In Me.Item(i)
                st.WriteXml(writer)
            Next
            writer.WriteEndElement()
        Next
    End Sub

    ''' <summary>
    ''' No schema is provided; the serializer relies on ReadXml and WriteXml alone.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
End Class

End Namespace
