' Holds calculated monthly results, indexed 0 to 11, for each energy service and each electrical
' system, with methods to reset them, total them and copy them to and from XML. Each class has two
' XML layouts. The XmlElement and XmlAttribute names (o1, o2, …) apply when the class goes through
' XmlSerializer. ReadXml and WriteXml instead use a wrapper element named after the class, with
' one child per nonzero value named after the field plus the month index. ReadXml expects the
' reader to sit on that wrapper and the children to come in the order WriteXml writes them.
Namespace Edificio
    ''' <summary>
    ''' Informazioni calcolate per ogni servizio energetico installato nell'edificio...
    ''' </summary>
    <Serializable()>
    <System.Xml.Serialization.XmlRoot("UPh_Out")>
    Public Class clUI_OUTPUT_Phv_PerServizio
        ''' <summary>
        ''' Each array is declared with upper bound 11, so it holds 12 monthly values. The short
        ''' names o1 to o15 are used only by XmlSerializer; ReadXml and WriteXml use the full field
        ''' names.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("o1")>
        Public Qel_AlLordo_Phv_EsclusaGenerazione(11) As Double
        <System.Xml.Serialization.XmlElement("o2")>
        Public Qel_AlLordo_Phv_SoloElettrico(11) As Double
        <System.Xml.Serialization.XmlElement("o3")>
        Public Qel_AlLordo_Phv(11) As Double
        <System.Xml.Serialization.XmlElement("o4")>
        Public Qel_Phv_out(11) As Double
        <System.Xml.Serialization.XmlElement("o5")>
        Public Qel_Eol_out(11) As Double
        <System.Xml.Serialization.XmlElement("o6")>
        Public Qel_ScopertoDaPhv(11) As Double
        <System.Xml.Serialization.XmlElement("o7")>
        Public Qel_CopertoDaPhv(11) As Double
        <System.Xml.Serialization.XmlElement("o8")>
        Public Qel_CopertoDaPhv_OSEl_Primario_nren(11) As Double
        <System.Xml.Serialization.XmlElement("o9")>
        Public Qel_CopertoDaPhv_OSEl_Primario_ren(11) As Double
        <System.Xml.Serialization.XmlElement("o10")>
        Public Qel_CopertoDaPhv_OSSol_Primario_nren(11) As Double
        <System.Xml.Serialization.XmlElement("o11")>
        Public Qel_CopertoDaPhv_OSSol_Primario_ren(11) As Double
        <System.Xml.Serialization.XmlElement("o12")>
        Public Qel_EccedenzaDaPhv(11) As Double
        <System.Xml.Serialization.XmlElement("o13")>
        Public Qel_EccedenzaDaPhv_Primario_nren(11) As Double
        <System.Xml.Serialization.XmlElement("o14")>
        Public Qel_EccedenzaDaPhv_Primario_ren(11) As Double
        <System.Xml.Serialization.XmlElement("o15")>
        Public Qel_AlNetto_Phv(11) As Double
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Sets all fifteen monthly arrays to zero. Each clear assumes at least 12 elements. If an
        ''' array is Nothing or shorter, that clear raises an error, On Error Resume Next skips it,
        ''' and the remaining arrays are still cleared.
        ''' </summary>
        Public Sub Azzero()
            On Error Resume Next
            Array.Clear(Qel_AlLordo_Phv_EsclusaGenerazione, 0, 12)
            Array.Clear(Qel_AlLordo_Phv_SoloElettrico, 0, 12)
            Array.Clear(Qel_AlLordo_Phv, 0, 12)
            Array.Clear(Qel_Phv_out, 0, 12)
            Array.Clear(Qel_Eol_out, 0, 12)
            Array.Clear(Qel_CopertoDaPhv, 0, 12)
            Array.Clear(Qel_ScopertoDaPhv, 0, 12)
            Array.Clear(Qel_CopertoDaPhv_OSEl_Primario_nren, 0, 12)
            Array.Clear(Qel_CopertoDaPhv_OSEl_Primario_ren, 0, 12)
            Array.Clear(Qel_CopertoDaPhv_OSSol_Primario_nren, 0, 12)
            Array.Clear(Qel_CopertoDaPhv_OSSol_Primario_ren, 0, 12)
            Array.Clear(Qel_EccedenzaDaPhv, 0, 12)
            Array.Clear(Qel_EccedenzaDaPhv_Primario_nren, 0, 12)
            Array.Clear(Qel_EccedenzaDaPhv_Primario_ren, 0, 12)
            Array.Clear(Qel_AlNetto_Phv, 0, 12)
        End Sub
        ''' <summary>
        ''' Sums the twelve monthly values of Qel_AlLordo_Phv. For example, 10 in every month gives
        ''' 120. There is no error handler here, so a Nothing array makes the getter throw.
        ''' </summary>
        Public ReadOnly Property Qel_AlLordo_Phv_Stagionale() As Double
            Get
                Dim S As Double = 0.0#
                For mese As Integer = 0 To 11
                    S += Qel_AlLordo_Phv(mese)
                Next
                Return S
            End Get
        End Property
        ''' <summary>
        ''' Season total of Qel_EccedenzaDaPhv, summed over all twelve months in the same way as
        ''' Qel_AlLordo_Phv_Stagionale.
        ''' </summary>
        Public ReadOnly Property Qel_EccedenzaDaPhv_Stagionale() As Double
            Get
                Dim S As Double = 0.0#
                For mese As Integer = 0 To 11
                    S += Qel_EccedenzaDaPhv(mese)
                Next
                Return S
            End Get
        End Property
        ''' <summary>
        ''' Season total of Qel_Phv_out over months 0 to 11.
        ''' </summary>
        Public ReadOnly Property Qel_Phv_out_Stagionale() As Double
            Get
                Dim S As Double = 0
                For mese As Integer = 0 To 11
                    S += Qel_Phv_out(mese)
                Next
                Return S
            End Get
        End Property
        ''' <summary>
        ''' Season total of Qel_Eol_out over months 0 to 11.
        ''' </summary>
        Public ReadOnly Property Qel_Eol_out_Stagionale() As Double
            Get
                Dim S As Double = 0
                For mese As Integer = 0 To 11
                    S += Qel_Eol_out(mese)
                Next
                Return S
            End Get
        End Property
        ''' <summary>
        ''' Does nothing, and does not advance the reader, unless the current node is named
        ''' clUI_OUTPUT_Phv_PerServizio. Months missing from the XML keep whatever the arrays
        ''' already held. WriteXml omits zeros, so reading into a new or Azzero-reset instance is
        ''' what restores those omitted values as zero.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            If reader.Name = "clUI_OUTPUT_Phv_PerServizio" Then
                reader.ReadStartElement("clUI_OUTPUT_Phv_PerServizio")
                ' Within each month, the checks run in the same field order that WriteXml uses.
                ' Each successful read advances the reader, so the next check sees the following
                ' element. An element out of that order is not matched and stays unread.
                For i As Integer = 0 To 11
                    ' Names are compared exactly, so "Qel_AlLordo_Phv3" never matches the longer
                    ' "Qel_AlLordo_Phv_SoloElettrico3". Val parses with a dot decimal and skips
                    ' the leading space that Str$ writes, so " 12.5" reads back as 12.5.
                    If reader.Name = "Qel_AlLordo_Phv_EsclusaGenerazione" & Trim$(CStr(i)) Then Qel_AlLordo_Phv_EsclusaGenerazione(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qel_AlLordo_Phv_SoloElettrico" & Trim$(CStr(i)) Then Qel_AlLordo_Phv_SoloElettrico(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qel_AlLordo_Phv" & Trim$(CStr(i)) Then Qel_AlLordo_Phv(i) = Val(reader.ReadElementString(reader.Name))

                    If reader.Name = "Qel_Phv_out" & Trim$(CStr(i)) Then Qel_Phv_out(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qel_Eol_out" & Trim$(CStr(i)) Then Qel_Eol_out(i) = Val(reader.ReadElementString(reader.Name))

                    If reader.Name = "Qel_ScopertoDaPhv" & Trim$(CStr(i)) Then Qel_ScopertoDaPhv(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qel_CopertoDaPhv" & Trim$(CStr(i)) Then Qel_CopertoDaPhv(i) = Val(reader.ReadElementString(reader.Name))

                    If reader.Name = "Qel_CopertoDaPhv_OSEl_Primario_nren" & Trim$(CStr(i)) Then Qel_CopertoDaPhv_OSEl_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qel_CopertoDaPhv_OSEl_Primario_ren" & Trim$(CStr(i)) Then Qel_CopertoDaPhv_OSEl_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))

                    If reader.Name = "Qel_CopertoDaPhv_OSSol_Primario_nren" & Trim$(CStr(i)) Then Qel_CopertoDaPhv_OSSol_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qel_CopertoDaPhv_OSSol_Primario_ren" & Trim$(CStr(i)) Then Qel_CopertoDaPhv_OSSol_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))

                    If reader.Name = "Qel_EccedenzaDaPhv" & Trim$(CStr(i)) Then Qel_EccedenzaDaPhv(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qel_EccedenzaDaPhv_Primario_nren" & Trim$(CStr(i)) Then Qel_EccedenzaDaPhv_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qel_EccedenzaDaPhv_Primario_ren" & Trim$(CStr(i)) Then Qel_EccedenzaDaPhv_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qel_AlNetto_Phv" & Trim$(CStr(i)) Then Qel_AlNetto_Phv(i) = Val(reader.ReadElementString(reader.Name))

                Next
                ' The closing tag is consumed only when the reader has reached it. If some child
                ' was left unread, the reader stays inside the wrapper element.
                If reader.Name = "clUI_OUTPUT_Phv_PerServizio" And reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub
        ''' <summary>
        ''' Writes a wrapper element, then, for each month, the fifteen fields in a fixed order,
        ''' leaving out zero values. An all-zero instance therefore produces an empty wrapper. Str$
        ''' always writes a dot decimal separator and a leading space for non-negative numbers,
        ''' whatever the current culture.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clUI_OUTPUT_Phv_PerServizio")

            ' The loop runs over months first and fields second, so elements are grouped by month:
            ' all of month 0 (for example Qel_Phv_out0, Qel_Eol_out0), then month 1, up to month
            ' 11. ReadXml depends on exactly this grouping.
            For i As Integer = 0 To 11
                If Qel_AlLordo_Phv_EsclusaGenerazione(i) <> 0 Then writer.WriteElementString("Qel_AlLordo_Phv_EsclusaGenerazione" & i.ToString, Str$(Qel_AlLordo_Phv_EsclusaGenerazione(i)))
                If Qel_AlLordo_Phv_SoloElettrico(i) <> 0 Then writer.WriteElementString("Qel_AlLordo_Phv_SoloElettrico" & i.ToString, Str$(Qel_AlLordo_Phv_SoloElettrico(i)))
                If Qel_AlLordo_Phv(i) <> 0 Then writer.WriteElementString("Qel_AlLordo_Phv" & i.ToString, Str$(Qel_AlLordo_Phv(i)))

                If Qel_Phv_out(i) <> 0 Then writer.WriteElementString("Qel_Phv_out" & i.ToString, Str$(Qel_Phv_out(i)))
                If Qel_Eol_out(i) <> 0 Then writer.WriteElementString("Qel_Eol_out" & i.ToString, Str$(Qel_Eol_out(i)))

                If Qel_ScopertoDaPhv(i) <> 0 Then writer.WriteElementString("Qel_ScopertoDaPhv" & i.ToString, Str$(Qel_ScopertoDaPhv(i)))
                If Qel_CopertoDaPhv(i) <> 0 Then writer.WriteElementString("Qel_CopertoDaPhv" & i.ToString, Str$(Qel_CopertoDaPhv(i)))

                If Qel_CopertoDaPhv_OSEl_Primario_nren(i) <> 0 Then writer.WriteElementString("Qel_CopertoDaPhv_OSEl_Primario_nren" & i.ToString, Str$(Qel_CopertoDaPhv_OSEl_Primario_nren(i)))
                If Qel_CopertoDaPhv_OSEl_Primario_ren(i) <> 0 Then writer.WriteElementString("Qel_CopertoDaPhv_OSEl_Primario_ren" & i.ToString, Str$(Qel_CopertoDaPhv_OSEl_Primario_ren(i)))

                If Qel_CopertoDaPhv_OSSol_Primario_nren(i) <> 0 Then writer.WriteElementString("Qel_CopertoDaPhv_OSSol_Primario_nren" & i.ToString, Str$(Qel_CopertoDaPhv_OSSol_Primario_nren(i)))
                If Qel_CopertoDaPhv_OSSol_Primario_ren(i) <> 0 Then writer.WriteElementString("Qel_CopertoDaPhv_OSSol_Primario_ren" & i.ToString, Str$(Qel_CopertoDaPhv_OSSol_Primario_ren(i)))

                If Qel_EccedenzaDaPhv(i) <> 0 Then writer.WriteElementString("Qel_EccedenzaDaPhv" & i.ToString, Str$(Qel_EccedenzaDaPhv(i)))
                If Qel_EccedenzaDaPhv_Primario_nren(i) <> 0 Then writer.WriteElementString("Qel_EccedenzaDaPhv_Primario_nren" & i.ToString, Str$(Qel_EccedenzaDaPhv_Primario_nren(i)))
                If Qel_EccedenzaDaPhv_Primario_ren(i) <> 0 Then writer.WriteElementString("Qel_EccedenzaDaPhv_Primario_ren" & i.ToString, Str$(Qel_EccedenzaDaPhv_Primario_ren(i)))

                If Qel_AlNetto_Phv(i) <> 0 Then writer.WriteElementString("Qel_AlNetto_Phv" & i.ToString, Str$(Qel_AlNetto_Phv(i)))
            Next

            writer.WriteEndElement()
        End Sub
    End Class

    ''' <summary>
    ''' Informazioni calcolate per ogni servizio energetico installato nell'edificio...
    ''' </summary>
    <Serializable()>
    <System.Xml.Serialization.XmlRoot("USI_Out")>
    Public Class clUI_OUTPUT_PerOgni_SI_2013
        ''' <summary>
        ''' Under XmlSerializer, the identifier and name are written as attributes o1 and o2. Both
        ''' default to an empty string rather than Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute("o1")>
        Public Property GUID_SI As String = String.Empty
        <System.Xml.Serialization.XmlAttribute("o2")>
        Public Property Nome_SI As String = String.Empty
        ''' <summary>
        ''' Twelve monthly values, indexes 0 to 11, written as o3 elements by XmlSerializer.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("o3")>
        Public percentuale_el(11) As Double

        ''' <summary>
        ''' The parameterless constructor, which XmlSerializer requires, passes empty strings to the
        ''' two-argument constructor.
        ''' </summary>
        Public Sub New()
            MyClass.New(String.Empty, String.Empty)
        End Sub
        Public Sub New(ByVal _GUID_SI As String, ByVal _Nome_SI As String)
            On Error Resume Next
            Me.GUID_SI = _GUID_SI
            Me.Nome_SI = _Nome_SI
        End Sub
        ''' <summary>
        ''' Clears only the monthly percentages. GUID_SI and Nome_SI are kept.
        ''' </summary>
        Public Sub Azzero()
            On Error Resume Next
            Array.Clear(percentuale_el, 0, 12)
        End Sub

        ''' <summary>
        ''' Acts only when the reader is on a clUI_OUTPUT_PerOgni_SI_2013 element. GUID_SI and
        ''' Nome_SI are read only if they appear first and in that order. After them come the
        ''' percentage elements for the months that WriteXml did not skip.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            If reader.Name = "clUI_OUTPUT_PerOgni_SI_2013" Then
                reader.ReadStartElement("clUI_OUTPUT_PerOgni_SI_2013")
                If reader.Name = "GUID_SI" Then Me.GUID_SI = reader.ReadElementString("GUID_SI")
                If reader.Name = "Nome_SI" Then Me.Nome_SI = reader.ReadElementString("Nome_SI")
                For mese As Integer = 0 To 11
                    If reader.Name = "percentuale_el" & Trim$(CStr(mese)) Then percentuale_el(mese) = Val(reader.ReadElementString(reader.Name))
                Next
                ' Unlike the service class, the end tag is read without checking the node. If a
                ' child is still unread, the call raises an error that On Error Resume Next
                ' ignores, and the reader stays where it was.
                reader.ReadEndElement()
            End If
        End Sub
        ''' <summary>
        ''' GUID_SI and Nome_SI are always written, even when empty. ReadXml's name checks therefore
        ''' find them ahead of the monthly elements.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clUI_OUTPUT_PerOgni_SI_2013")
            writer.WriteElementString("GUID_SI", Me.GUID_SI)
            writer.WriteElementString("Nome_SI", Me.Nome_SI)
            For mese As Integer = 0 To 11
                ' Zero percentages are left out. For example, if only month 4 is nonzero, the
                ' output holds a single "percentuale_el4" element, and the other eleven months
                ' come back as zero only when read into a new or reset instance.
                If percentuale_el(mese) <> 0 Then writer.WriteElementString("percentuale_el" & mese.ToString, Str$(percentuale_el(mese)))
            Next
            writer.WriteEndElement()
        End Sub
    End Class
End Namespace
