' Holds one record of calculation results: a time position (month, week, day, hour), heat and
' humidity figures, and a nested plant-results object in Output_Impianto. salvaBinario streams the
' scalar fields in a fixed order. WriteXml and ReadXml map them to short attributes of an "o"
' element, with the plant object as an optional "imp" child. Clone makes a deep copy by a binary
' round-trip. Attribute names in WriteXml and ReadXml must stay paired.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Xml.Schema

Namespace EN_ISO_DIS_52016
    ''' <summary>
    ''' Serializable lets Clone pass the instance through BinaryFormatter; the whole graph,
    ''' Output_Impianto included, must be serializable for that to work.
    ''' </summary>
    <Serializable()>
    Public Class clEN_ISO_DIS_52016_Output_t
        Implements ICloneable, IXmlSerializable
        Public Property t As Double
        Public Property month As Integer 'Month
        Public Property week As Integer 'Week
        Public Property day_week As Integer 'Day of the week
        Public Property hours_week As Integer
        Public Property Hve As Double 'Coefficient of heat loss
        Public Property Fiint_zi As Double 'Heat gains
        Public Property FiHC_nd As Double 'Net thermal energy need for heating and cooling
        Public Property tetaint_op As Double 'Operative temperature for heating and cooling set-point temperatures
        Public Property tetaint_a As Double 'Indoor air temperature for heating and cooling set-point temperatures
        Public Property tetaint_rm As Double 'Running mean temperature for heating and cooling set-point temperatures
        Public Property psat_min As Double ' Saturation vapour pressure in unoccupied zone in pPa
        Public Property xset_min As Double 'Absolute humidity in unoccupied zones
        Public Property xset_max As Double

        Public Property xsup_min_req As Double 'Absolute humidity EXTRACTED in the unoccupied zone
        Public Property xsup_max_req As Double 'Absolute humidity INTRODUCED  in the unoccupied zone
        Public Property xe_air As Double 'External air aboslute humdity inlet air to the system
        Public Property xsup_central As Double 'inside air with central system treated inlet air to occupied zone
        Public Property xint_central As Double 'inside air with central system treated inlet air to unoccupied zone
        Public Property xint_local_untreated As Double 'inside air with local system potentially non-treated air
        Public Property xint_local As Double 'inside air with local system potentially non-treated air
        Public Property FiHUM_nd As Double
        Public Property FiDHU_nd As Double
        Public Property UnderHeating As Double
        Public Property OverHeating As Double
        ''' <summary>
        ''' Neither salvaBinario nor WriteXml stores this value, so it survives only in memory and
        ''' through Clone.
        ''' </summary>
        Public Property _delta_teta_sky As Double
        ''' <summary>
        ''' Created per instance so ReadXml can fill it in place; it reaches XML only when
        ''' devoSalvare is true and never enters the binary stream.
        ''' </summary>
        Public Property Output_Impianto As New clEN_ISO_DIS_52016_Impianto

        ''' <summary>
        ''' Writes the fields with no names or lengths, Doubles as 8 bytes and Integers as 4, so a
        ''' reader must take the same types in the same order; new fields are safe only when
        ''' appended in step with it.
        ''' </summary>
        Sub salvaBinario(ByVal objbw As BinaryWriter)
            ' A write that throws is skipped and the rest still run, so a broken stream can leave
            ' a partial record with no error reaching the caller.
            On Error Resume Next


            With objbw
                .Write(t)
                .Write(month)
                .Write(week)
                .Write(day_week)
                .Write(hours_week)


                .Write(Hve)
                .Write(Fiint_zi)

                ' heating
                .Write(FiHC_nd)
                .Write(tetaint_op)
                .Write(tetaint_a)
                .Write(tetaint_rm)

                .Write(psat_min)
                .Write(xset_min)
                .Write(xset_max)
                .Write(xsup_min_req)
                .Write(xsup_max_req)
                .Write(xe_air)
                .Write(xsup_central)
                .Write(xint_central)
                .Write(xint_local_untreated)
                .Write(xint_local)
                .Write(FiHUM_nd)
                .Write(FiDHU_nd)
                .Write(UnderHeating)
                .Write(OverHeating)

            End With
        End Sub


        ''' <summary>
        ''' Serializes the object into memory and reads it back, giving a copy that shares no
        ''' references, including a separate Output_Impianto.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim stream As New MemoryStream()
            Dim formatter As New BinaryFormatter()

            formatter.Serialize(stream, Me)

            stream.Seek(0, SeekOrigin.Begin)
            Dim obj As clEN_ISO_DIS_52016_Output_t = CType(formatter.Deserialize(stream), clEN_ISO_DIS_52016_Output_t)
            stream.Close()
            Return obj

        End Function
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            GetSchema = Nothing
        End Function
        Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' ReadXml expects the reader to be positioned on the "o" element. A conversion that
            ' throws skips only that assignment and leaves the property at its previous value.
            On Error Resume Next
            If reader.Name = "o" Then


                ' These five use implicit string conversion rather than Val, matching WriteXml,
                ' which writes them without Str.
                t = reader.GetAttribute("t")
                month = reader.GetAttribute("m")
                week = reader.GetAttribute("w")
                day_week = reader.GetAttribute("d")
                hours_week = reader.GetAttribute("h")

                ' Val never throws; it parses the leading number with a period as decimal
                ' separator, matching Str, and gives 0 when no number is found.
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

                ' These four attributes exist only when the value was nonzero at writing; when one
                ' is absent the property keeps its current value, zero on a new instance.
                If reader.MoveToAttribute("f2") Then
                    FiHUM_nd = Val(reader.GetAttribute("f2"))
                End If

                If reader.MoveToAttribute("f3") Then
                    FiDHU_nd = Val(reader.GetAttribute("f3"))
                End If


                If reader.MoveToAttribute("uh") Then
                    UnderHeating = Val(reader.GetAttribute("uh"))
                End If

                If reader.MoveToAttribute("oh") Then
                    OverHeating = Val(reader.GetAttribute("oh"))
                End If


                ' MoveToAttribute leaves the reader on an attribute; ReadStartElement first moves
                ' back to the element, then consumes the start tag, landing on the first child.
                reader.ReadStartElement("o")

                ' The child is optional, as WriteXml emits it only when devoSalvare is true.
                If reader.Name = "imp" Then
                    Output_Impianto.ReadXml(reader)
                End If


                ' Reads the closing tag only when actually on </o>; a self-closing <o .../> has no
                ' end tag, and ReadEndElement would fail there.
                If reader.Name = "o" And reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()


            End If
        End Sub

        Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next


            writer.WriteStartElement("o")
            writer.WriteAttributeString("t", t)
            writer.WriteAttributeString("m", month)
            writer.WriteAttributeString("w", week)
            writer.WriteAttributeString("d", day_week)
            writer.WriteAttributeString("h", hours_week)

            ' Rounds to four decimals; Str puts a leading space before non-negative numbers and
            ' Trim removes it, so 12.345678 becomes "12.3457" while -3.5 stays "-3.5".
            writer.WriteAttributeString("hv", Str(Math.Round(Hve, 4)).Trim)
            writer.WriteAttributeString("f", Str(Math.Round(Fiint_zi, 4)).Trim)

            'heating
            writer.WriteAttributeString("f1", Str(Math.Round(FiHC_nd, 4)).Trim)

            writer.WriteAttributeString("t1", Str(Math.Round(tetaint_op, 4)).Trim)
            writer.WriteAttributeString("t2", Str(Math.Round(tetaint_a, 4)).Trim)
            writer.WriteAttributeString("t3", Str(Math.Round(tetaint_rm, 4)).Trim)

            writer.WriteAttributeString("p1", Str(Math.Round(psat_min, 4)).Trim)
            writer.WriteAttributeString("x1", Str(Math.Round(xset_min, 4)).Trim)
            writer.WriteAttributeString("x2", Str(Math.Round(xset_max, 4)).Trim)
            writer.WriteAttributeString("x3", Str(Math.Round(xsup_min_req, 4)).Trim)
            writer.WriteAttributeString("x4", Str(Math.Round(xsup_max_req, 4)).Trim)
            writer.WriteAttributeString("x5", Str(Math.Round(xe_air, 4)).Trim)
            writer.WriteAttributeString("x6", Str(Math.Round(xsup_central, 4)).Trim)
            writer.WriteAttributeString("x7", Str(Math.Round(xint_central, 4)).Trim)
            writer.WriteAttributeString("x8", Str(Math.Round(xint_local_untreated, 4)).Trim)
            writer.WriteAttributeString("x9", Str(Math.Round(xint_local, 4)).Trim)
            ' Zero values are omitted; since ReadXml leaves the property unchanged when the
            ' attribute is missing, zero comes back only on a fresh instance.
            If FiHUM_nd <> 0 Then writer.WriteAttributeString("f2", Str(Math.Round(FiHUM_nd, 4)).Trim)
            If FiDHU_nd <> 0 Then writer.WriteAttributeString("f3", Str(Math.Round(FiDHU_nd, 4)).Trim)

            If UnderHeating <> 0 Then writer.WriteAttributeString("uh", Str(Math.Round(UnderHeating, 4)).Trim)
            If OverHeating <> 0 Then writer.WriteAttributeString("oh", Str(Math.Round(OverHeating, 4)).Trim)

            If Output_Impianto.devoSalvare Then Output_Impianto.WriteXml(writer)
            writer.WriteEndElement()
        End Sub

    End Class

End Namespace
