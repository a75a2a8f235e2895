' Defines the W branch built on cl_Ramificazione, a list of such branches with lookup by GUID, and
' the monthly Erogazione output record that each branch carries in outERO_2013. The branch and the
' output record each have a ReadXml/WriteXml pair that nests its content inside a named wrapper
' element, and the branch calls the base class methods first. The branch's pair does not cover
' outERO_2013. A value is overwritten on reading only when its element is present, so the values
' set beforehand decide what an absent element means.
Option Explicit On

Imports System.Xml
Imports System.Xml.Serialization

<Serializable(), XmlRoot("RamW")> _
Public Class cl_Ramificazione_W
    Inherits cl_Ramificazione
    ' 
    <XmlAttribute("w2")> Public Property eta_W_er As Double
    '
    <XmlAttribute("w3")> Public Property boolRegolazioneClimatica As Boolean = False

    'OUTPUT
    ' output gestione erogazione acs
    <XmlElement("out2013")> Public Property outERO_2013 As cl_Ramificazione_W_OUTPUT_Erogazione_2013 = New cl_Ramificazione_W_OUTPUT_Erogazione_2013()

    ''' <summary>
    ''' Builds a new branch for the system with GUID _GUID_SI, setting eta_W_er to 1, the default
    ''' name RW1 and boolAttiva_2013 to True. The parameterless constructor below sets none of
    ''' these, so after it eta_W_er stays 0 until a reader or caller assigns it.
    ''' </summary>
    Sub New(_GUID_SI As String)
        '
        MyBase.New(_GUID_SI)
        '
        eta_W_er = 1
        Nome = "RW1"
        boolAttiva_2013 = True
    End Sub
    '
    ' caricazione xml
    Sub New()

    End Sub
    '
    Public Sub Configura_EdificioSenzaImpianto(ZR_Ramificazioni_W_Count As Integer)
        '
        'gestione errore
        On Error Resume Next
        '
        'modalità
        Me.Stato = "SENZAIMPIANTO"
        '
        Me.boolAttiva_2013 = True
        '
        'nome
        Me.Nome = cl_Ramificazione.CreaNome_Default(ZR_Ramificazioni_W_Count, clDati.E_SINGOLO_SERVIZIO.W)
        '
        'input
        Me.eta_W_er = 1
        '
    End Sub
    '
    Public Overloads Sub ReadXml(reader As System.Xml.XmlReader)
        '
        'gestione errore
        On Error Resume Next
        '
        ' Ramificazione attiva
        If reader.Name = "Ramificazione_W" Then
            '
            ' start
            reader.ReadStartElement("Ramificazione_W")
            '
            'base
            MyBase.ReadXml(reader)
            '
            ' attributi
            '
            Me.boolRegolazioneClimatica = False
            '
            ' ricircolo: letto e ignorato
            If reader.Name = "boolConRicircolo" Then reader.ReadElementString("boolConRicircolo")
            ' After the base content the read order is boolConRicircolo (consumed and discarded),
            ' eta_W_er, boolRegolazioneClimatica, then boolAttiva_2013. boolRegolazioneClimatica
            ' is reset to False beforehand because WriteXml omits it when False, and
            ' boolAttiva_2013 falls back to True when its element is missing. eta_W_er keeps its
            ' current value if absent.
            If reader.Name = "eta_W_er" Then Me.eta_W_er = Val(reader.ReadElementString("eta_W_er"))
            '
            If reader.Name = "boolRegolazioneClimatica" Then Me.boolRegolazioneClimatica = CBool(reader.ReadElementString("boolRegolazioneClimatica"))
            '
            ' ramificazione (2013)attiva
            If reader.Name = "boolAttiva_2013" Then
                '
                Me.boolAttiva_2013 = CBool(reader.ReadElementString("boolAttiva_2013"))
                '
            Else
                '
                Me.boolAttiva_2013 = True
                '
            End If
            '
            reader.ReadEndElement()
            '
        End If
        '
    End Sub

    ''' <summary>
    ''' Writes the base content inside the Ramificazione_W wrapper first, then eta_W_er and
    ''' boolAttiva_2013 every time, so the wrapper always has an end tag for ReadXml to consume.
    ''' outERO_2013 is not written here.
    ''' </summary>
    Public Overloads Sub WriteXml(writer As System.Xml.XmlWriter)
        '
        'gestione errore
        On Error Resume Next
        '
        ' start
        writer.WriteStartElement("Ramificazione_W")
        '
        ' base
        MyBase.WriteXml(writer)
        '
        'attributi
        writer.WriteElementString("eta_W_er", Str(Me.eta_W_er))
        ' Omitted when False; ReadXml resets the flag to False before looking for it, so the round
        ' trip keeps the value.
        If Me.boolRegolazioneClimatica Then writer.WriteElementString("boolRegolazioneClimatica", Str(Me.boolRegolazioneClimatica))
        '
        ' ramificazione (2013)attiva
        writer.WriteElementString("boolAttiva_2013", Str(Me.boolAttiva_2013))
        '
        ' end 
        writer.WriteEndElement()
        '
    End Sub
    '
End Class


' classe usata per trasportar dati
<Serializable(), XmlRoot("RamWs")> _
Public Class cl_Collezione_Ramificazioni_W
    Inherits List(Of cl_Ramificazione_W)
    '
    Sub New()
        ' Starts empty. Find_ByGUID scans in index order and returns the first branch with an
        ' equal GUID, or Nothing when there is none.
        MyBase.new()
    End Sub

    '****************************************
    ' ricerca Ramificazione con GUID assegnato
    '****************************************
    Function Find_ByGUID(GUID As String) As cl_Ramificazione_W
        '
        For N As Integer = 0 To Me.Count - 1
            '
            If Me(N).GUID = GUID Then Return Me(N)

        Next
        '
        Return Nothing
        '
    End Function

