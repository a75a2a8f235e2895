' Holds six sets of twelve monthly values, indexed 0 to 11, and gives a seasonal total for each
' set. Azzero clears all six sets. WriteXml emits, month by month, one element for each non-zero
' value in a fixed order of the six names, and ReadXml walks that same order. All members assume
' arrays of twelve slots, as the constructor creates them.
Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi.Edificio
    <Serializable> _
    <XmlRoot(ElementName:="ZR_DW_2013_Out")> _
    Public Class clZR_OUTPUT_Distribuzione_W_2013
        ''' <summary>
        ''' Every array gets 12 slots, indices 0 to 11; the properties and both XML methods index
        ''' all twelve.
        ''' </summary>
        Public Sub New()
            ReDim Ql_W_d_utenza(11), Ql_W_d_ricircolo(11), Ql_W_d(11)
            ReDim Qlrh_W_d_utenza(11), Qlrh_W_d_ricircolo(11), Qlrh_W_d(11)
        End Sub

        ''' <summary>
        ''' The o1 to o6 names apply to XmlSerializer; the hand-written ReadXml and WriteXml use the
        ''' field name plus the month index instead.
        ''' </summary>
        <XmlElement(ElementName:="o1")> Public Ql_W_d_utenza() As Single
        <XmlElement(ElementName:="o2")> Public Ql_W_d_ricircolo() As Single
        <XmlElement(ElementName:="o3")> Public Ql_W_d() As Single
        <XmlElement(ElementName:="o4")> Public Qlrh_W_d_utenza() As Single
        <XmlElement(ElementName:="o5")> Public Qlrh_W_d_ricircolo() As Single
        <XmlElement(ElementName:="o6")> Public Qlrh_W_d() As Single

        ''' <summary>
        ''' The property name serves as the accumulator: it starts at 0 and each month is added, so
        ''' months holding 1 through 12 give 78.
        ''' </summary>
        Public ReadOnly Property Ql_W_d_utenza_Stagionale() As Double
            Get
                Ql_W_d_utenza_Stagionale = 0
                For i As Integer = 0 To 11
                    Ql_W_d_utenza_Stagionale += Ql_W_d_utenza(i)
                Next
            End Get
        End Property
        Public ReadOnly Property Ql_W_d_ricircolo_Stagionale() As Double
            Get
                Ql_W_d_ricircolo_Stagionale = 0
                For i As Integer = 0 To 11
                    Ql_W_d_ricircolo_Stagionale += Ql_W_d_ricircolo(i)
                Next
            End Get
        End Property
        Public ReadOnly Property Ql_W_d_Stagionale() As Double
            Get
                Ql_W_d_Stagionale = 0
                For i As Integer = 0 To 11
                    Ql_W_d_Stagionale += Ql_W_d(i)
                Next
            End Get
        End Property
        Public ReadOnly Property Qlrh_W_d_utenza_Stagionale() As Double
            Get
                Qlrh_W_d_utenza_Stagionale = 0
                For i As Integer = 0 To 11
                    Qlrh_W_d_utenza_Stagionale += Qlrh_W_d_utenza(i)
                Next
            End Get
        End Property
        Public ReadOnly Property Qlrh_W_d_ricircolo_Stagionale() As Double
            Get
                Qlrh_W_d_ricircolo_Stagionale = 0
                For i As Integer = 0 To 11
                    Qlrh_W_d_ricircolo_Stagionale += Qlrh_W_d_ricircolo(i)
                Next
            End Get
        End Property
        ''' <summary>
        ''' Same pattern as the other totals, applied to the last array.
        ''' </summary>
        Public ReadOnly Property Qlrh_W_d_Stagionale() As Double
            Get
                Qlrh_W_d_Stagionale = 0
                For i As Integer = 0 To 11
                    Qlrh_W_d_Stagionale += Qlrh_W_d(i)
                Next
            End Get
        End Property

        ''' <summary>
        ''' Array.Clear zeroes each array in place, so any other reference to the same array sees
        ''' the zeros too.
        ''' </summary>
        Public Sub Azzero()
            On Error Resume Next
            Array.Clear(Ql_W_d_utenza, 0, 12)
            Array.Clear(Ql_W_d_ricircolo, 0, 12)
            Array.Clear(Ql_W_d, 0, 12)
            Array.Clear(Qlrh_W_d_utenza, 0, 12)
            Array.Clear(Qlrh_W_d_ricircolo, 0, 12)
            Array.Clear(Qlrh_W_d, 0, 12)
        End Sub
        Public Sub ReadXml(ByVal reader As XmlReader)
            ' With On Error Resume Next, an exception in one statement moves execution to the next
            ' statement instead of leaving the method.
            On Error Resume Next
            If reader.Name = "clZR_OUTPUT_Distribuzione_W_2013" Then
                reader.ReadStartElement("clZR_OUTPUT_Distribuzione_W_2013")
                ' Each check is made once per month, in the order WriteXml uses. If an element
                ' arrives out of that order, it is not matched and the reader stays on it, so the
                ' elements after it are not read either.
                For i As Integer = 0 To 11
                    If reader.Name = "Ql_W_d_utenza" & i.ToString Then Ql_W_d_utenza(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Ql_W_d_ricircolo" & i.ToString Then Ql_W_d_ricircolo(i) = Val(reader.ReadElementString(reader.Name))
                    ' Names are compared whole, so "Ql_W_d0" does not match "Ql_W_d_utenza0". Each
                    ' value therefore reaches only its own array.
                    If reader.Name = "Ql_W_d" & i.ToString Then Ql_W_d(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qlrh_W_d_utenza" & i.ToString Then Qlrh_W_d_utenza(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qlrh_W_d_ricircolo" & i.ToString Then Qlrh_W_d_ricircolo(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qlrh_W_d" & i.ToString Then Qlrh_W_d(i) = Val(reader.ReadElementString(reader.Name))
                Next
                ' The end tag is read only if the reader has come back to this element's name.
                If reader.Name = "clZR_OUTPUT_Distribuzione_W_2013" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub
        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_Distribuzione_W_2013")
            For i As Integer = 0 To 11
                ' A zero is not written, and when read back that month keeps whatever the array
                ' held before.
                If Ql_W_d_utenza(i) <> 0 Then writer.WriteElementString("Ql_W_d_utenza" & i.ToString, Str(Ql_W_d_utenza(i)))
                If Ql_W_d_ricircolo(i) <> 0 Then writer.WriteElementString("Ql_W_d_ricircolo" & i.ToString, Str(Ql_W_d_ricircolo(i)))
                If Ql_W_d(i) <> 0 Then writer.WriteElementString("Ql_W_d" & i.ToString, Str(Ql_W_d(i)))
                If Qlrh_W_d_utenza(i) <> 0 Then writer.WriteElementString("Qlrh_W_d_utenza" & i.ToString, Str(Qlrh_W_d_utenza(i)))
                If Qlrh_W_d_ricircolo(i) <> 0 Then writer.WriteElementString("Qlrh_W_d_ricircolo" & i.ToString, Str(Qlrh_W_d_ricircolo(i)))
                If Qlrh_W_d(i) <> 0 Then writer.WriteElementString("Qlrh_W_d" & i.ToString, Str(Qlrh_W_d(i)))
            Next
            writer.WriteEndElement()
        End Sub

    End Class 'clZR_OUTPUT_Distribuzione_W_2013

End Namespace
