' Holds twelve monthly values of one quantity, indexed 0 to 11, adds them into a seasonal total
' and copies them to and from XML by hand. WriteXml emits one element per non-zero month, named
' with the month index as a suffix, and ReadXml expects that same sequence. Months that are zero
' are left out of the XML.
Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi.Edificio
    <Serializable> _
    <XmlRoot(ElementName:="ZR_AW_2013_Out")> _
    Public Class clZR_OUTPUT_Accumulo_W_2013
        <XmlElement(ElementName:="o1")> Public Qlrh_W_s() As Single

        Public Sub New()
            ReDim Qlrh_W_s(11)
        End Sub
        ''' <summary>
        ''' Adds the twelve Single months as a Double, so 10 in every month gives 120.
        ''' </summary>
        Public ReadOnly Property Qlrh_W_s_Stagionale() As Double
            Get
                Dim Risultato As Double = 0
                For i As Integer = 0 To 11
                    Risultato += Qlrh_W_s(i)
                Next
                Return Risultato
            End Get
        End Property

        Public Sub Azzero()
            On Error Resume Next
            Array.Clear(Qlrh_W_s, 0, 12)
        End Sub
        Public Sub ReadXml(ByVal reader As XmlReader)
            On Error Resume Next
            ' A month whose element is absent keeps its current value, so call Azzero first when
            ' omitted months must come back as zero.
            If reader.Name = "clZR_OUTPUT_Accumulo_W_2013" Then
                reader.ReadStartElement("clZR_OUTPUT_Accumulo_W_2013")
                For i As Integer = 0 To 11
                    If reader.Name = "Qlrh_W_s" & i.ToString Then Qlrh_W_s(i) = Val(reader.ReadElementString(reader.Name))
                Next
                If reader.Name = "clZR_OUTPUT_Accumulo_W_2013" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub
        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_Accumulo_W_2013")
            For i As Integer = 0 To 11
                ' Str always writes a period as the decimal separator, so 2.5 becomes " 2.5", and
                ' Val reads that back as 2.5 whatever the culture.
                If Qlrh_W_s(i) <> 0 Then writer.WriteElementString("Qlrh_W_s" & i.ToString, Str(Qlrh_W_s(i)))
            Next
            writer.WriteEndElement()
        End Sub

    End Class 'clZR_OUTPUT_Accumulo_W_2013

End Namespace
