' Holds thermal plant records and per-service delivered quantities for an EN ISO DIS 52016
' calculation, and copies them or writes them to and reads them from compact XML. A plant is a
' "ct" element with its GUID in c1 and its service in c2, and its generator collection is nested
' inside. The plant list writes its plants back to back and reads consecutive "ct" elements. The
' calculation unit holds one record for each of six services, written as "udc" plus the service
' name, with attributes q1 to q13. Every read and write runs under On Error Resume Next, so a
' failing statement is skipped and the fields it would have set keep their previous values.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

Namespace EN_ISO_DIS_52016

    <Serializable()> Public Class clEN_ISO_DIS_52016_CentraleTermica
        Implements ICloneable
        Implements IXmlSerializable

        ''' <summary>
        ''' Key used by the list's Find, which compares it for equality.
        ''' </summary>
        Public Property GUID As String

        ''' <summary>
        ''' Written to c2 through VB's enum-to-string conversion, which gives the numeric value;
        ''' ReadXml turns that number back into the enum with Val.
        ''' </summary>
        Public Property Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica

        Public Property Generatori As New clEN_ISO_DIS_52016_Generatori


#Region "CLONE"
        ''' <summary>
        ''' Gives a deep copy by sending the whole object graph through BinaryFormatter, so every
        ''' object reachable from here, Generatori included, must be marked Serializable or
        ''' Serialize throws.
        ''' </summary>
        Function Clone() As Object Implements System.ICloneable.Clone
            Dim ms = New System.IO.MemoryStream
            Dim bf = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            'Scrive l'oggetto sullo stream di memoria
            bf.Serialize(ms, Me)
            ' Rewinds to the start, otherwise Deserialize would begin reading at the end of the
            ' data just written.
            ms.Seek(0, System.IO.SeekOrigin.Begin)
            'Crea e restituisce l'oggetto cloned
            Dim obj As clEN_ISO_DIS_52016_CentraleTermica = DirectCast(bf.Deserialize(ms), clEN_ISO_DIS_52016_CentraleTermica)
            ' ClosesMemoryStream.
            ms.Close()

            Return obj
        End Function
#End Region

#Region "SERIALIZZAZIONE XML"
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' Any exception skips to the next statement, so a bad attribute or a failing child
            ' read leaves the object partly filled instead of raising an error.
            On Error Resume Next
            ' Does nothing unless the reader is on a "ct" node; the list's read loop depends on
            ' this call moving the reader past the element.
            If reader.Name = "ct" Then
                GUID = reader.GetAttribute("c1")
                Servizio = Val(reader.GetAttribute("c2"))
                ' Steps past the start tag so Generatori reads the child content; for an empty
                ' <ct/> element this call consumes the whole element.
                reader.ReadStartElement("ct")
                Generatori.ReadXml(reader)
                ' The closing tag is consumed only if the reader is actually on it, so that after
                ' an empty element the following sibling is left alone.
                If reader.Name = "ct" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()

            End If

            Exit Sub

        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            ' Writes the plant attributes before the generators because attributes must come
            ' before any child content.
            writer.WriteStartElement("ct")
            writer.WriteAttributeString("c1", GUID)
            writer.WriteAttributeString("c2", Servizio)
            Generatori.WriteXml(writer)
            writer.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Returns no schema.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

