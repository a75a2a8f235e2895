' Two containers hold summer heat-load results: one for intermediate irradiation quantities, one
' for the resulting flows. Both store tables indexed by day 0–30 and hour 0–23 and implement
' IXmlSerializable, so each can write itself to XML and read itself back. Each WriteXml emits its
' values in a fixed order, and the matching ReadXml walks that same order by position, so the two
' methods must change together. Numbers pass through Str and Val, which always use "." as the
' decimal separator whatever the current culture. Both directions run under On Error Resume Next,
' so a failing statement is skipped and no exception reaches the caller.
Imports System.Xml

''' <summary>classe che contiene gli output delle variabili intermedie del calcolo degli apporti termici della norma EN 15255/2004   
''' </summary>
Public Class clCalcolo_CarichiEstivi_OUTPUT_Irr
    Implements System.Xml.Serialization.IXmlSerializable
    ''' <summary>
    ''' Per-day values, one slot for each index 0 to 30. They are serialized by position, with no
    ''' day index written.
    ''' </summary>
    Public OmegaTerra(30) As Double
    Public Delta(30) As Double
    Public G_zero(30) As Double
    Public E_t(30) As Double

    ''' <summary>
    ''' Per-day, per-hour tables of 31 x 24 = 744 cells each. With the 4 daily arrays and these 26
    ''' hourly arrays, WriteXml emits 31 x (4 + 24 x 26) = 19468 value elements.
    ''' </summary>
    Public Tsa(30, 23) As Double
    Public Omega(30, 23) As Double
    Public Senalfa(30, 23) As Double
    Public Alfa(30, 23) As Double
    Public TetaZeta(30, 23) As Double
    Public M(30, 23) As Double
    Public AlfaMax(30, 23) As Double
    Public SenGammas(30, 23) As Double
    Public GammaPrimos(30, 23) As Double
    Public CosOmegaer(30, 23) As Double
    Public Omegaer(30, 23) As Double
    Public C1(30, 23) As Double
    Public C2(30, 23) As Double
    Public C3(30, 23) As Double
    Public Gammas(30, 23) As Double
    Public DeltaOmbre(30, 23) As Double
    Public Iho(30, 23) As Double
    Public Kt(30, 23) As Double
    Public Ihd_su_Ih(30, 23) As Double
    Public Ihd(30, 23) As Double
    Public Ihb(30, 23) As Double
    Public Luminosita(30, 23) As Double
    Public Epsilon(30, 23) As Double
    Public f1(30, 23) As Double
    Public f2(30, 23) As Double
    Public b(30, 23) As Double

    ''' <summary>
    ''' String-keyed results. Each dictionary is serialized as its own element holding alternating k
    ''' and v children, in the dictionary's enumeration order.
    ''' </summary>
    Public dictionary_IiMax_Assoluta_BetaGamma_Longitudine40 As New Dictionary(Of String, Double)
    Public dictionary_IiMax_Assoluta_BetaGamma_LongitudineComune As New Dictionary(Of String, Double)
    Public dictionary_IrrDIRETTA_Giorno_BetaGamma_LongitudineComune As New Dictionary(Of String, Double)
    Public dictionary_IrrDIFFUSA_Giorno_BetaGamma_LongitudineComune As New Dictionary(Of String, Double)

    ''' <summary>
    ''' Rebuilds the arrays and dictionaries from the layout produced by WriteXml. The reader must
    ''' already be positioned on the OUTPUT_Irr element, and it is left after that element's end
    ''' tag.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' Any exception, whether from malformed XML or a duplicate key, skips only the statement
        ' that raised it, so reading continues with whatever node the reader is on.
        On Error Resume Next

        ' If the current node is not OUTPUT_Irr, nothing is consumed and every field keeps its
        ' present value.
        If reader.Name = "OUTPUT_Irr" Then 'nome della scheda
            reader.ReadStartElement("OUTPUT_Irr")

            Dim k As String = ""
            Dim value As Double
            For g = 0 To 30
                ' A value is read only when the current element has the expected name, so a
                ' missing element leaves that slot unchanged. Because values are matched by
                ' position, elements must arrive in the same order WriteXml writes them. Val skips
                ' the leading space that Str adds and returns 0 for text that is not numeric.
                If reader.Name = "OmegaTerra" Then OmegaTerra(g) = Val(reader.ReadElementString("OmegaTerra"))
                If reader.Name = "Delta" Then Delta(g) = Val(reader.ReadElementString("Delta"))
                If reader.Name = "G_zero" Then G_zero(g) = Val(reader.ReadElementString("G_zero"))
                If reader.Name = "E_t" Then E_t(g) = Val(reader.ReadElementString("E_t"))

                ' Within each day, the 24 hourly groups follow the day's four values, with each
                ' group's 26 elements in the writer's order.
                For h = 0 To 23
                    If reader.Name = "Tsa" Then Tsa(g, h) = Val(reader.ReadElementString("Tsa"))
                    If reader.Name = "Omega" Then Omega(g, h) = Val(reader.ReadElementString("Omega"))
                    If reader.Name = "Senalfa" Then Senalfa(g, h) = Val(reader.ReadElementString("Senalfa"))
                    If reader.Name = "Alfa" Then Alfa(g, h) = Val(reader.ReadElementString("Alfa"))
                    If reader.Name = "TetaZeta" Then TetaZeta(g, h) = Val(reader.ReadElementString("TetaZeta"))
                    If reader.Name = "M" Then M(g, h) = Val(reader.ReadElementString("M"))
                    If reader.Name = "AlfaMax" Then AlfaMax(g, h) = Val(reader.ReadElementString("AlfaMax"))
                    If reader.Name = "SenGammas" Then SenGammas(g, h) = Val(reader.ReadElementString("SenGammas"))
                    If reader.Name = "GammaPrimos" Then GammaPrimos(g, h) = Val(reader.ReadElementString("GammaPrimos"))
                    If reader.Name = "CosOmegaer" Then CosOmegaer(g, h) = Val(reader.ReadElementString("CosOmegaer"))
                    If reader.Name = "Omegaer" Then Omegaer(g, h) = Val(reader.ReadElementString("Omegaer"))
                    If reader.Name = "C1" Then C1(g, h) = Val(reader.ReadElementString("C1"))
                    If reader.Name = "C2" Then C2(g, h) = Val(reader.ReadElementString("C2"))
                    If reader.Name = "C3" Then C3(g, h) = Val(reader.ReadElementString("C3"))
                    If reader.Name = "Gammas" Then Gammas(g, h) = Val(reader.ReadElementString("Gammas"))
                    If reader.Name = "DeltaOmbre" Then DeltaOmbre(g, h) = Val(reader.ReadElementString("DeltaOmbre"))
                    If reader.Name = "Iho" Then Iho(g, h) = Val(reader.ReadElementString("Iho"))
                    If reader.Name = "Kt" Then Kt(g, h) = Val(reader.ReadElementString("Kt"))
                    If reader.Name = "Ihd_su_Ih" Then Ihd_su_Ih(g, h) = Val(reader.ReadElementString("Ihd_su_Ih"))
                    If reader.Name = "Ihd" Then Ihd(g, h) = Val(reader.ReadElementString("Ihd"))
                    If reader.Name = "Ihb" Then Ihb(g, h) = Val(reader.ReadElementString("Ihb"))
                    If reader.Name = "Luminosita" Then Luminosita(g, h) = Val(reader.ReadElementString("Luminosita"))
                    If reader.Name = "Epsilon" Then Epsilon(g, h) = Val(reader.ReadElementString("Epsilon"))
                    If reader.Name = "f1" Then f1(g, h) = Val(reader.ReadElementString("f1"))
                    If reader.Name = "f2" Then f2(g, h) = Val(reader.ReadElementString("f2"))
                    If reader.Name = "b" Then b(g, h) = Val(reader.ReadElementString("b"))
                Next
            Next

            k = ""
            ' Each dictionary is replaced with an empty one before its element is checked, so an
            ' absent element yields an empty dictionary and no entries from an earlier load
            ' remain.
            dictionary_IiMax_Assoluta_BetaGamma_Longitudine40 = New Dictionary(Of String, Double)
            If reader.Name = "dictionary_IiMax_Assoluta_BetaGamma_Longitudine40" Then
                reader.ReadStartElement("dictionary_IiMax_Assoluta_BetaGamma_Longitudine40")
                ' Entries are read while the next element is k, and each k is assumed to be
                ' followed by its v.
                Do While reader.Name = "k"
                    k = reader.ReadElementString("k")
                    value = Val(reader.ReadElementString("v"))
                    ' Add throws on a duplicate key; with On Error Resume Next, that entry is
                    ' skipped and the first value for the key is kept.
                    dictionary_IiMax_Assoluta_BetaGamma_Longitudine40.Add(k, value)
                Loop
                ' Consumes the closing tag of this dictionary element.
                reader.ReadEndElement()
            End If


            dictionary_IiMax_Assoluta_BetaGamma_LongitudineComune = New Dictionary(Of String, Double)
            If reader.Name = "dictionary_IiMax_Assoluta_BetaGamma_LongitudineComune" Then
                reader.ReadStartElement("dictionary_IiMax_Assoluta_BetaGamma_LongitudineComune")
                Do While reader.Name = "k"
                    k = reader.ReadElementString("k")
                    value = Val(reader.ReadElementString("v"))
                    dictionary_IiMax_Assoluta_BetaGamma_LongitudineComune.Add(k, value)
                Loop
                reader.ReadEndElement()
            End If

            dictionary_IrrDIRETTA_Giorno_BetaGamma_LongitudineComune = New Dictionary(Of String, Double)
            If reader.Name = "dictionary_IrrDIRETTA_Giorno_BetaGamma_LongitudineComune" Then
                reader.ReadStartElement("dictionary_IrrDIRETTA_Giorno_BetaGamma_LongitudineComune")
                Do While reader.Name = "k"
                    k = reader.ReadElementString("k")
                    value = Val(reader.ReadElementString("v"))
                    dictionary_IrrDIRETTA_Giorno_BetaGamma_LongitudineComune.Add(k, value)
                Loop
                reader.ReadEndElement()
            End If

            dictionary_IrrDIFFUSA_Giorno_BetaGamma_LongitudineComune = New Dictionary(Of String, Double)
            If reader.Name = "dictionary_IrrDIFFUSA_Giorno_BetaGamma_LongitudineComune" Then
                reader.ReadStartElement("dictionary_IrrDIFFUSA_Giorno_BetaGamma_LongitudineComune")
                Do While reader.Name = "k"
                    k = reader.ReadElementString("k")
                    value = Val(reader.ReadElementString("v"))
                    dictionary_IrrDIFFUSA_Giorno_BetaGamma_LongitudineComune.Add(k, value)
                Loop
                ' The closing tag is consumed only when the reader is actually on this element's
                ' own end tag. When the dictionary was written with no entries and has no separate
                ' end tag, this keeps the next step from taking the OUTPUT_Irr end tag here.
                If reader.NodeType = XmlNodeType.EndElement AndAlso reader.Name = "dictionary_IrrDIFFUSA_Giorno_BetaGamma_LongitudineComune" Then reader.ReadEndElement()
            End If

            ' Consumes the OUTPUT_Irr closing tag, leaving the reader after this block for the
            ' caller.
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

    End Sub

    ''' <summary>
    ''' Writes its own OUTPUT_Irr wrapper, with every value as a flat sequence of elements: per day
    ''' the 4 daily values, then 24 hourly groups, then the four dictionaries.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("OUTPUT_Irr") ' nome della scheda

        For g = 0 To 30
            ' Str gives culture-independent text, with a leading space for non-negative numbers.
            ' For example, Str(2.5) gives " 2.5" and Str(-2.5) gives "-2.5", and Val turns both
            ' back into the same Double.
            writer.WriteElementString("OmegaTerra", Str(OmegaTerra(g)))
            writer.WriteElementString("Delta", Str(Delta(g)))
            writer.WriteElementString("G_zero", Str(G_zero(g)))
            writer.WriteElementString("E_t", Str(E_t(g)))

            ' Every hourly value is written, zeros included, because ReadXml locates values purely
            ' by order.
            For h = 0 To 23
                writer.WriteElementString("Tsa", Str(Tsa(g, h)))
                writer.WriteElementString("Omega", Str(Omega(g, h)))
                writer.WriteElementString("Senalfa", Str(Senalfa(g, h)))
                writer.WriteElementString("Alfa", Str(Alfa(g, h)))
                writer.WriteElementString("TetaZeta", Str(TetaZeta(g, h)))
                writer.WriteElementString("M", Str(M(g, h)))
                writer.WriteElementString("AlfaMax", Str(AlfaMax(g, h)))
                writer.WriteElementString("SenGammas", Str(SenGammas(g, h)))
                writer.WriteElementString("GammaPrimos", Str(GammaPrimos(g, h)))
                writer.WriteElementString("CosOmegaer", Str(CosOmegaer(g, h)))
                writer.WriteElementString("Omegaer", Str(Omegaer(g, h)))
                writer.WriteElementString("C1", Str(C1(g, h)))
                writer.WriteElementString("C2", Str(C2(g, h)))
                writer.WriteElementString("C3", Str(C3(g, h)))
                writer.WriteElementString("Gammas", Str(Gammas(g, h)))
                writer.WriteElementString("DeltaOmbre", Str(DeltaOmbre(g, h)))
                writer.WriteElementString("Iho", Str(Iho(g, h)))
                writer.WriteElementString("Kt", Str(Kt(g, h)))
                writer.WriteElementString("Ihd_su_Ih", Str(Ihd_su_Ih(g, h)))
                writer.WriteElementString("Ihd", Str(Ihd(g, h)))
                writer.WriteElementString("Ihb", Str(Ihb(g, h)))
                writer.WriteElementString("Luminosita", Str(Luminosita(g, h)))
                writer.WriteElementString("Epsilon", Str(Epsilon(g, h)))
                writer.WriteElementString("f1", Str(f1(g, h)))
                writer.WriteElementString("f2", Str(f2(g, h)))
                writer.WriteElementString("b", Str(b(g, h)))
            Next
        Next

        ' An empty dictionary still produces its element, with no children.
        writer.WriteStartElement("dictionary_IiMax_Assoluta_BetaGamma_Longitudine40")
        For Each kvp As KeyValuePair(Of String, Double) In dictionary_IiMax_Assoluta_BetaGamma_Longitudine40
            writer.WriteElementString("k", kvp.Key)
            writer.WriteElementString("v", Str(kvp.Value))
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("dictionary_IiMax_Assoluta_BetaGamma_LongitudineComune")
        For Each kvp As KeyValuePair(Of String, Double) In dictionary_IiMax_Assoluta_BetaGamma_LongitudineComune
            writer.WriteElementString("k", kvp.Key)
            writer.WriteElementString("v", Str(kvp.Value))
        Next
        writer.WriteEndElement()


        writer.WriteStartElement("dictionary_IrrDIRETTA_Giorno_BetaGamma_LongitudineComune")
        For Each kvp As KeyValuePair(Of String, Double) In dictionary_IrrDIRETTA_Giorno_BetaGamma_LongitudineComune
            writer.WriteElementString("k", kvp.Key)
            writer.WriteElementString("v", Str(kvp.Value))
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("dictionary_IrrDIFFUSA_Giorno_BetaGamma_LongitudineComune")
        For Each kvp As KeyValuePair(Of String, Double) In dictionary_IrrDIFFUSA_Giorno_BetaGamma_LongitudineComune
            writer.WriteElementString("k", kvp.Key)
            writer.WriteElementString("v", Str(kvp.Value))
        Next
        writer.WriteEndElement()

        ' Closes OUTPUT_Irr, the end tag that ReadXml consumes last.
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' No schema is provided; the layout is defined only by WriteXml and ReadXml.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

End Class

''' <summary>classe che contiene gli output degli apporti termici della norma EN 15255/2004   
''' </summary>
Public Class clCalcolo_CarichiEstivi_OUTPUT
    Implements System.Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Flow results for each day 0–30 and hour 0–23. Each cell is written as an attribute of one
    ''' record, and only when it is non-zero.
    ''' </summary>
    Public Fi_Tr(30, 23) As Double
    Public Fi_Irr(30, 23) As Double
    Public Fi_v_sen(30, 23) As Double
    Public Fi_v_lat(30, 23) As Double
    Public Fi_int_sen(30, 23) As Double
    Public Fi_int_lat(30, 23) As Double

    Public Fi_sen(30, 23) As Double
    Public Fi_lat(30, 23) As Double
    Public Fi(30, 23) As Double

    ''' <summary>
    ''' Single values that WriteXml repeats once per day; ReadXml keeps the last copy it reads.
    ''' </summary>
    Public nOra_MAX As Integer
    Public nGiorno_MAX As Integer


    ''' <summary>
    ''' Reads the OUTPUT_Irr2 layout written by WriteXml: per day the two scalar values, then 24 r
    ''' records whose attributes carry the cell coordinates and the non-zero flows.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        ' The reader must already be on OUTPUT_Irr2; otherwise nothing is read.
        If reader.Name = "OUTPUT_Irr2" Then
            reader.ReadStartElement("OUTPUT_Irr2")

            Dim g As Integer
            ' g is declared outside the loop because the inner loop reassigns it from each record.
            For g = 0 To 30
                ' Read once per day; each read overwrites the previous one, so with 31 identical
                ' copies the result is the same value.
                nOra_MAX = Val(reader.ReadElementString("nOra_MAX"))
                nGiorno_MAX = Val(reader.ReadElementString("nGiorno_MAX"))

                For h As Integer = 0 To 23
                    ' The target cell comes from the record's g and h attributes. Assigning them
                    ' to the loop counters also sets where both loops continue from, which matches
                    ' the plain count only because WriteXml writes records in g, h order.
                    g = reader.GetAttribute("g")
                    h = reader.GetAttribute("h")

                    ' MoveToAttribute returns False for an attribute the writer left out because
                    ' its value was zero, and that cell keeps its current value. When it returns
                    ' True, the reader is left on that attribute.
                    If reader.MoveToAttribute("Fi_Tr") Then Fi_Tr(g, h) = Val(reader.GetAttribute("Fi_Tr"))
                    If reader.MoveToAttribute("Fi_Irr") Then Fi_Irr(g, h) = Val(reader.GetAttribute("Fi_Irr"))

                    If reader.MoveToAttribute("Fi_v_sen") Then Fi_v_sen(g, h) = Val(reader.GetAttribute("Fi_v_sen"))
                    If reader.MoveToAttribute("Fi_v_lat") Then Fi_v_lat(g, h) = Val(reader.GetAttribute("Fi_v_lat"))

                    If reader.MoveToAttribute("Fi_int_sen") Then Fi_int_sen(g, h) = Val(reader.GetAttribute("Fi_int_sen"))
                    If reader.MoveToAttribute("Fi_int_lat") Then Fi_int_lat(g, h) = Val(reader.GetAttribute("Fi_int_lat"))

                    If reader.MoveToAttribute("Fi_sen") Then Fi_sen(g, h) = Val(reader.GetAttribute("Fi_sen"))
                    If reader.MoveToAttribute("Fi_lat") Then Fi_lat(g, h) = Val(reader.GetAttribute("Fi_lat"))

                    If reader.MoveToAttribute("Fi") Then Fi(g, h) = Val(reader.GetAttribute("Fi"))

                    ' ReadStartElement first moves from the attribute back to its owning r
                    ' element, then consumes it. Records are written with no content, so this
                    ' consumes the whole record.
                    reader.ReadStartElement("r")
                    ' Needed only when a record has a separate closing tag.
                    If reader.NodeType = XmlNodeType.EndElement AndAlso reader.Name = "r" Then reader.ReadEndElement()
                Next
            Next

            ' Consumes the OUTPUT_Irr2 closing tag.
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes OUTPUT_Irr2 with, per day, the two scalar values followed by one r record per hour.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("OUTPUT_Irr2")

        For i = 0 To 30
            ' The same two scalar values are repeated for each of the 31 days, because ReadXml
            ' expects them before each day's 24 records.
            writer.WriteElementString("nOra_MAX", Str(nOra_MAX))
            writer.WriteElementString("nGiorno_MAX", Str(nGiorno_MAX))

            For h = 0 To 23
                ' The g and h attributes are always written, including for hours whose flows are
                ' all zero, so each record keeps its place in the sequence.
                writer.WriteStartElement("r")
                writer.WriteAttributeString("g", i.ToString)
                writer.WriteAttributeString("h", h.ToString)

                ' Zero values are omitted to shorten the output. For example, with Fi_Tr 0 and
                ' Fi_Irr 12.5, the record gets only Fi_Irr=" 12.5".
                If Fi_Tr(i, h) <> 0 Then writer.WriteAttributeString("Fi_Tr", Str(Fi_Tr(i, h)))
                If Fi_Irr(i, h) <> 0 Then writer.WriteAttributeString("Fi_Irr", Str(Fi_Irr(i, h)))

                If Fi_v_sen(i, h) <> 0 Then writer.WriteAttributeString("Fi_v_sen", Str(Fi_v_sen(i, h)))
                If Fi_v_lat(i, h) <> 0 Then writer.WriteAttributeString("Fi_v_lat", Str(Fi_v_lat(i, h)))

                If Fi_int_sen(i, h) <> 0 Then writer.WriteAttributeString("Fi_int_sen", Str(Fi_int_sen(i, h)))
                If Fi_int_lat(i, h) <> 0 Then writer.WriteAttributeString("Fi_int_lat", Str(Fi_int_lat(i, h)))

                If Fi_sen(i, h) <> 0 Then writer.WriteAttributeString("Fi_sen", Str(Fi_sen(i, h)))
                If Fi_lat(i, h) <> 0 Then writer.WriteAttributeString("Fi_lat", Str(Fi_lat(i, h)))

                If Fi(i, h) <> 0 Then writer.WriteAttributeString("Fi", Str(Fi(i, h)))

                ' A record has only attributes, so it is closed without any child content.
                writer.WriteEndElement()
            Next
        Next

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' No schema is provided; the layout is defined only by the two methods above.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

End Class
