' Keeps the 2013 pipe data of a project: a list of pipes that can be searched by GUID, pruned when
' an emission terminal, heated zone or bordering zone is deleted, written to and read from a
' hand-built XML layout, and deep-copied. Two holders keep twelve monthly values per array (index
' 0 to 11), one for a pipe's heat-loss results and one for its air-side calculation. Each holder
' can be zeroed, written element by element with Str, parsed back with Val, and cloned through an
' external serializer. Reading must follow the exact element order that writing produces, because
' each read step consumes only an element whose name matches the reader's current node.
Imports System.IO
Imports TERMOLOG.Strumenti

''' <summary>
''' List of pipes; the XmlRoot name applies to attribute-driven serialization, while the manual
''' ReadXml/WriteXml use a "Tubazioni" wrapper instead.
''' </summary>
<Serializable()> _
<System.Xml.Serialization.XmlRoot("Tubi")> _
Public Class clCollezioneTubazioni
    Inherits System.Collections.Generic.List(Of TERMOLOG.Archivi.clTubazione)
    Implements ICloneable


    ''' <summary>
    ''' Linear scan that returns the first pipe whose GUID matches, or Nothing when none does; the
    ''' result is the stored item itself, so changes made through it alter the list.
    ''' </summary>
    Public Function FindByGUID(ByVal GUID As String) As TERMOLOG.Archivi.clTubazione
        '------------------------------------------------------------------------------
        'Ricerca sulla chiave GUID restituisce un riferimento all'elemento della lista.
        '------------------------------------------------------------------------------

        For Each T As clTubazione In Me
            If T.GUID = GUID Then Return T
        Next
        Return Nothing
    End Function

    Public Sub EliminaTubazioni_Terziario_EliminatoTerminaleEmissione_2013(ByVal GUID_Terminale As String)
        If Count = 0 Then
            Exit Sub
        End If
        ' Walks backward so RemoveAt never shifts an index still to be visited: with matches at 1
        ' and 2, removing 2 then 1 works, while a forward pass would move item 2 into slot 1 and
        ' skip it.
        For I As Integer = Count - 1 To 0 Step -1
            If Item(I).GUID_TerminaleEmissione_tr_2013 = GUID_Terminale Then
                RemoveAt(I)
            End If
        Next
    End Sub

    Public Sub EliminaTubazioni_EliminataZonaRiscaldata_2013(ByVal IDZonaRisc As Integer)
        '----------------------------------------------------------------------------------------------
        'Alla cancellazione di una zona riscaldata vengono eliminate tutte le tubazioni presenti in essa
        '----------------------------------------------------------------------------------------------
        If IDZonaRisc < 0 Then
            ' A negative zone ID empties the whole list; the following Count check then exits.
            Clear()
        End If

        If Count = 0 Then
            Exit Sub
        End If
        For I As Integer = Count - 1 To 0 Step -1
            If Item(I).IDZR = IDZonaRisc Then
                RemoveAt(I)
            End If
        Next
    End Sub

    Public Sub EliminaTubazioni_EliminataZonaConfinante_2013(ByVal IDZonaConfinante As Integer)
        ' Any runtime error inside the loop is ignored and execution resumes at the next
        ' statement.
        On Error Resume Next

        If Count = 0 Then
            Exit Sub
        End If
        For I As Integer = Count - 1 To 0 Step -1
            If Item(I).ID_ZonaConfinante_2013 = IDZonaConfinante Then
                RemoveAt(I)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Expects the reader on the "Tubazioni" start tag; otherwise nothing is read. Read pipes are
    ''' appended after any already in the list, which is not cleared first.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        'Lettura XML
        On Error Resume Next

        If reader.Name = "Tubazioni" Then
            reader.ReadStartElement("Tubazioni")

            ' Each pass opens a Tubo element, lets clTubazione.ReadXml consume its content, then
            ' closes it. The loop relies on the reader sitting on the Tubo end tag afterwards, so
            ' the next sibling becomes current.
            While reader.Name = "Tubo"
                'Chiamo il metodo ReadXML
                'Definisco una variabile
                reader.ReadStartElement("Tubo")

                'Definisco una variabile
                Dim T As New clTubazione

                'Chiamo il metodo ReadXML
                T.ReadXml(reader)

                'Aggiungo alla collezione il 
                'tubo appena letto
                Add(T)
                ' Only the local variable is cleared; the list still holds the pipe just added.
                T = Nothing

                reader.ReadEndElement()
            End While

            ' The closing wrapper tag is consumed only when the reader is actually positioned on
            ' it as an end element.
            If reader.Name = "Tubazioni" And _
            reader.NodeType = Xml.XmlNodeType.EndElement And _
            Not reader.IsEmptyElement Then
                reader.ReadEndElement()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Mirrors ReadXml: one Tubo element per pipe in list order inside a single Tubazioni wrapper,
    ''' with the pipe's content written by its own WriteXml.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        'Scrittura XML
        On Error Resume Next

        writer.WriteStartElement("Tubazioni")

        For Each T As clTubazione In Me
            writer.WriteStartElement("Tubo")
            T.WriteXml(writer)
            writer.WriteEndElement()
        Next

        writer.WriteEndElement()

    End Sub