#End Region

    End Class

    ''' <summary>
    ''' List of plants serialized as sibling "ct" elements, without an element of its own around
    ''' them.
    ''' </summary>
    <Serializable()> Public Class clEN_ISO_DIS_52016_CentraliTermiche
        Inherits List(Of clEN_ISO_DIS_52016_CentraleTermica)
        Implements ICloneable
        Implements IXmlSerializable

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Returns the first plant whose GUID matches, or Nothing when none does.
        ''' </summary>
        Public Function Find(ByVal GUID As String) As clEN_ISO_DIS_52016_CentraleTermica

            Return Me.Where(Function(ct) ct.GUID = GUID).FirstOrDefault

        End Function

#Region "CLONE"
        ''' <summary>
        ''' Each plant is copied through its own Clone, so the new list shares no plant objects with
        ''' this one.
        ''' </summary>
        Function Clone() As Object Implements System.ICloneable.Clone

            Dim l_new As New clEN_ISO_DIS_52016_CentraliTermiche
            For Each ct As clEN_ISO_DIS_52016_CentraleTermica In Me
                l_new.Add(ct.Clone)
            Next

            Return l_new

        End Function
#End Region

#Region "SERIALIZZAZIONE XML"
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next

            ' Existing items are dropped first, so a read replaces the contents instead of
            ' appending to them.
            Clear()
            ' Reads items while the current node is named "ct" and stops at the first other node.
            ' For example, <ct/><ct/><x/> gives two items and leaves the reader on x. The caller
            ' must place the reader on the first plant.
            Do While reader.Name = "ct"
                Dim item As New clEN_ISO_DIS_52016_CentraleTermica()
                item.ReadXml(reader)
                Add(item)
            Loop

            Exit Sub

        End Sub

        ''' <summary>
        ''' Writes only the items, so the caller must open and close any enclosing element.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            For Each item As clEN_ISO_DIS_52016_CentraleTermica In Me
                item.WriteXml(writer)
            Next

        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Groups one per-service record for each of the six services and serializes them inside a
    ''' single "udc" element.
    ''' </summary>
    <Serializable()> Public Class clEN_ISO_DIS_52016_UnitaDiCalcolo
        Implements ICloneable
        Implements IXmlSerializable

        ''' <summary>
        ''' The service code passed here fixes each record's XML element name and cannot be changed
        ''' later.
        ''' </summary>
        Public Property Servizio_H As New clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio(clDati.E_SINGOLO_SERVIZIO.H)
        Public Property Servizio_W As New clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio(clDati.E_SINGOLO_SERVIZIO.W)
        Public Property Servizio_C As New clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio(clDati.E_SINGOLO_SERVIZIO.C)
        Public Property Servizio_L As New clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio(clDati.E_SINGOLO_SERVIZIO.L)
        Public Property Servizio_V As New clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio(clDati.E_SINGOLO_SERVIZIO.V)
        Public Property Servizio_T As New clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio(clDati.E_SINGOLO_SERVIZIO.T)


#Region "FUNZIONI"
        ''' <summary>
        ''' Sets every quantity to zero but keeps the same six record objects.
        ''' </summary>
        Sub Clear()
            Servizio_H.Azzera()
            Servizio_W.Azzera()
            Servizio_C.Azzera()
            Servizio_L.Azzera()
            Servizio_V.Azzera()
            Servizio_T.Azzera()
        End Sub
#End Region

#Region "CLONE"
        ''' <summary>
        ''' Copies each record separately so the clone and the original never share a record.
        ''' </summary>
        Function Clone() As Object Implements System.ICloneable.Clone

            Dim l_new As New clEN_ISO_DIS_52016_UnitaDiCalcolo
            l_new.Servizio_H = Me.Servizio_H.Clone
            l_new.Servizio_W = Me.Servizio_W.Clone
            l_new.Servizio_C = Me.Servizio_C.Clone
            l_new.Servizio_L = Me.Servizio_L.Clone
            l_new.Servizio_V = Me.Servizio_V.Clone
            l_new.Servizio_T = Me.Servizio_T.Clone
            Return l_new

        End Function
#End Region

#Region "SERIALIZZAZIONE XML"
        ''' <summary>
        ''' Calls the six child reads in the fixed order H, W, C, L, V, T. Each child reads only
        ''' when the current element name is its own. If only udcW and udcT were written, H is
        ''' skipped, W reads, C, L and V see udcT and skip, and T reads. Records of absent services
        ''' keep their current values and are not zeroed.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "udc" Then
                reader.ReadStartElement("udc")
                Servizio_H.ReadXml(reader)
                Servizio_W.ReadXml(reader)
                Servizio_C.ReadXml(reader)
                Servizio_L.ReadXml(reader)
                Servizio_V.ReadXml(reader)
                Servizio_T.ReadXml(reader)
                If reader.Name = "udc" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            Exit Sub

        End Sub

        ''' <summary>
        ''' Services with no positive quantity are left out entirely, and ReadXml tolerates that
        ''' because each child checks the element name first.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("udc")
            If Servizio_H.HaConsumo Then Servizio_H.WriteXml(writer)
            If Servizio_W.HaConsumo Then Servizio_W.WriteXml(writer)
            If Servizio_C.HaConsumo Then Servizio_C.WriteXml(writer)
            If Servizio_L.HaConsumo Then Servizio_L.WriteXml(writer)
            If Servizio_V.HaConsumo Then Servizio_V.WriteXml(writer)
            If Servizio_T.HaConsumo Then Servizio_T.WriteXml(writer)
            writer.WriteEndElement()

        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
#End Region

    End Class


    ''' <summary>
    ''' One service's quantities for the calculation unit, each serialized as an optional numbered
    ''' attribute.
    ''' </summary>
    <Serializable()> Public Class clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio
        Implements ICloneable
        Implements IXmlSerializable

        ''' <summary>
        ''' Set only by the constructor and determines StartElement; MemberwiseClone carries it over
        ''' to copies.
        ''' </summary>
        Public ReadOnly Property Servizio As clDati.E_SINGOLO_SERVIZIO
        Sub New(ByVal servizio As clDati.E_SINGOLO_SERVIZIO)
            Me.Servizio = servizio
        End Sub

        ''' <summary>
        ''' The thirteen quantities map in declaration order to attributes q1 to q13 in both ReadXml
        ''' and WriteXml.
        ''' </summary>
        Public Property Qdel_i_GAS_NATURALE As Double
        Public Property Qdel_i_GASOLIO As Double
        Public Property Qdel_i_GPL As Double
        Public Property Qdel_i_OLIO_COMBUSTIBILE As Double
        Public Property Qdel_i_BIOMASSA_SOLIDA As Double
        Public Property Qdel_i_TELERISCALDAMENTO As Double
        Public Property Qdel_i_TELERAFFRESCAMENTO As Double
        Public Property Qdel_i_CARBONE As Double
        Public Property Qdel_i_RIFIUTI_SOLIDI_URBANI As Double
        Public Property Qdel_i_BIOMASSA_LIQUIDA_GASSOSA As Double
        Public Property Qel_ScopertoDaCG As Double
        Public Property Qel_AlLordo_Phv_EsclusaGenerazione As Double
        Public Property Qel_AlLordo_Phv As Double

#Region "PROPRIETA' PRIVATE"
        ''' <summary>
        ''' Enum ToString gives the member name, so service H produces the element name "udcH".
        ''' </summary>
        Private ReadOnly Property StartElement As String
            Get
                Return "udc" & Servizio.ToString
            End Get
        End Property
