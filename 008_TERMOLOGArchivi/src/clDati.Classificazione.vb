' Maps numeric and enum inputs to classification results without touching instance state. An Epe
' value becomes one of five envelope-quality classes, returned either as an enum or as a five-slot
' string row. Classification enum values are translated to and from resource display strings and
' short codes. The list builder and the string-to-enum lookup both rely on the same resource
' entries as CLASSIFICAZIONE_Da_Enum_a_String, so a display string produced by one is matched back
' by the other. Every method is Shared, so callers need no setup and no particular order of calls.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.cliniImpostazioni
Imports TERMOLOG.Strumenti.clCopiaCartella
Imports TERMOLOG.Strumenti.clOrdinaArrayLista
Imports TERMOLOG.Strumenti.clDataSet
Imports TERMOLOG.Strumenti.clToString
Imports LOGICAL.ArchivioBase.XML
Imports TERMOLOG.Strumenti.clSistemaCartelle
Imports TERMOLOG.Strumenti.clUnitaMisura
Imports TERMOLOG.WordProcessor.clStrutturaWord
Imports LOGICAL.ArchivioBase.Archivi
Imports TERMOLOG.Strumenti.clArray
Imports Jayrock.Json
Imports System.Drawing
Imports WW.Cad.Model.Entities
Imports TERMOLOG.Computi
Imports TERMOLOG.Computi.clComputoMetricoDettQuadroEdifici

''' <summary>
''' Metodi per ottenere, date altre variabili o parametri, una risposta. Quasi sempre tutti indipendenti dalla classe clDati.
''' </summary>
''' <remarks></remarks>
Partial Public Class clDati
    ''' <summary>
    ''' Members take the values 0 to 4 in order. So a class's numeric value equals the index of the
    ''' slot that ClassificazioneQualitaInvolucro_Epe_array fills for the same Epe.
    ''' </summary>
    Public Enum E_QUALITA_INVOLUCRO
        I
        II
        III
        IV
        V
    End Enum

    ''' <summary>
    ''' Restituisce il tipo di qualità dell'involucro in base al valore di EpePerClassificazione
    ''' </summary>
    ''' <param name="EpePerClassificazione"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ClassificazioneQualitaInvolucro_Epe(ByVal EpePerClassificazione As Double) As clDati.E_QUALITA_INVOLUCRO
        'versione nuova in base alle specifiche contenute nel foglio Qualità dell'involucro del CNR
        On Error Resume Next
        ' The bands are 10 wide, and each lower bound is inclusive: 9.99 gives I, 10 gives II,
        ' 39.99 gives IV, and 40 or more gives V. Negative values fall in I. A NaN input fails
        ' every comparison and reaches the Else branch, giving V.
        If EpePerClassificazione < 10 Then
            ClassificazioneQualitaInvolucro_Epe = E_QUALITA_INVOLUCRO.I
        ElseIf (EpePerClassificazione >= 10) And (EpePerClassificazione < 20) Then
            ClassificazioneQualitaInvolucro_Epe = E_QUALITA_INVOLUCRO.II
        ElseIf (EpePerClassificazione >= 20) And (EpePerClassificazione < 30) Then
            ClassificazioneQualitaInvolucro_Epe = E_QUALITA_INVOLUCRO.III
        ElseIf (EpePerClassificazione >= 30) And (EpePerClassificazione < 40) Then
            ClassificazioneQualitaInvolucro_Epe = E_QUALITA_INVOLUCRO.IV
        Else
            ClassificazioneQualitaInvolucro_Epe = E_QUALITA_INVOLUCRO.V
        End If
    End Function

    ''' <summary>
    ''' Restituisce il tipo di qualità dell'involucro in base al valore di EpePerClassificazione
    ''' </summary>
    ''' <param name="EpePerClassificazione"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ClassificazioneQualitaInvolucro_Epe_array(ByVal EpePerClassificazione As Double) As String()
        'versione nuova in base alle specifiche contenute nel foglio Qualità dell'involucro del CNR
        On Error Resume Next
        Dim strArr(0 To 4) As String
        ' These are the same thresholds as the enum version. For example, Epe 25 fails the first
        ' two tests and lands in the third band, giving {"", "", "III", "", ""}.
        If EpePerClassificazione < 10 Then
            strArr(0) = "I"
            strArr(1) = ""
            strArr(2) = ""
            strArr(3) = ""
            strArr(4) = ""

        ElseIf (EpePerClassificazione >= 10) And (EpePerClassificazione < 20) Then
            strArr(0) = ""
            strArr(1) = "II"
            strArr(2) = ""
            strArr(3) = ""
            strArr(4) = ""
        ElseIf (EpePerClassificazione >= 20) And (EpePerClassificazione < 30) Then
            strArr(0) = ""
            strArr(1) = ""
            strArr(2) = "III"
            strArr(3) = ""
            strArr(4) = ""
        ElseIf (EpePerClassificazione >= 30) And (EpePerClassificazione < 40) Then
            strArr(0) = ""
            strArr(1) = ""
            strArr(2) = ""
            strArr(3) = "IV"
            strArr(4) = ""
        Else
            strArr(0) = ""
            strArr(1) = ""
            strArr(2) = ""
            strArr(3) = ""
            strArr(4) = "V"
        End If
        Return strArr
    End Function