#Region "Utility"
    ''' <summary>
    ''' Builds a new collection that holds each element's Clone result rather than the original
    ''' references; the caller must cast the returned Object.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim _
        newcol As New clCollezioneTubazioni

        For Each T As clTubazione In Me
            newcol.Add(T.Clone)
        Next

        Return newcol

    End Function
#End Region

End Class

''' <summary>
''' Monthly arrays are declared with upper bound 11, giving twelve slots. The short o1…o7 names
''' serve attribute-driven serialization, while the manual XML methods use the long names.
''' </summary>
<Serializable()> _
<System.Xml.Serialization.XmlRoot("T_Out")> _
Public Class clTubazione_OUTPUT
    Implements ICloneable
    '----------------------------------------------------------------
    'Questa classe ricorda i campi OUTPUT della nuova tubazione 2013
    '----------------------------------------------------------------

    <Xml.Serialization.XmlElement("o2")> _
    Public T_InAria(11) As Double 'Temperatura operante nei mesi di attivazione della tubazione

    <Xml.Serialization.XmlElement("o3")> _
    Public Ta(11) As Double             'temperatura dell'aria esterna [°C] MCND_OK

    <Xml.Serialization.XmlElement("o4")> _
    Public U(11) As Double              'trasmittanza lineare durante la stagione di attivazione

    <Xml.Serialization.XmlElement("o5")> _
    Public Ql_d(11) As Double

    <Xml.Serialization.XmlElement("o6")> _
    Public Qlrh_d(11) As Double


#Region "Property"

    <Xml.Serialization.XmlAttribute("o1")> _
    Public Property LunghezzaFinale As Double

    <Xml.Serialization.XmlAttribute("o7")> _
    Public Property Krh As Double

    ''' <summary>
    ''' Sum of the twelve monthly values: 10 in each of three months and 0 elsewhere gives 30.
    ''' </summary>
    Public ReadOnly Property Ql_d_Stagionale() As Double
        Get
            Dim q As Double = 0

            For m As Integer = 0 To 11
                q = q + Ql_d(m)
            Next

            Ql_d_Stagionale = q
        End Get
    End Property

    Public ReadOnly Property Qlrh_d_Stagionale() As Double
        Get
            Dim q As Double = 0

            For m As Integer = 0 To 11
                q = q + Qlrh_d(m)
            Next

            Qlrh_d_Stagionale = q
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Zeroes every output value; the arrays keep their twelve slots.
    ''' </summary>
    Public Sub Azzero()
        On Error Resume Next

        LunghezzaFinale = 0
        Array.Clear(T_InAria, 0, 12)
        Array.Clear(Ta, 0, 12)
        Array.Clear(U, 0, 12)
        Array.Clear(Ql_d, 0, 12)
        Array.Clear(Qlrh_d, 0, 12)
        Krh = 0
    End Sub

#Region "Xml"
    ''' <summary>
    ''' Each element is read only if it is the current node, so a missing element leaves the old
    ''' value. Val parses with a period as decimal separator whatever the culture, matching Str's
    ''' output: " 3.5" reads back as 3.5.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        'Serializzazione manuale. Serve a ridurre le dimensioni del file XML
        On Error Resume Next

        If reader.Name = "LunghezzaFinale" Then
            LunghezzaFinale = Val(reader.ReadElementString("LunghezzaFinale"))
        End If

        ' Within each month the five values are interleaved in the same order WriteXml uses, so
        ' the month index comes from position in the sequence.
        For i As Int16 = 0 To 11
            If reader.Name = "Ta" Then
                Ta(i) = Val(reader.ReadElementString("Ta"))
            End If

            If reader.Name = "U" Then
                U(i) = Val(reader.ReadElementString("U"))
            End If

            If reader.Name = "Ql_d" Then
                Ql_d(i) = Val(reader.ReadElementString("Ql_d"))
            End If

            If reader.Name = "Qlrh_d" Then
                Qlrh_d(i) = Val(reader.ReadElementString("Qlrh_d"))
            End If

            If reader.Name = "T_InAria" Then
                T_InAria(i) = Val(reader.ReadElementString("T_InAria"))
            End If
        Next

        If reader.Name = "Krh" Then
            Krh = Val(reader.ReadElementString("Krh"))
        End If

    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        'Serializzazione manuale. Serve a ridurre le dimensioni del file XML
        On Error Resume Next

        ' Writes 62 elements in all: one length, twelve groups of five monthly values, and Krh.
        writer.WriteElementString("LunghezzaFinale", Str(LunghezzaFinale))

        For i As Int16 = 0 To 11
            writer.WriteElementString("Ta", Str(Ta(i)))
            writer.WriteElementString("U", Str(U(i)))
            writer.WriteElementString("Ql_d", Str(Ql_d(i)))
            writer.WriteElementString("Qlrh_d", Str(Qlrh_d(i)))
            writer.WriteElementString("T_InAria", Str(T_InAria(i)))
        Next

        writer.WriteElementString("Krh", Str(Krh))

    End Sub
#End Region

    ''' <summary>
    ''' Returns whatever the external serializer produces for this object and its type.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(clTubazione_OUTPUT))
    End Function
End Class


''' <summary>
''' Monthly arrays again have twelve slots. The short o1…o13 names serve attribute-driven
''' serialization only.
''' </summary>
<Serializable()> _
<System.Xml.Serialization.XmlRoot("TAria_Out")> _
Public Class clTubazione_Aria_OUTPUT
    Implements ICloneable
    '----------------------------------------------------------------
    'Questa classe ricorda i campi OUTPUT dei CalcoliAria 2013 (Tubazione)
    '----------------------------------------------------------------

    <Xml.Serialization.XmlElement("o5")> _
    Public Teta_Surduct(11) As Double

    <Xml.Serialization.XmlElement("o6")> _
    Public Teta_in(11) As Double

    <Xml.Serialization.XmlElement("o7")> _
    Public Teta_out(11) As Double

    <Xml.Serialization.XmlElement("o8")> _
    Public Teta_e(11) As Double

    <Xml.Serialization.XmlElement("o9")> _
    Public Fil_d(11) As Double

    <Xml.Serialization.XmlElement("o10")> _
    Public Tetae_t(11) As Double

    <Xml.Serialization.XmlElement("o11")> _
    Public Tetae_k(11) As Double

    <Xml.Serialization.XmlElement("o12")> _
    Public Teta_int_d(11) As Double

    <Xml.Serialization.XmlElement("o13")> _
    Public Ql_d_tramissione(11) As Double

    ''' <summary>
    ''' Zeroes the four scalar properties and all nine monthly arrays.
    ''' </summary>
    Public Sub Azzero()
        On Error Resume Next

        SezioneInterna = 0
        PortataMassima = 0
        PortataEffettiva = 0
        PortataMinima = 0

        Array.Clear(Teta_Surduct, 0, 12)
        Array.Clear(Teta_in, 0, 12)
        Array.Clear(Teta_out, 0, 12)
        Array.Clear(Teta_e, 0, 12)
        Array.Clear(Fil_d, 0, 12)
        Array.Clear(Tetae_t, 0, 12)
        Array.Clear(Tetae_k, 0, 12)
        Array.Clear(Teta_int_d, 0, 12)
        Array.Clear(Ql_d_tramissione, 0, 12)
    End Sub