End Class

'*************************************************************
'   OUTPUT: erogazione acs - Ramificazione -
'*************************************************************
<Serializable(), XmlRoot("RWE_Out")> _
Public Class cl_Ramificazione_W_OUTPUT_Erogazione_2013
    '

    'OUTPUT Erogazione 11300  2013
    <XmlElement("o1")> Public Qhw(12 - 1) As Single
    <XmlElement("o2")> Public Ql_w_er(12 - 1) As Single
    ''' <summary>
    ''' Q_w_er_in_Stagionale sums these twelve monthly values and skips NaN months. With month 0 at
    ''' 10, month 1 NaN, month 2 at 5 and the rest 0, it returns 15.
    ''' </summary>
    <XmlElement("o3")> Public Q_w_er_in(12 - 1) As Single
    <XmlElement("o4")> Public percentuale_w_er(12 - 1) As Single

    ' rendimento di erogazione
    <XmlAttribute("o5")> Public Property eta_er As Double = 1
    '
    Public ReadOnly Property Q_w_er_in_Stagionale As Double
        Get
            '
            Dim sum As Double = 0
            '
            For I As Integer = 0 To 11
                '
                If Not Double.IsNaN((Q_w_er_in(I))) Then sum = sum + Q_w_er_in(I)
                '
            Next
            '
            Return sum
            '
        End Get
    End Property
    ' 
    Sub New()

    End Sub
    '
    Public Sub Azzero()
        '
        On Error Resume Next
        '
        Array.Clear(Qhw, 0, 12)
        ' The arrays go back to 0, but eta_er goes back to 1, the same value as its initializer,
        ' so Azzero leaves the record as freshly constructed.
        Array.Clear(Ql_w_er, 0, 12)
        Array.Clear(Q_w_er_in, 0, 12)
        Array.Clear(percentuale_w_er, 0, 12)
        '
        eta_er = 1
        '
    End Sub

    ''' <summary>
    ''' Inside the wrapper the reader expects, for each month from 0 to 11 in turn, Qhw, Ql_w_er,
    ''' Q_w_er_in and percentuale_w_er, and then eta_er once. This matches the order WriteXml uses.
    ''' Any month left out keeps its earlier value, so calling Azzero first makes it 0.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        '
        'gestione errore
        On Error Resume Next
        '
        Dim I As Integer
        '
        ' uscita erogazione attiva
        If reader.Name = "cl_Ramificazione_W_OUTPUT_Erogazione_2013" Then
            ' lettura
            reader.ReadStartElement("cl_Ramificazione_W_OUTPUT_Erogazione_2013")
            '
            ' uscita erogazione
            For I = 0 To 11
                '
                ' qhw mensile
                If reader.Name = "Qhw" & CStr(I) Then Me.Qhw(I) = Val(reader.ReadElementString(reader.Name))
                ' Ql_w_er mensile
                If reader.Name = "Ql_w_er" & CStr(I) Then Me.Ql_w_er(I) = Val(reader.ReadElementString(reader.Name))
                ' Q_w_er_in mensile
                If reader.Name = "Q_w_er_in" & CStr(I) Then Me.Q_w_er_in(I) = Val(reader.ReadElementString(reader.Name))
                ' percentuale elettr ausiliari mensile
                If reader.Name = "percentuale_w_er" & CStr(I) Then Me.percentuale_w_er(I) = Val(reader.ReadElementString(reader.Name))
                '
            Next
            ' eta_er
            If reader.Name = "eta_er" Then Me.eta_er = Val(reader.ReadElementString("eta_er"))
            '
            reader.ReadEndElement()
            '
        End If
        '
    End Sub

    ''' <summary>
    ''' Monthly values of 0 are skipped, but eta_er is always written. For example, a record with
    ''' only Qhw(3) non-zero writes Qhw3 and eta_er, so the element always has content and an end
    ''' tag.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        '
        'gestione errore
        On Error Resume Next
        '
        Dim I As Integer
        '
        ' uscita erogazione attiva 11300-2013
        writer.WriteStartElement("cl_Ramificazione_W_OUTPUT_Erogazione_2013")
        '
        ' uscita erogazione
        For I = 0 To 11
            '
            ' qhw mensile
            If Me.Qhw(I) <> 0 Then writer.WriteElementString("Qhw" & I.ToString, Str(Me.Qhw(I)))
            ' Ql_w_er mensile
            If Me.Ql_w_er(I) <> 0 Then writer.WriteElementString("Ql_w_er" & I.ToString, Str(Me.Ql_w_er(I)))
            ' Q_w_er_in mensile
            If Me.Q_w_er_in(I) <> 0 Then writer.WriteElementString("Q_w_er_in" & I.ToString, Str(Me.Q_w_er_in(I)))
            ' percentuale elettr ausiliari mensile
            If Me.percentuale_w_er(I) <> 0 Then writer.WriteElementString("percentuale_w_er" & I.ToString, Str(Me.percentuale_w_er(I)))
            '
        Next
        ' eta_er
        writer.WriteElementString("eta_er", Str(Me.eta_er))
        'end
        writer.WriteEndElement()
        '
    End Sub
    '
End Class
