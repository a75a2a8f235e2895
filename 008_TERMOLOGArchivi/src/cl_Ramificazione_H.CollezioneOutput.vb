' Holds the H branches of a system in a searchable list and defines three output records for each
' branch: monthly regulation efficiency, a thermal-load value with its band, and thirteen monthly
' emission-terminal quantities. Each output record has Azzero to reset it and a ReadXml/WriteXml
' pair that use their own element names, separate from the short names in the XmlSerializer
' attributes. WriteXml writes each monthly value as the field name plus a month index from 0 to 11
' and leaves out zeros. ReadXml looks for the same names in the same order and overwrites only
' what it finds, so calling Azzero first is what gives absent months a value of 0. Every method on
' the output records runs under On Error Resume Next, so a failing step is skipped and the rest
' continues.
Option Explicit On

Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' List of H branches with linear lookups: each Find_By function scans in index order and returns
''' the first branch whose field equals the argument. With duplicates the lowest index wins, and the
''' result is Nothing when no branch matches or the list is empty.
''' </summary>
<Serializable(), XmlRoot("RamHs")> _
Public Class cl_Collezione_Ramificazioni_H
    Inherits List(Of cl_Ramificazione_H)

    Sub New()
        MyBase.new()
    End Sub

    '****************************************
    ' ricerca Ramificazione con GUID assegnato
    '****************************************
    Function Find_ByGUID(GUID As String) As cl_Ramificazione_H
        '
        For N As Integer = 0 To Me.Count - 1
            '
            If Me(N).GUID = GUID Then Return Me(N)

        Next
        '
        Return Nothing
        '
    End Function


    '****************************************
    ' ricerca Ramificazione con Priorità utilizzata nello schema funevlarix // Sistema Impianto
    '****************************************
    Function Find_ByNPriorita_SI_utilizzato(NPriorita_SI_utilizzato As Integer) As cl_Ramificazione_H
        '
        For N As Integer = 0 To Me.Count - 1
            '
            If Me(N).NPriorita_SI_utilizzato = NPriorita_SI_utilizzato Then Return Me(N)
        Next
        '
        Return Nothing
        '
    End Function

    '****************************************
    ' ricerca Ramificazione con Priorità utilizzata nello schema funevlarix // Sistema Impianto
    '****************************************
    Function Find_ByNPriorita_Ramificazione_sul_SI(NPriorita_Ramificazione_sul_SI As Integer) As cl_Ramificazione_H
        '
        For N As Integer = 0 To Me.Count - 1
            '
            If Me(N).NPriorita_Ramificazione_sul_SI = NPriorita_Ramificazione_sul_SI Then Return Me(N)
        Next
        '
        Return Nothing
        '
    End Function

    '****************************************
    ' ricerca Ramificazione con SI di riferimento
    '****************************************
    ReadOnly Property PerSI(GUID_SI As String) As IEnumerable(Of cl_Ramificazione_H)
        Get
            ' Deferred LINQ query: it is evaluated each time it is enumerated, so it reflects
            ' branches added or removed after the property is read, and it yields an empty
            ' sequence rather than Nothing when no branch has that GUID_SI.
            Return From x In Me Where x.GUID_SI = GUID_SI
        End Get
    End Property
End Class



'*************************************************************
'   OUPPUT Regolazione (2013)- Ramificazioni H
'*************************************************************
<Serializable(), XmlRoot("RHR_Out")> _
Public Class cl_Ramificazione_H_OUTPUT_Regolazione
    '
    'OUTPUT Regolazione EISO 11300 _2013
    <XmlElement("o1")> Public Eta_rg_mensile(12 - 1) As Single

    ''' <summary>
    ''' WriteXml always writes this flag, so the element it produces is never empty and the
    ''' ReadEndElement in ReadXml always has an end tag to consume.
    ''' </summary>
    <XmlAttribute("o2")> Public Property boolEtaRg12Valori As Boolean = False

    Public Sub Azzero()
        '
        On Error Resume Next
        '
        Array.Clear(Eta_rg_mensile, 0, 12)
        ' Reset to the same False as the property initializer, so Azzero returns the record to its
        ' freshly constructed state.
        boolEtaRg12Valori = False
        '
    End Sub

    ''' <summary>
    ''' Expects the reader on the start tag that WriteXml writes; on any other node nothing is
    ''' consumed. Months must come in ascending index order, because each pass of the loop tests
    ''' only the name for index I. An out-of-order element is not matched and stays under the
    ''' reader, and the final ReadEndElement then fails and is skipped by On Error Resume Next. Val
    ''' parses the period decimal that Str writes, whatever the current culture.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        '
        'gestione errore
        On Error Resume Next
        '
        Dim I As Integer
        '
        ' eta_rg_mensile attiva
        If reader.Name = "cl_Ramificazione_H_OUTPUT_Regolazione" Then
            '
            ' start
            reader.ReadStartElement("cl_Ramificazione_H_OUTPUT_Regolazione")
            '
            If reader.Name = "boolEtaRg12Valori" Then
                '
                Me.boolEtaRg12Valori = CBool(reader.ReadElementString("boolEtaRg12Valori"))
                '
            End If
            '
            'OUTPUT regolazione 11300 2013
            For I = 0 To 11
                '
                ' eta_rg_mensile
                If reader.Name = "Eta_rg_mensile" & CStr(I) Then
                    '
                    Me.Eta_rg_mensile(I) = Val(reader.ReadElementString(reader.Name))
                    '
                End If
                '
            Next
            ' end cl_Ramificazione_H_OUTPUT_Regolazione
            reader.ReadEndElement()
            '
        End If
        '
    End Sub

    ''' <summary>
    ''' Months with a zero value are not written at all. For example, with only months 0 and 5
    ''' non-zero the output holds boolEtaRg12Valori, Eta_rg_mensile0 and Eta_rg_mensile5, and
    ''' ReadXml leaves the other ten entries as they were.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        '
        'gestione errore
        On Error Resume Next
        '
        Dim I As Integer
        '
        'start cl_Ramificazione_H_OUTPUT_Regolazione
        writer.WriteStartElement("cl_Ramificazione_H_OUTPUT_Regolazione")
        '
        ' eta_rg_mensile attiva
        writer.WriteElementString("boolEtaRg12Valori", Str(Me.boolEtaRg12Valori))
        '
        'OUTPUT regolazione 11300 2013
        For I = 0 To 11
            '
            ' eta_rg_mensile
            If Me.Eta_rg_mensile(I) <> 0 Then writer.WriteElementString("Eta_rg_mensile" & I.ToString, Str(Me.Eta_rg_mensile(I)))
            '
        Next
        'end cl_Ramificazione_H_OUTPUT_Regolazione
        writer.WriteEndElement()
        '
    End Sub
    '

End Class


'*************************************************************
'   OUPPUT Carico Termico- Ramificazioni H
'*************************************************************
<Serializable(), XmlRoot("RHCT_Out")> _
Public Class cl_Ramificazione_H_OUTPUT_CaricoTermico_2013
    '
    'OUTPUT
    <XmlAttribute("o1")> Public Property Ct As Double

    Public Enum E_indexCaricoTermico
        Minore4
        Tra4e10
        Maggiore10
    End Enum
    '
    Public ReadOnly Property indexCaricoTermico As E_indexCaricoTermico
        '
        Get
            '
            Select Case Me.Ct
                ' Bands are checked in order: Ct 3.99 gives Minore4, Ct 4 and Ct 10 both give
                ' Tra4e10 because the range is inclusive, and Ct 10.01 gives Maggiore10. A NaN Ct
                ' fails both tests and also falls to Maggiore10.
                Case Is < 4
                    Return E_indexCaricoTermico.Minore4
                Case 4 To 10
                    Return E_indexCaricoTermico.Tra4e10
                Case Else
                    Return E_indexCaricoTermico.Maggiore10
            End Select

        End Get
        '
    End Property
    '
    Public Sub Azzero()
        '
        On Error Resume Next
        '
        Ct = 0
        '
    End Sub

    ''' <summary>
    ''' When Ct was zero, WriteXml produced an element with no content, which XmlWriter closes as an
    ''' empty element. ReadStartElement then consumes it whole and no end tag follows, so the end is
    ''' read only when the reader actually sits on a node with the record's name. Ct is left
    ''' unchanged when its element is absent.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        '
        'gestione errore
        On Error Resume Next
        '
        ' OUTPUT_CaricoTermico attivo
        If reader.Name = "cl_Ramificazione_H_OUTPUT_CaricoTermico" Then
            '
            ' start
            reader.ReadStartElement("cl_Ramificazione_H_OUTPUT_CaricoTermico")
            '
            'output CaricoTermico
            If reader.Name = "Ct" Then Me.Ct = Val(reader.ReadElementString("Ct"))
            '
            If reader.Name = "cl_Ramificazione_H_OUTPUT_CaricoTermico" Then reader.ReadEndElement()
            '
        End If
        '
    End Sub

    ''' <summary>
    ''' Ct is left out when zero, so a record with Ct 0 is written as an empty element and ReadXml
    ''' leaves Ct untouched when reading it back.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        '
        'gestione errore
        On Error Resume Next
        '
        'start
        writer.WriteStartElement("cl_Ramificazione_H_OUTPUT_CaricoTermico")
        '
        'OUTPUT_CaricoTermico
        If Me.Ct <> 0 Then writer.WriteElementString("Ct", Str(Me.Ct))
        '
        'end
        writer.WriteEndElement()
        '
    End Sub
    '
End Class

'*************************************************************
'   OUPPUT Terminale Emissione (2013)- Ramificazioni H
'*************************************************************
<Serializable(), XmlRoot("RHTE_Out")> _
Public Class cl_Ramificazione_H_OUTPUT_TerminaleEmissione
    '
    'OUTPUT Terminali in classe !!!
    <XmlElement("o1")> Public T_star(12 - 1) As Single    'Temperatura mensile di alimentazione del fluido in base alla regolazione della rami
    ''' <summary>
    ''' Each of the thirteen arrays holds one Single per month, index 0 to 11, and WriteXml writes
    ''' each entry as the field name plus the index.
    ''' </summary>
    <XmlElement("o2")> Public MR(12 - 1) As Single         'Rapporto reciproco del modulo frazionamento
    <XmlElement("o3")> Public FC_em(12 - 1) As Single      'Fattore di carico unitario 
    <XmlElement("o4")> Public B_av(12 - 1) As Single
    <XmlElement("o5")> Public Fi_em_av(12 - 1) As Single  'frazione di energia termica richiesta dall'utilizzatore esterno all'ambiente
    <XmlElement("o6")> Public T_em_av(12 - 1) As Single  'TEMPERATURA di emissione di Servizio 
    <XmlElement("o7")> Public T_emt_av(12 - 1) As Single  'TEMPERATURA di emissione terminale
    <XmlElement("o8")> Public M_emt_av(12 - 1) As Single
    <XmlElement("o9")> Public M_em_av(12 - 1) As Single   'Portata massica dei fluidi del Servizio
    <XmlElement("o10")> Public T_emt_f_av(12 - 1) As Single
    <XmlElement("o11")> Public T_em_f_av(12 - 1) As Single
    <XmlElement("o12")> Public T_emt_r_av(12 - 1) As Single
    <XmlElement("o13")> Public T_em_r_av(12 - 1) As Single
    '
    Sub New()
        '
        MyBase.New()
        '
    End Sub

    ''' <summary>
    ''' Clears all thirteen monthly arrays. ReadXml overwrites only the months present in the XML,
    ''' so calling this first is what makes omitted months read back as 0.
    ''' </summary>
    Public Sub Azzero()
        '
        On Error Resume Next
        '
        Array.Clear(T_star, 0, 12)
        Array.Clear(B_av, 0, 12)
        Array.Clear(MR, 0, 12)
        Array.Clear(FC_em, 0, 12)
        Array.Clear(Fi_em_av, 0, 12)
        Array.Clear(T_em_av, 0, 12)
        Array.Clear(T_emt_av, 0, 12)
        Array.Clear(M_emt_av, 0, 12)
        '
        Array.Clear(M_em_av, 0, 12)
        Array.Clear(T_emt_f_av, 0, 12)
        Array.Clear(T_em_f_av, 0, 12)
        Array.Clear(T_emt_r_av, 0, 12)
        Array.Clear(T_em_r_av, 0, 12)
        '
    End Sub

    Public Sub ReadXml(reader As System.Xml.XmlReader)
        '
        'gestione errore
        On Error Resume Next
        '
        Dim I As Integer
        '
        ' OUTPUT_TERMINALE_EMISSIONE attivo
        If reader.Name = "cl_Ramificazione_H_OUTPUT_TerminaleEmissione" Then
            '
            ' start
            Dim bVuoto As Boolean = reader.IsEmptyElement
            ' IsEmptyElement is read before ReadStartElement because afterwards the reader is on
            ' the next node. An empty element has no end tag, so bVuoto decides whether
            ' ReadEndElement runs below.
            reader.ReadStartElement("cl_Ramificazione_H_OUTPUT_TerminaleEmissione")
            '
            'OUTPUT_TERMINALE_EMISSIONE in classe 11300:2013
            For I = 0 To 11
                '
                ' Temperature mensili medie a regime di emissione
                If reader.Name = "T_star" & CStr(I) Then Me.T_star(I) = Val(reader.ReadElementString(reader.Name))
                ' Within one month the loop tests names in the same fixed order that WriteXml
                ' writes them: T_star, B_av, MR, FC_em, Fi_em_av, T_em_av, T_emt_av, M_emt_av,
                ' M_em_av, T_emt_f_av, T_em_f_av, T_emt_r_av, T_em_r_av, with months processed
                ' from 0 to 11. Each test matches only the node under the reader, so changing the
                ' order on one side and not the other leaves later values unread.
                If reader.Name = "B_av" & CStr(I) Then Me.B_av(I) = Val(reader.ReadElementString(reader.Name))
                '
                'Rapporto reciproco del modulo frazionamento
                If reader.Name = "MR" & CStr(I) Then Me.MR(I) = Val(reader.ReadElementString(reader.Name))
                '                  
                'Fattore di carico medio del Terminale di Emissione
                If reader.Name = "FC_em" & CStr(I) Then Me.FC_em(I) = Val(reader.ReadElementString(reader.Name))
                '
                'Frazione di energia termica richiesta dall'utilizzatore esterno all'ambiente
                If reader.Name = "Fi_em_av" & CStr(I) Then Me.Fi_em_av(I) = Val(reader.ReadElementString(reader.Name))
                'Temperatura di emissione di Servizio
                If reader.Name = "T_em_av" & CStr(I) Then Me.T_em_av(I) = Val(reader.ReadElementString(reader.Name))
                'Temperatura di emissione terminale
                '
                If reader.Name = "T_emt_av" & CStr(I) Then Me.T_emt_av(I) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "M_emt_av" & CStr(I) Then Me.M_emt_av(I) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "M_em_av" & CStr(I) Then Me.M_em_av(I) = Val(reader.ReadElementString(reader.Name))
                '
                If reader.Name = "T_emt_f_av" & CStr(I) Then Me.T_emt_f_av(I) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "T_em_f_av" & CStr(I) Then Me.T_em_f_av(I) = Val(reader.ReadElementString(reader.Name))
                '
                If reader.Name = "T_emt_r_av" & CStr(I) Then Me.T_emt_r_av(I) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "T_em_r_av" & CStr(I) Then Me.T_em_r_av(I) = Val(reader.ReadElementString(reader.Name))
                '
            Next
            ' end OUTPUT_TERMINALE_EMISSIONE
            If Not bVuoto Then reader.ReadEndElement()
            '
        End If
        '
    End Sub

    ''' <summary>
    ''' Output is month-major: all non-zero fields for month 0, then those for month 1, and so on.
    ''' When every value is zero only an empty element is written, which ReadXml handles through
    ''' bVuoto.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        '
        'gestione errore
        On Error Resume Next
        '
        Dim I As Integer
        '
        'start
        writer.WriteStartElement("cl_Ramificazione_H_OUTPUT_TerminaleEmissione")
        '
        'OUTPUT_TERMINALE_EMISSIONE EISO 11300:2013
        For I = 0 To 11
            '
            'Temperatura mensile di alimentazione del fluido
            If Me.T_star(I) <> 0 Then writer.WriteElementString("T_star" & I.ToString, Str(Me.T_star(I)))
            If Me.B_av(I) <> 0 Then writer.WriteElementString("B_av" & I.ToString, Str(Me.B_av(I)))
            '
            'Rapporto reciproco del modulo frazionamento
            If Me.MR(I) <> 0 Then writer.WriteElementString("MR" & I.ToString, Str(Me.MR(I)))
            '
            'Fattore di carico
            If Me.FC_em(I) <> 0 Then writer.WriteElementString("FC_em" & I.ToString, Str(Me.FC_em(I)))
            '
            '
            'Frazione di energia termica richiesta dall'utilizzatore esterno all'ambiente
            If Me.Fi_em_av(I) <> 0 Then writer.WriteElementString("Fi_em_av" & I.ToString, Str(Me.Fi_em_av(I)))
            'Temperatura di emissione di Servizio
            If Me.T_em_av(I) <> 0 Then writer.WriteElementString("T_em_av" & I.ToString, Str(Me.T_em_av(I)))

            'Temperatura di emissione terminale
            If Me.T_emt_av(I) <> 0 Then writer.WriteElementString("T_emt_av" & I.ToString, Str(Me.T_emt_av(I)))
            If Me.M_emt_av(I) <> 0 Then writer.WriteElementString("M_emt_av" & I.ToString, Str(Me.M_emt_av(I)))
            'Portata massica dei fluidi del Servizio
            If Me.M_em_av(I) <> 0 Then writer.WriteElementString("M_em_av" & I.ToString, Str(Me.M_em_av(I)))
            '
            If Me.T_emt_f_av(I) <> 0 Then writer.WriteElementString("T_emt_f_av" & I.ToString, Str(Me.T_emt_f_av(I)))
            If Me.T_em_f_av(I) <> 0 Then writer.WriteElementString("T_em_f_av" & I.ToString, Str(Me.T_em_f_av(I)))
            '
            If Me.T_emt_r_av(I) <> 0 Then writer.WriteElementString("T_emt_r_av" & I.ToString, Str(Me.T_emt_r_av(I)))
            If Me.T_em_r_av(I) <> 0 Then writer.WriteElementString("T_em_r_av" & I.ToString, Str(Me.T_em_r_av(I)))
            '
        Next
        'end
        writer.WriteEndElement()
        '
    End Sub
    '
End Class