#Region "Xml"
    ''' <summary>
    ''' The first five arrays use element names suffixed with the month index, such as Teta_in0 to
    ''' Teta_in11. The last four repeat a plain name every month, so their slot depends only on
    ''' position. Within a month the order is Teta_Surduct, Teta_in, Teta_out, Teta_e, Fil_d,
    ''' Tetae_t, Tetae_k, Teta_int_d, Ql_d_tramissione.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        'Serializzazione manuale. Serve a ridurre le dimensioni del file XML
        On Error Resume Next

        If reader.Name = "SezioneInterna" Then
            SezioneInterna = Val(reader.ReadElementString("SezioneInterna"))
        End If

        If reader.Name = "PortataMassima" Then
            PortataMassima = Val(reader.ReadElementString("PortataMassima"))
        End If

        If reader.Name = "PortataEffettiva" Then
            PortataEffettiva = Val(reader.ReadElementString("PortataEffettiva"))
        End If

        If reader.Name = "PortataMinima" Then
            PortataMinima = Val(reader.ReadElementString("PortataMinima"))
        End If

        For i As Int16 = 0 To 11
            ' Concatenating the Int16 index gives, for i = 5, the name "Teta_Surduct5".
            If reader.Name = "Teta_Surduct" & i Then
                Teta_Surduct(i) = Val(reader.ReadElementString("Teta_Surduct" & i))
            End If

            If reader.Name = "Teta_in" & i Then
                Teta_in(i) = Val(reader.ReadElementString("Teta_in" & i))
            End If

            If reader.Name = "Teta_out" & i Then
                Teta_out(i) = Val(reader.ReadElementString("Teta_out" & i))
            End If

            If reader.Name = "Teta_e" & i Then
                Teta_e(i) = Val(reader.ReadElementString("Teta_e" & i))
            End If

            If reader.Name = "Fil_d" & i Then
                Fil_d(i) = Val(reader.ReadElementString("Fil_d" & i))
            End If

            ' No index suffix here: the twelve "Tetae_t" elements fill slots 0 to 11 in the order
            ' they appear.
            If reader.Name = "Tetae_t" Then
                Tetae_t(i) = Val(reader.ReadElementString("Tetae_t"))
            End If

            If reader.Name = "Tetae_k" Then
                Tetae_k(i) = Val(reader.ReadElementString("Tetae_k"))
            End If

            If reader.Name = "Teta_int_d" Then
                Teta_int_d(i) = Val(reader.ReadElementString("Teta_int_d"))
            End If

            If reader.Name = "Ql_d_tramissione" Then
                Ql_d_tramissione(i) = Val(reader.ReadElementString("Ql_d_tramissione"))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes 112 elements: four scalars, then twelve months of nine values each, matching
    ''' ReadXml's order.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        'Serializzazione manuale. Serve a ridurre le dimensioni del file XML
        On Error Resume Next

        writer.WriteElementString("SezioneInterna", Str(SezioneInterna))
        writer.WriteElementString("PortataMassima", Str(PortataMassima))
        writer.WriteElementString("PortataEffettiva", Str(PortataEffettiva))
        writer.WriteElementString("PortataMinima", Str(PortataMinima))

        For i As Int16 = 0 To 11
            writer.WriteElementString("Teta_Surduct" & i, Str(Teta_Surduct(i)))
            writer.WriteElementString("Teta_in" & i, Str(Teta_in(i)))
            writer.WriteElementString("Teta_out" & i, Str(Teta_out(i)))
            writer.WriteElementString("Teta_e" & i, Str(Teta_e(i)))
            writer.WriteElementString("Fil_d" & i, Str(Fil_d(i)))
            writer.WriteElementString("Tetae_t", Str(Tetae_t(i)))
            writer.WriteElementString("Tetae_k", Str(Tetae_k(i)))
            writer.WriteElementString("Teta_int_d", Str(Teta_int_d(i)))
            writer.WriteElementString("Ql_d_tramissione", Str(Ql_d_tramissione(i)))
        Next

    End Sub
#End Region

    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(clTubazione_Aria_OUTPUT))
    End Function

#Region "Property"
    ''' <summary>
    ''' The four scalar sizing and flow values, written as attributes o1 to o4 by attribute-driven
    ''' serialization and as named elements by the manual XML methods.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("o1")> _
    Public Property SezioneInterna() As Double

    <Xml.Serialization.XmlAttribute("o2")> _
    Public Property PortataMassima() As Double

    <Xml.Serialization.XmlAttribute("o3")> _
    Public Property PortataEffettiva() As Double

    <Xml.Serialization.XmlAttribute("o4")> _
    Public Property PortataMinima() As Double

#End Region

End Class
