' Holds the input values for one calculation time step (time, calendar position, setpoints, flows,
' window values, gains and humidity ratios) and stores them as a single XML element "i" whose
' attributes use short keys. WriteXml and ReadXml must stay paired: each property maps to one
' fixed attribute name, written with Str and read back with Val, and both use a period as the
' decimal separator whatever the culture. ACS and OK are neither written nor read, so after a
' round trip they keep their default False. Clone gives an independent copy.
Option Explicit On
Option Strict On
Imports TERMOLOG.Strumenti
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports TERMOLOG.Archivi

Namespace EN_ISO_DIS_52016
    <Serializable()> Public Class clEN_ISO_DIS_52016_Input_t
        Implements ICloneable, IXmlSerializable

        Public Property t As Double
        Public Property deltat As Double
        Public Property month As Integer
        Public Property week As Integer
        Public Property day_week As Integer
        Public Property hours_week As Integer
        Public Property Five_zi_su_Ause_zi As Double
        Public Property Fiint_zi_su_Ause_zi As Double
        Public Property tetasetp_H As Double
        Public Property ACS As Boolean
        Public Property tetasetp_C As Double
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

        ''' <summary>
        ''' No schema is supplied; the format is defined entirely by ReadXml and WriteXml.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' With errors resumed, a failing assignment is skipped and that property keeps its
            ' previous value. For example, an "m" value above the Integer range makes CInt
            ' overflow, and month stays unchanged.
            On Error Resume Next
            t = Val(reader.GetAttribute("t"))
            deltat = Val(reader.GetAttribute("d"))
            ' CInt rounds halves to even, so an attribute of "2.5" gives 2 and "3.5" gives 4.
            month = CInt(Val(reader.GetAttribute("m")))
            week = CInt(Val(reader.GetAttribute("w")))
            day_week = CInt(Val(reader.GetAttribute("dw")))
            hours_week = CInt(Val(reader.GetAttribute("h")))
            Five_zi_su_Ause_zi = Val(reader.GetAttribute("fiv"))
            Fiint_zi_su_Ause_zi = Val(reader.GetAttribute("fin"))
            tetasetp_H = Val(reader.GetAttribute("th"))
            tetasetp_C = Val(reader.GetAttribute("tc"))
            ' Any nonzero number means occupied. WriteXml stores True as " -1", which reads back
            ' as -1 and so as True.
            Occupancy = Val(reader.GetAttribute("o")) <> 0
            Five_zi = Val(reader.GetAttribute("zi"))
            tetasup = Val(reader.GetAttribute("ts"))
            Fiint_zi = Val(reader.GetAttribute("zi2"))
            uno_su_Rc_window_1 = Val(reader.GetAttribute("un"))
            tausol_window_1 = Val(reader.GetAttribute("ta"))
            uno_su_Rc_window_2 = Val(reader.GetAttribute("un2"))
            tausol_window_2 = Val(reader.GetAttribute("ta2"))
            Gint = Val(reader.GetAttribute("g"))
            Five_24x7_zi = Val(reader.GetAttribute("f24"))
            Five_mech_zi = Val(reader.GetAttribute("fme"))
            xe_air = Val(reader.GetAttribute("x1"))
            xsup = Val(reader.GetAttribute("x2"))

            ' All attributes must be read before this call, because it moves the reader past the
            ' start tag. For a self-closing element the call consumes the whole element, so no end
            ' tag follows.
            reader.ReadStartElement("i")

            ' The end tag is consumed only when the reader is actually on </i>, which covers both
            ' the empty and the non-empty form of the element.
            If reader.Name = "i" And reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next

            ' The element name must match the "i" that ReadXml expects in ReadStartElement.
            writer.WriteStartElement("i")
            writer.WriteAttributeString("t", Str(t))
            writer.WriteAttributeString("d", Str(deltat))
            writer.WriteAttributeString("m", Str(month))
            writer.WriteAttributeString("w", Str(week))
            writer.WriteAttributeString("dw", Str(day_week))
            writer.WriteAttributeString("h", Str(hours_week))
            writer.WriteAttributeString("fiv", Str(Five_zi_su_Ause_zi))
            writer.WriteAttributeString("fin", Str(Fiint_zi_su_Ause_zi))
            writer.WriteAttributeString("th", Str(tetasetp_H))
            writer.WriteAttributeString("tc", Str(tetasetp_C))
            ' CInt(True) is -1 and CInt(False) is 0, so the attribute holds " -1" or " 0", with
            ' Str's leading space for non-negative numbers.
            writer.WriteAttributeString("o", Str(CInt(Occupancy)))
            writer.WriteAttributeString("zi", Str(Five_zi))
            writer.WriteAttributeString("ts", Str(tetasup))
            writer.WriteAttributeString("zi2", Str(Fiint_zi))
            writer.WriteAttributeString("un", Str(uno_su_Rc_window_1))
            writer.WriteAttributeString("ta", Str(tausol_window_1))
            writer.WriteAttributeString("un2", Str(uno_su_Rc_window_2))
            writer.WriteAttributeString("ta2", Str(tausol_window_2))
            writer.WriteAttributeString("g", Str(Gint))
            writer.WriteAttributeString("f24", Str(Five_24x7_zi))
            writer.WriteAttributeString("fme", Str(Five_mech_zi))
            writer.WriteAttributeString("x1", Str(xe_air))
            writer.WriteAttributeString("x2", Str(xsup))
            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            ' Every property is a value type, so this shallow copy shares no state with the
            ' original.
            Dim r As clEN_ISO_DIS_52016_Input_t = CType(Me.MemberwiseClone(), clEN_ISO_DIS_52016_Input_t)
            Return r
        End Function


    End Class
End Namespace