#End Region

#Region "PROPRIETA' PUBBLICHE"
        ''' <summary>
        ''' True when at least one quantity is greater than zero. Zero and negative values both
        ''' count as no consumption. With every value at 0 except Qel_AlLordo_Phv at 2.5, the result
        ''' is True.
        ''' </summary>
        Public ReadOnly Property HaConsumo As Boolean
            Get
                If (Not (Qdel_i_GAS_NATURALE > 0) And Not (Qdel_i_GASOLIO > 0) And Not (Qdel_i_GPL > 0) And Not (Qdel_i_OLIO_COMBUSTIBILE > 0) And Not (Qdel_i_BIOMASSA_SOLIDA > 0) And Not (Qdel_i_TELERISCALDAMENTO > 0) And Not (Qdel_i_TELERAFFRESCAMENTO > 0) And Not (Qdel_i_CARBONE > 0) And Not (Qdel_i_RIFIUTI_SOLIDI_URBANI > 0) And Not (Qdel_i_BIOMASSA_LIQUIDA_GASSOSA > 0) And Not (Qel_ScopertoDaCG > 0) And Not (Qel_AlLordo_Phv_EsclusaGenerazione > 0) And Not (Qel_AlLordo_Phv > 0)) Then Return False
                Return True
            End Get
        End Property

#End Region

#Region "FUNZIONI"
        ''' <summary>
        ''' Resets all thirteen quantities so HaConsumo becomes False.
        ''' </summary>
        Sub Azzera()
            Qdel_i_GAS_NATURALE = 0
            Qdel_i_GASOLIO = 0
            Qdel_i_GPL = 0
            Qdel_i_OLIO_COMBUSTIBILE = 0
            Qdel_i_BIOMASSA_SOLIDA = 0
            Qdel_i_TELERISCALDAMENTO = 0
            Qdel_i_TELERAFFRESCAMENTO = 0
            Qdel_i_CARBONE = 0
            Qdel_i_RIFIUTI_SOLIDI_URBANI = 0
            Qdel_i_BIOMASSA_LIQUIDA_GASSOSA = 0
            Qel_ScopertoDaCG = 0
            Qel_AlLordo_Phv_EsclusaGenerazione = 0
            Qel_AlLordo_Phv = 0
        End Sub

#End Region

#Region "CLONE"
        ''' <summary>
        ''' A shallow copy is enough because every field is a Double or an enum value, so the copy
        ''' shares no state with the original.
        ''' </summary>
        Function Clone() As Object Implements System.ICloneable.Clone

            'Crea e restituisce l'oggetto cloned
            Dim nova As clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio = DirectCast(Me.MemberwiseClone(), clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio)

            Return nova

        End Function
#End Region

