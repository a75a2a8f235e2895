' Holds one time-step record of time, step, calendar position, set-points, flags and Double
' quantities, and serialises it to one XML element "i" with short attribute names. WriteXml always
' writes the six time and calendar attributes and writes each other value only when it is nonzero.
' ReadXml therefore reads those six directly and checks the rest with MoveToAttribute. Both XML
' methods run under On Error Resume Next, so a failing step is skipped and later steps still run.
Option Explicit On
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi.EN_ISO_DIS_52016


    <Serializable()>
    Public Class clEN_ISO_DIS_52016_Input_t
        Implements ICloneable, Xml.Serialization.IXmlSerializable


        Public Property t As Double
        Public Property deltat As Double
        ''' <summary>
        ''' ReadXml assigns the Double returned by Val to these Integer properties, which rounds it,
        ''' so an attribute "3.5" becomes 4.
        ''' </summary>
        Public Property month As Integer
        Public Property week As Integer
        Public Property day_week As Integer
        Public Property hours_week As Integer
        Public Property Five_zi_su_Ause_zi As Double
        Public Property Fiint_zi_su_Ause_zi As Double
        Public Property tetasetp_H As Double
        Public Property tetasetp_C As Double
        ''' <summary>
        ''' OK has no attribute in WriteXml or ReadXml, so after an XML round trip it holds whatever
        ''' the receiving instance already had.
        ''' </summary>
        Public Property OK As Boolean
        Public Property Occupancy As Boolean
        Public Property Five_zi As Double
        Public Property tetasup As Double
        Public Property Fiint_zi As Double
        Public Property uno_su_Rc_window_1 As Double
        Public Property tausol_window_1 As Double
        Public Property uno_su_Rc_window_2 As Double
        Public Property tausol_window_2 As Double
        Public Property Gint As Double
        Public Property Five_24x7_zi As Double
        Public Property Five_mech_zi As Double
        Public Property xe_air As Double
        Public Property xsup As Double

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return (Nothing)
        End Function

        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            With Me
                ' Val reads the leading number and ignores blanks and trailing text, so the
                ' leading space left on "t" reads back the same, and a non-numeric value gives 0.
                .t = Val(reader.GetAttribute("t"))
                .deltat = Val(reader.GetAttribute("d"))
                .month = Val(reader.GetAttribute("m"))
                .week = Val(reader.GetAttribute("w"))
                .day_week = Val(reader.GetAttribute("dw"))
                .hours_week = Val(reader.GetAttribute("h"))
                ' The guarded reads mirror the nonzero tests in WriteXml: a missing attribute
                ' means the value was zero, and the property keeps its prior value, which is zero
                ' only on a new instance.
                If reader.MoveToAttribute("fiv") Then .Five_zi_su_Ause_zi = Val(reader.GetAttribute("fiv"))
                If reader.MoveToAttribute("fin") Then .Fiint_zi_su_Ause_zi = Val(reader.GetAttribute("fin"))
                If reader.MoveToAttribute("th") Then .tetasetp_H = Val(reader.GetAttribute("th"))
                If reader.MoveToAttribute("tc") Then .tetasetp_C = Val(reader.GetAttribute("tc"))
                ' Accepts a nonzero number or the text True in any case; Val("True") is 0, so the
                ' StrComp test is what catches the text form.
                If reader.MoveToAttribute("o") Then .Occupancy = Val(reader.GetAttribute("o")) <> 0 Or StrComp(reader.GetAttribute("o"), "True", CompareMethod.Text) = 0
                If reader.MoveToAttribute("zi") Then .Five_zi = Val(reader.GetAttribute("zi"))
                If reader.MoveToAttribute("ts") Then .tetasup = Val(reader.GetAttribute("ts"))
                If reader.MoveToAttribute("zi2") Then .Fiint_zi = Val(reader.GetAttribute("zi2"))
                If reader.MoveToAttribute("un") Then .uno_su_Rc_window_1 = Val(reader.GetAttribute("un"))
                If reader.MoveToAttribute("ta") Then .tausol_window_1 = Val(reader.GetAttribute("ta"))
                If reader.MoveToAttribute("un2") Then .uno_su_Rc_window_2 = Val(reader.GetAttribute("un2"))
                If reader.MoveToAttribute("ta2") Then .tausol_window_2 = Val(reader.GetAttribute("ta2"))
                If reader.MoveToAttribute("g") Then .Gint = Val(reader.GetAttribute("g"))
                If reader.MoveToAttribute("f24") Then .Five_24x7_zi = Val(reader.GetAttribute("f24"))
                If reader.MoveToAttribute("fme") Then .Five_mech_zi = Val(reader.GetAttribute("fme"))
                If reader.MoveToAttribute("x1") Then .xe_air = Val(reader.GetAttribute("x1"))
                If reader.MoveToAttribute("x2") Then .xsup = Val(reader.GetAttribute("x2"))

                ' MoveToAttribute leaves the reader on an attribute; ReadStartElement first moves
                ' back to the owning element and then consumes it. WriteXml writes no child
                ' content, so the element is usually empty; if it has a separate end tag, the next
                ' line consumes that too, leaving the reader after the element.
                reader.ReadStartElement("i")
                If StrComp(reader.Name, "i") = 0 And reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End With

        End Sub

        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            With Me
                writer.WriteStartElement("i")
                ' Str always uses a period as the decimal separator, whatever the current culture,
                ' and puts a space before non-negative numbers, which Trim removes on the other
                ' attributes.
                writer.WriteAttributeString("t", Str(.t))
                writer.WriteAttributeString("d", Str(.deltat).Trim)
                writer.WriteAttributeString("m", Str(.month).Trim)
                writer.WriteAttributeString("w", Str(.week).Trim)
                writer.WriteAttributeString("dw", Str(.day_week).Trim)
                writer.WriteAttributeString("h", Str(.hours_week).Trim)
                If .Five_zi_su_Ause_zi <> 0 Then writer.WriteAttributeString("fiv", Str(.Five_zi_su_Ause_zi).Trim)
                If .Fiint_zi_su_Ause_zi <> 0 Then writer.WriteAttributeString("fin", Str(.Fiint_zi_su_Ause_zi).Trim)

                If .tetasetp_H <> 0 Then writer.WriteAttributeString("th", Str(.tetasetp_H).Trim)
                If .tetasetp_C <> 0 Then writer.WriteAttributeString("tc", Str(.tetasetp_C).Trim)

                ' Comparing the Boolean to 0 turns True into -1, so the attribute is written only
                ' when Occupancy is True.
                If .Occupancy <> 0 Then writer.WriteAttributeString("o", Str(.Occupancy).Trim)
                If .Five_zi <> 0 Then writer.WriteAttributeString("zi", Str(.Five_zi).Trim)
                If .tetasup <> 0 Then writer.WriteAttributeString("ts", Str(.tetasup).Trim)
                If .Fiint_zi <> 0 Then writer.WriteAttributeString("zi2", Str(.Fiint_zi).Trim)
                If .uno_su_Rc_window_1 <> 0 Then writer.WriteAttributeString("un", Str(.uno_su_Rc_window_1).Trim)
                If .tausol_window_1 <> 0 Then writer.WriteAttributeString("ta", Str(.tausol_window_1).Trim)
                If .uno_su_Rc_window_2 <> 0 Then writer.WriteAttributeString("un2", Str(.uno_su_Rc_window_2).Trim)
                If .tausol_window_2 <> 0 Then writer.WriteAttributeString("ta2", Str(.tausol_window_2).Trim)
                If .Gint <> 0 Then writer.WriteAttributeString("g", Str(.Gint).Trim)
                If .Five_24x7_zi <> 0 Then writer.WriteAttributeString("f24", Str(.Five_24x7_zi).Trim)
                If .Five_mech_zi <> 0 Then writer.WriteAttributeString("fme", Str(.Five_mech_zi).Trim)
                If .xe_air <> 0 Then writer.WriteAttributeString("x1", Str(.xe_air).Trim)
                If .xsup <> 0 Then writer.WriteAttributeString("x2", Str(.xsup).Trim)

                writer.WriteEndElement()
            End With

        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            ' MemberwiseClone copies every property, and since all of them are Double, Integer or
            ' Boolean, the copy shares no state with the original.
            Dim obj As clEN_ISO_DIS_52016_Input_t = CType(Me.MemberwiseClone(), clEN_ISO_DIS_52016_Input_t)
            Return (obj)
        End Function


    End Class

End Namespace
