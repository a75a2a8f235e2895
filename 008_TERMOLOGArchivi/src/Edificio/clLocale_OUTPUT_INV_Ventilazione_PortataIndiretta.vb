' Stores two twelve-element Double arrays and two Double values and moves them to and from XML in
' two ways: the XmlElement/XmlAttribute attributes drive standard serialization, while ReadXml and
' WriteXml use short names ("cc", "cd", "c1", "c2") inside a "claip" element. WriteXml leaves out
' zero values, and ReadXml leaves the field unchanged when an element is absent.
Imports System.Xml.Serialization

Namespace Edificio


  <System.Serializable()> _
      <XmlRoot("LVPI_Out")> _
  Public Class clLocale_OUTPUT_INV_Ventilazione_PortataIndiretta


#Region "Dimensionamento del pre post riscaldamento"
    <XmlElement("o3")> Public TetaSup() As Double = New Double(11) {}

#End Region

    <XmlElement("o4")> Public bve_K() As Double = New Double(11) {}
    <XmlAttribute("o1")> Public Property ZNR_SERRA_Btr_x As Double

    <XmlAttribute("o2")> Public Property MUROTROMBE_Eta_v As Double


    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
      On Error Resume Next

      If (reader.Name = "claip") OrElse (reader.Name = "clLocale_OUTPUT_INV_Ventilazione_PortataIndiretta") Then
        Dim isEmpty As Boolean = reader.IsEmptyElement
        reader.ReadStartElement()
        ' An empty element has no end tag, so returning here stops ReadEndElement from running.
        If isEmpty Then Exit Sub

        ' The reader only moves forward when a name matches, so elements must come in the order
        ' WriteXml writes them: cc0, cd0, cc1, cd1, and so on.
        For i As Integer = 0 To 11
          If (reader.Name = "cc" & i) OrElse (reader.Name = "TetaSup" & i) Then TetaSup(i) = Val(reader.ReadElementString())
          If (reader.Name = "cd" & i) OrElse (reader.Name = "bve_K" & i) Then bve_K(i) = Val(reader.ReadElementString())
        Next

        If (reader.Name = "c1") OrElse (reader.Name = "ZNR_SERRA_Btr_x") Then ZNR_SERRA_Btr_x = Val(reader.ReadElementString())
        If (reader.Name = "c2") OrElse (reader.Name = "MUROTROMBE_Eta_v") Then MUROTROMBE_Eta_v = Val(reader.ReadElementString())

        reader.ReadEndElement()
      End If

    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
      On Error Resume Next
      writer.WriteStartElement("claip")

      For i As Integer = 0 To 11
        ' Str always writes a period as the decimal separator, and Val reads one back, so 2.5 is
        ' written as " 2.5" and read back as 2.5.
        If TetaSup(i) <> 0 Then writer.WriteElementString("cc" & i, Str(TetaSup(i)))
        If bve_K(i) <> 0 Then writer.WriteElementString("cd" & i, Str(bve_K(i)))
      Next

      If ZNR_SERRA_Btr_x <> 0 Then writer.WriteElementString("c1", Str(ZNR_SERRA_Btr_x))
      If MUROTROMBE_Eta_v <> 0 Then writer.WriteElementString("c2", Str(MUROTROMBE_Eta_v))

      writer.WriteEndElement()
    End Sub


  End Class

End Namespace