#Region "SERIALIZZAZIONE XML"
        ''' <summary>
        ''' Every attribute is optional: one that is missing leaves its property at the current
        ''' value instead of resetting it to zero.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = StartElement Then
                If reader.MoveToAttribute("q1") Then
                    Qdel_i_GAS_NATURALE = Val(reader.GetAttribute("q1"))
                End If
                If reader.MoveToAttribute("q2") Then
                    Qdel_i_GASOLIO = Val(reader.GetAttribute("q2"))
                End If
                If reader.MoveToAttribute("q3") Then
                    Qdel_i_GPL = Val(reader.GetAttribute("q3"))
                End If
                If reader.MoveToAttribute("q4") Then
                    Qdel_i_OLIO_COMBUSTIBILE = Val(reader.GetAttribute("q4"))
                End If
                If reader.MoveToAttribute("q5") Then
                    Qdel_i_BIOMASSA_SOLIDA = Val(reader.GetAttribute("q5"))
                End If
                If reader.MoveToAttribute("q6") Then
                    Qdel_i_TELERISCALDAMENTO = Val(reader.GetAttribute("q6"))
                End If
                If reader.MoveToAttribute("q7") Then
                    Qdel_i_TELERAFFRESCAMENTO = Val(reader.GetAttribute("q7"))
                End If
                If reader.MoveToAttribute("q8") Then
                    Qdel_i_CARBONE = Val(reader.GetAttribute("q8"))
                End If
                If reader.MoveToAttribute("q9") Then
                    Qdel_i_RIFIUTI_SOLIDI_URBANI = Val(reader.GetAttribute("q9"))
                End If
                If reader.MoveToAttribute("q10") Then
                    Qdel_i_BIOMASSA_LIQUIDA_GASSOSA = Val(reader.GetAttribute("q10"))
                End If
                If reader.MoveToAttribute("q11") Then
                    Qel_ScopertoDaCG = Val(reader.GetAttribute("q11"))
                End If
                If reader.MoveToAttribute("q12") Then
                    Qel_AlLordo_Phv_EsclusaGenerazione = Val(reader.GetAttribute("q12"))
                End If

                If reader.MoveToAttribute("q13") Then
                    Qel_AlLordo_Phv = Val(reader.GetAttribute("q13"))
                End If

                ' ReadStartElement first calls MoveToContent, which moves the reader from the last
                ' attribute visited back to its element, so calling it after the MoveToAttribute
                ' calls works.
                reader.ReadStartElement(StartElement)

                ' Elements written by WriteXml have no child content, so they are empty elements
                ' that ReadStartElement already consumed; this line matters only when an explicit
                ' end tag is present.
                If reader.Name = StartElement AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()

            End If

            Exit Sub

        End Sub

        ''' <summary>
        ''' Str always uses a period as the decimal separator, and Val reads it the same way, so
        ''' values survive a round trip under any culture setting.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement(StartElement)

            ' Str puts a leading space before positive numbers, which Trim removes: Str(12.5)
            ' gives " 12.5" and the attribute is written as "12.5". Only values above zero are
            ' written.
            If Qdel_i_GAS_NATURALE > 0 Then writer.WriteAttributeString("q1", Str(Qdel_i_GAS_NATURALE).Trim)
            If Qdel_i_GASOLIO > 0 Then writer.WriteAttributeString("q2", Str(Qdel_i_GASOLIO).Trim)
            If Qdel_i_GPL > 0 Then writer.WriteAttributeString("q3", Str(Qdel_i_GPL).Trim)
            If Qdel_i_OLIO_COMBUSTIBILE > 0 Then writer.WriteAttributeString("q4", Str(Qdel_i_OLIO_COMBUSTIBILE).Trim)
            If Qdel_i_BIOMASSA_SOLIDA > 0 Then writer.WriteAttributeString("q5", Str(Qdel_i_BIOMASSA_SOLIDA).Trim)
            If Qdel_i_TELERISCALDAMENTO > 0 Then writer.WriteAttributeString("q6", Str(Qdel_i_TELERISCALDAMENTO).Trim)
            If Qdel_i_TELERAFFRESCAMENTO > 0 Then writer.WriteAttributeString("q7", Str(Qdel_i_TELERAFFRESCAMENTO).Trim)
            If Qdel_i_CARBONE > 0 Then writer.WriteAttributeString("q8", Str(Qdel_i_CARBONE).Trim)
            If Qdel_i_RIFIUTI_SOLIDI_URBANI > 0 Then writer.WriteAttributeString("q9", Str(Qdel_i_RIFIUTI_SOLIDI_URBANI).Trim)
            If Qdel_i_BIOMASSA_LIQUIDA_GASSOSA > 0 Then writer.WriteAttributeString("q10", Str(Qdel_i_BIOMASSA_LIQUIDA_GASSOSA).Trim)
            If Qel_ScopertoDaCG > 0 Then writer.WriteAttributeString("q11", Str(Qel_ScopertoDaCG).Trim)
            If Qel_AlLordo_Phv_EsclusaGenerazione > 0 Then writer.WriteAttributeString("q12", Str(Qel_AlLordo_Phv_EsclusaGenerazione).Trim)
            If Qel_AlLordo_Phv > 0 Then writer.WriteAttributeString("q13", Str(Qel_AlLordo_Phv).Trim)

            writer.WriteEndElement()
        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