#Region "Classificazione"
    ''' <summary>Restituisce la lista di tutte le proprietà possibili</summary>
    Public Shared Function CLASSIFICAZIONE_Lista_Stringhe_Tutte_Le_Possibili(ByVal Legge90 As Boolean, ByVal soloResidenziali As Boolean) As List(Of String)
        On Error Resume Next
        ' The order of the additions sets the order of the list. The three E_1 entries come first,
        ' then E_2 through E_8 unless only residential entries are wanted, for 3 or 14 entries in
        ' all.
        Dim Lista As New List(Of String)
        Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_1_1))
        Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_1_2))
        Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_1_3))
        ' When soloResidenziali is True, only the display strings for E_1_1, E_1_2 and E_1_3 are
        ' returned.
        If Not soloResidenziali Then
            Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_2))
            Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_3))
            Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_4_1))
            Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_4_2))
            Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_4_3))
            Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_5))
            Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_6_1))
            Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_6_2))
            Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_6_3))
            Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_7))
            Lista.Add(CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_8))
        End If
        Return Lista
    End Function
    ''' <summary>Passando il nome della proprietà ritorna l'enum.</summary>
    Public Shared Function CLASSIFICAZIONE_Da_String_a_Enum(valore As String) As clProgetto.E_CLASSIFICAZIONE
        On Error Resume Next
        ' Each Case compares against the same resource string that
        ' CLASSIFICAZIONE_Da_Enum_a_String returns for that member, so a string taken from the
        ' list builder maps back to its enum. If two resources held the same text, the first
        ' matching Case would win.
        Select Case valore
            Case My.Resources.E_1_1 : Return clProgetto.E_CLASSIFICAZIONE.E_1_1
            Case My.Resources.E_1_2 : Return clProgetto.E_CLASSIFICAZIONE.E_1_2
            Case My.Resources.E_1_3 : Return clProgetto.E_CLASSIFICAZIONE.E_1_3
            Case My.Resources.E_2 : Return clProgetto.E_CLASSIFICAZIONE.E_2
            Case My.Resources.E_3 : Return clProgetto.E_CLASSIFICAZIONE.E_3
            Case My.Resources.E_4_1 : Return clProgetto.E_CLASSIFICAZIONE.E_4_1
            Case My.Resources.E_4_2 : Return clProgetto.E_CLASSIFICAZIONE.E_4_2
            Case My.Resources.E_4_3 : Return clProgetto.E_CLASSIFICAZIONE.E_4_3
            Case My.Resources.E_5 : Return clProgetto.E_CLASSIFICAZIONE.E_5
            Case My.Resources.E_6_1 : Return clProgetto.E_CLASSIFICAZIONE.E_6_1
            Case My.Resources.E_6_2 : Return clProgetto.E_CLASSIFICAZIONE.E_6_2
            Case My.Resources.E_6_3 : Return clProgetto.E_CLASSIFICAZIONE.E_6_3
            Case My.Resources.E_7 : Return clProgetto.E_CLASSIFICAZIONE.E_7
            Case My.Resources.E_8 : Return clProgetto.E_CLASSIFICAZIONE.E_8
            ' Any text that matches no resource entry yields E_1_1 instead of an error. As a
            ' result, callers cannot tell an unrecognised string from a genuine E_1_1.
            Case Else : Return clProgetto.E_CLASSIFICAZIONE.E_1_1
        End Select
    End Function

    ''' <summary>
    ''' Restituisce la stringa della classificazione statica.
    ''' ad esempio 
    ''' E.1(1), OPPURE
    ''' E.6(3)
    ''' </summary>
    ''' <param name="valore">Classificazione statica.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(valore As clProgetto.E_CLASSIFICAZIONE) As String
        On Error Resume Next
        ' Returns the bare code with the sub-index in parentheses, taken from literals and not
        ' from resources, so it stays the same whatever text the resources hold. For example,
        ' E_4_2 gives "E.4(2)".
        Select Case valore
            Case clProgetto.E_CLASSIFICAZIONE.E_1_1 : Return "E.1(1)"
            Case clProgetto.E_CLASSIFICAZIONE.E_1_2 : Return "E.1(2)"
            Case clProgetto.E_CLASSIFICAZIONE.E_1_3 : Return "E.1(3)"
            Case clProgetto.E_CLASSIFICAZIONE.E_2 : Return "E.2"
            Case clProgetto.E_CLASSIFICAZIONE.E_3 : Return "E.3"
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1 : Return "E.4(1)"
            Case clProgetto.E_CLASSIFICAZIONE.E_4_2 : Return "E.4(2)"
            Case clProgetto.E_CLASSIFICAZIONE.E_4_3 : Return "E.4(3)"
            Case clProgetto.E_CLASSIFICAZIONE.E_5 : Return "E.5"
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1 : Return "E.6(1)"
            Case clProgetto.E_CLASSIFICAZIONE.E_6_2 : Return "E.6(2)"
            Case clProgetto.E_CLASSIFICAZIONE.E_6_3 : Return "E.6(3)"
            Case clProgetto.E_CLASSIFICAZIONE.E_7 : Return "E.7"
            Case clProgetto.E_CLASSIFICAZIONE.E_8 : Return "E.8"
            ' An enum value outside the fourteen listed members gives an empty string here and in
            ' CLASSIFICAZIONE_Da_Enum_a_String.
            Case Else : Return ""

        End Select
    End Function

    ''' <summary>
    ''' Only the three E_1 classifications can count as residential; every other value returns
    ''' False. Without legge90, all three E_1 entries are residential. With legge90, E_1_1 depends
    ''' on the sub-classification and E_1_3 depends on trento.
    ''' </summary>
    Public Shared Function CLASSIFICAZIONE_E_Residenziale(Classificazione As clProgetto.E_CLASSIFICAZIONE, subClassificazione As clProgetto.E_SUBCLASSIFICAZIONE, legge90 As Boolean, trento As Boolean) As Boolean
        On Error Resume Next
        Select Case Classificazione
            ' With legge90 set, E_1_1 is residential unless subClassificazione is
            ' E_1_1_Collegi_caserme_case_di_pena_conventi. The sub-classification is not consulted
            ' in any other branch.
            Case clProgetto.E_CLASSIFICAZIONE.E_1_1 : If Not legge90 Then Return True Else Return Not subClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi
            Case clProgetto.E_CLASSIFICAZIONE.E_1_2 : Return True
            ' With legge90 set, E_1_3 follows trento. For example, E_1_3 with legge90 True and
            ' trento False returns False, while trento True returns True.
            Case clProgetto.E_CLASSIFICAZIONE.E_1_3 : If Not legge90 Then Return True Else Return trento
            Case Else : Return False
        End Select
    End Function

    ''' <summary>
    ''' Inverse of CLASSIFICAZIONE_Da_String_a_Enum. The text comes from the project resources, so
    ''' changing a resource entry changes both the list built by
    ''' CLASSIFICAZIONE_Lista_Stringhe_Tutte_Le_Possibili and what the reverse lookup accepts.
    ''' </summary>
    Public Shared Function CLASSIFICAZIONE_Da_Enum_a_String(valore As clProgetto.E_CLASSIFICAZIONE) As String
        On Error Resume Next
        Select Case valore
            Case clProgetto.E_CLASSIFICAZIONE.E_1_1 : Return My.Resources.E_1_1
            Case clProgetto.E_CLASSIFICAZIONE.E_1_2 : Return My.Resources.E_1_2
            Case clProgetto.E_CLASSIFICAZIONE.E_1_3 : Return My.Resources.E_1_3
            Case clProgetto.E_CLASSIFICAZIONE.E_2 : Return My.Resources.E_2
            Case clProgetto.E_CLASSIFICAZIONE.E_3 : Return My.Resources.E_3
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1 : Return My.Resources.E_4_1
            Case clProgetto.E_CLASSIFICAZIONE.E_4_2 : Return My.Resources.E_4_2
            Case clProgetto.E_CLASSIFICAZIONE.E_4_3 : Return My.Resources.E_4_3
            Case clProgetto.E_CLASSIFICAZIONE.E_5 : Return My.Resources.E_5
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1 : Return My.Resources.E_6_1
            Case clProgetto.E_CLASSIFICAZIONE.E_6_2 : Return My.Resources.E_6_2
            Case clProgetto.E_CLASSIFICAZIONE.E_6_3 : Return My.Resources.E_6_3
            Case clProgetto.E_CLASSIFICAZIONE.E_7 : Return My.Resources.E_7
            Case clProgetto.E_CLASSIFICAZIONE.E_8 : Return My.Resources.E_8
            Case Else : Return ""

        End Select
    End Function


#End Region


    ''' <summary>
    ''' Sistema di selezione passo 4 per radiatori, pavimento, termoarredo
    ''' </summary>
    Public Enum E_SINGOLO_SERVIZIO
        ''' <summary>
        ''' The letters take the values 0 to 5 in order, so the pinned Totale = 6 and ALTRO = 7
        ''' continue the sequence without a gap. A member added after T would receive 6 and share
        ''' that value with Totale.
        ''' </summary>
        H
        W
        C
        L
        V
        T
        ' named by the solar program (028): the total and the other uses, coloured in its charts
        Totale = 6
        ALTRO = 7
    End Enum

    ''' <summary>
    ''' Tipo di sommatoria della superficie disperdente lorda verticale
    ''' </summary>
    Public Enum E_CalcolaSLordaDisperdente
        ''' <summary>
        ''' The implicit values 0 to 2 come before the pinned Aggiornamento_Sdisp = 3. A member
        ''' added after SingolaUI would share the value 3 with it.
        ''' </summary>
        SingoloLOCALE
        SingolaZR
        SingolaUI
        ' named by 021's general-data panel (ctrHOME_DatiGenerali)
        Aggiornamento_Sdisp = 3
    End Enum

    ''' <summary>
    ''' Twelve stages are numbered 0 to 11 in declaration order: first the unprefixed stages, then
    ''' the ACS ones, then the RAFF ones. Reordering or inserting members changes the integer behind
    ''' every name that follows.
    ''' </summary>
    Public Enum E_STATO_ZONA
        EMISSIONE
        REGOLAZIONE
        DISTRIBUZIONE
        ACCUMULO
        GENERAZIONE
        ACS_DISTRIBUZIONE
        ACS_EROGAZIONE
        ACS_ACCUMULO
        ACS_GENERAZIONE
        RAFF_EMISSIONE
        RAFF_REGOLAZIONE
        RAFF_ACCUMULO
    End Enum


End Class
