' Holds twelve values in Teta_a at indices 0 to 11. They can be zeroed, written to and read from
' XML as twelve repeated Teta_a elements, and cloned through a shared serializer helper.
Imports System.Xml.Serialization
Imports System.Xml

''' <summary>
''' These XmlRoot and XmlElement names apply only to XmlSerializer. ReadXml and WriteXml below use
''' clAccumulo_OUTPUT_Teta and Teta_a instead.
''' </summary>
<Serializable(),XmlRoot("AccT_Out")> _
Public Class clAccumulo_OUTPUT_Teta
   Implements System.ICloneable

   <XmlElement("o1")> _
   Public Teta_a() As Double

   Public Sub New()

      ReDim Teta_a(11)

   End Sub

   Public Sub Azzero()

      Array.Clear(Teta_a, 0, 12)

   End Sub

   Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
      On Error Resume Next

      If reader.Name = "clAccumulo_OUTPUT_Teta" Then
         reader.ReadStartElement("clAccumulo_OUTPUT_Teta")

         ' Reads at most twelve values and stops taking them once the current node is not Teta_a.
         ' Slots that are not read keep their earlier values.
         For i As Integer = 0 To 11
            If reader.Name = "Teta_a" Then Teta_a(i) = Val(reader.ReadElementString("Teta_a"))
         Next

         reader.ReadEndElement()
      End If
   End Sub
   Public Sub WriteXml(ByVal writer As XmlWriter)
      On Error Resume Next

      writer.WriteStartElement("clAccumulo_OUTPUT_Teta")

      For i As Integer = 0 To 11
         writer.WriteElementString("Teta_a", Str(Teta_a(i)))
      Next

      writer.WriteEndElement()

   End Sub


   Public Function Clone() As Object Implements System.ICloneable.Clone
      On Error Resume Next
      Dim obj As clAccumulo_OUTPUT_Teta = RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(clAccumulo_OUTPUT_Teta))
      Return obj
   End Function
End Class
