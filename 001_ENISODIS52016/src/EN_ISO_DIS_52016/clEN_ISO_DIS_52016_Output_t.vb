' Holds the results of one calculation time step and copies or persists them as a whole. Clone
' makes a deep copy by binary-serializing the object, nested Output_Impianto included, and reading
' it back. The XML form is one "o" element whose attributes carry the scalar values under short
' keys, with Output_Impianto's own XML nested inside. WriteXml and ReadXml must keep the same
' attribute keys and the same child order so that a written step reads back.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml
Imports System.Xml.Serialization
Namespace EN_ISO_DIS_52016
<Serializable()> Public Class clEN_ISO_DIS_52016_Output_t
    Implements ICloneable
    Implements IXmlSerializable
    ''' <summary>
    ''' The five time-index values are written as attributes t, m, w, d and h, and read back without
    ''' Val.
    ''' </summary>
    Public Property t As Double
    Public Property month As Integer
    Public Property week As Integer
    Public Property day_week As Integer
    Public Property hours_week As Integer

    Public Property Hve As Double
    Public Property Fiint_zi As Double
    Public Property FiHC_nd As Double
    Public Property tetaint_op As Double
    Public Property tetaint_a As Double
    Public Property tetaint_rm As Double
    Public Property psat_min As Double
    Public Property xset_min As Double
    Public Property xset_max As Double
    Public Property xsup_min_req As Double
    Public Property xsup_max_req As Double

    Public Property xe_air As Double
    Public Property xsup_central As Double
    Public Property xint_central As Double
    Public Property xint_local_untreated As Double
    Public Property xint_local As Double
    Public Property FiHUM_nd As Double
    Public Property FiDHU_nd As Double
    Public Property UnderHeating As Double
    Public Property OverHeating As Double
    ''' <summary>
    ''' _delta_teta_sky and ACS are carried by Clone but are neither written nor read by the XML
    ''' methods, so after an XML round trip they keep their default values.
    ''' </summary>
    Public Property _delta_teta_sky As Double
    Public Property ACS As Single
    ''' <summary>
    ''' Created along with the object, so ReadXml can read into it straight away.
    ''' </summary>
    Public Property Output_Impianto As New clEN_ISO_DIS_52016_Impianto

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim stream As New MemoryStream
        Dim formatter As New BinaryFormatter
        formatter.Serialize(stream, Me)
        ' The stream must be rewound to the start, or Deserialize would begin reading at the end
        ' of the data just written.
        stream.Seek(0, SeekOrigin.Begin)
        Dim obj As clEN_ISO_DIS_52016_Output_t
        obj = formatter.Deserialize(stream)
        stream.Close()
        Return obj
    End Function

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' If any single conversion fails, execution goes on to the next line and that property
        ' keeps its previous value.
        On Error Resume Next

        ' Does nothing unless the reader is positioned on an "o" element, and in that case it does
        ' not advance the reader.
        If reader.Name = "o" Then
            t = reader.GetAttribute("t")
            month = reader.GetAttribute("m")
            week = reader.GetAttribute("w")
            day_week = reader.GetAttribute("d")
            hours_week = reader.GetAttribute("h")

            ' Val parses with "." as the decimal separator whatever the current culture, matching
            ' the Str output written by WriteXml.
            Hve = Val(reader.GetAttribute("hv"))
            Fiint_zi = Val(reader.GetAttribute("f"))
            FiHC_nd = Val(reader.GetAttribute("f1"))
            tetaint_op = Val(reader.GetAttribute("t1"))
            tetaint_a = Val(reader.GetAttribute("t2"))
            tetaint_rm = Val(reader.GetAttribute("t3"))
            psat_min = Val(reader.GetAttribute("p1"))

            xset_min = Val(reader.GetAttribute("x1"))
            xset_max = Val(reader.GetAttribute("x2"))
            xsup_min_req = Val(reader.GetAttribute("x3"))
            xsup_max_req = Val(reader.GetAttribute("x4"))

            xe_air = Val(reader.GetAttribute("x5"))
            xsup_central = Val(reader.GetAttribute("x6"))
            xint_central = Val(reader.GetAttribute("x7"))
            xint_local_untreated = Val(reader.GetAttribute("x8"))
            xint_local = Val(reader.GetAttribute("x9"))
            FiHUM_nd = Val(reader.GetAttribute("f2"))
            FiDHU_nd = Val(reader.GetAttribute("f3"))
            UnderHeating = Val(reader.GetAttribute("uh"))
            OverHeating = Val(reader.GetAttribute("oh"))

            ' All attributes have to be read before this call, because it moves the reader past
            ' the start tag and onto the nested content.
            reader.ReadStartElement("o")
            Output_Impianto.ReadXml(reader)
            ' The closing tag is consumed only if the nested reader has left the reader exactly on
            ' </o>.
            If reader.Name = "o" And reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("o")
        writer.WriteAttributeString("t", t)
        writer.WriteAttributeString("m", month)
        writer.WriteAttributeString("w", week)
        writer.WriteAttributeString("d", day_week)
        writer.WriteAttributeString("h", hours_week)

        ' Str always uses "." for decimals and puts a leading space before non-negative numbers;
        ' Trim removes that space, so 21.5 is written as "21.5" rather than " 21.5".
        writer.WriteAttributeString("hv", Str(Hve).Trim)
        writer.WriteAttributeString("f", Str(Fiint_zi).Trim)
        writer.WriteAttributeString("f1", Str(FiHC_nd).Trim)
        writer.WriteAttributeString("t1", Str(tetaint_op).Trim)
        writer.WriteAttributeString("t2", Str(tetaint_a).Trim)
        writer.WriteAttributeString("t3", Str(tetaint_rm).Trim)
        writer.WriteAttributeString("p1", Str(psat_min).Trim)

        writer.WriteAttributeString("x1", Str(xset_min).Trim)
        writer.WriteAttributeString("x2", Str(xset_max).Trim)
        writer.WriteAttributeString("x3", Str(xsup_min_req).Trim)
        writer.WriteAttributeString("x4", Str(xsup_max_req).Trim)

        writer.WriteAttributeString("x5", Str(xe_air).Trim)
        writer.WriteAttributeString("x6", Str(xsup_central).Trim)
        writer.WriteAttributeString("x7", Str(xint_central).Trim)
        writer.WriteAttributeString("x8", Str(xint_local_untreated).Trim)
        writer.WriteAttributeString("x9", Str(xint_local).Trim)
        writer.WriteAttributeString("f2", Str(FiHUM_nd).Trim)
        writer.WriteAttributeString("f3", Str(FiDHU_nd).Trim)
        writer.WriteAttributeString("uh", Str(UnderHeating).Trim)
        writer.WriteAttributeString("oh", Str(OverHeating).Trim)
        ' Written inside "o" after all attributes, the same order in which ReadXml expects it.
        Output_Impianto.WriteXml(writer)
        writer.WriteEndElement()
    End Sub

End Class
End Namespace
