Imports System.Globalization
Imports System.Xml

''' <summary>
''' Part-load data of a heat pump declared per UNI EN 14825, at the reference conditions A, B, C, D
''' (outdoor -7, 2, 7, 12 °C): climatic load factor PLR, declared capacity at full load, COP at part
''' and at full load, capacity ratio CR and the correction factor fCOP. The calculation
''' (UNI/TS 11300-4) corrects the COP of a bin by fCOP read at the bin's CR.
''' </summary>
<Serializable()>
Public Class CalcoloUNI14825
    Public TRif() As Double = {-7, 2, 7, 12}
    Public PLR(3) As Double
    Public PUtile(3) As Double
    Public CopParziale(3) As Double
    Public CopPieno(3) As Double
    Public CR(3) As Double
    Public fCOP(3) As Double

    ''' <summary>
    ''' fCOP at load ratio CRx, linear between the declared points taken in order of CR. Outside
    ''' the declared range the nearest point's fCOP is used, or with Estrapola the line through
    ''' the two nearest points. Points with CR 0 are not declared; with none declared the COP is
    ''' not corrected (1).
    ''' </summary>
    Public Function InterpolazioneFCOP(ByVal CRx As Double, ByVal Estrapola As Boolean) As Double
        Dim punti As New List(Of KeyValuePair(Of Double, Double))
        For i As Integer = 0 To CR.Length - 1
            If CR(i) > 0 Then punti.Add(New KeyValuePair(Of Double, Double)(CR(i), fCOP(i)))
        Next
        If punti.Count = 0 Then Return 1
        If punti.Count = 1 Then Return punti(0).Value
        punti.Sort(Function(a, b) a.Key.CompareTo(b.Key))

        Dim k As Integer = 0
        Do While k < punti.Count - 2 AndAlso CRx > punti(k + 1).Key
            k += 1
        Loop
        Dim p1 As KeyValuePair(Of Double, Double) = punti(k)
        Dim p2 As KeyValuePair(Of Double, Double) = punti(k + 1)
        If Not Estrapola Then
            If CRx <= p1.Key Then Return p1.Value
            If CRx >= p2.Key Then Return p2.Value
        End If
        If p2.Key = p1.Key Then Return p1.Value
        Return p1.Value + (p2.Value - p1.Value) * (CRx - p1.Key) / (p2.Key - p1.Key)
    End Function

    ''' <summary>One empty element "b" per reference condition, values in invariant culture.</summary>
    Public Sub WriteXml(ByVal writer As XmlWriter)
        For i As Integer = 0 To TRif.Length - 1
            writer.WriteStartElement("b")
            writer.WriteAttributeString("t", TRif(i).ToString(CultureInfo.InvariantCulture))
            writer.WriteAttributeString("plr", PLR(i).ToString(CultureInfo.InvariantCulture))
            writer.WriteAttributeString("pu", PUtile(i).ToString(CultureInfo.InvariantCulture))
            writer.WriteAttributeString("cp", CopParziale(i).ToString(CultureInfo.InvariantCulture))
            writer.WriteAttributeString("cf", CopPieno(i).ToString(CultureInfo.InvariantCulture))
            writer.WriteAttributeString("cr", CR(i).ToString(CultureInfo.InvariantCulture))
            writer.WriteAttributeString("f", fCOP(i).ToString(CultureInfo.InvariantCulture))
            writer.WriteEndElement()
        Next
    End Sub

    ''' <summary>Reads the "b" elements written by WriteXml and stops on the closing element.</summary>
    Public Sub ReadXml(ByVal reader As XmlReader)
        Dim i As Integer = 0
        reader.MoveToContent()
        Do While reader.NodeType = XmlNodeType.Element AndAlso reader.Name = "b"
            If i < TRif.Length Then
                TRif(i) = Valore(reader, "t")
                PLR(i) = Valore(reader, "plr")
                PUtile(i) = Valore(reader, "pu")
                CopParziale(i) = Valore(reader, "cp")
                CopPieno(i) = Valore(reader, "cf")
                CR(i) = Valore(reader, "cr")
                fCOP(i) = Valore(reader, "f")
            End If
            i += 1
            reader.Skip()
            reader.MoveToContent()
        Loop
    End Sub

    Private Shared Function Valore(ByVal reader As XmlReader, ByVal nome As String) As Double
        Dim s As String = reader.GetAttribute(nome)
        If String.IsNullOrEmpty(s) Then Return 0
        Return Double.Parse(s, CultureInfo.InvariantCulture)
    End Function
End Class
