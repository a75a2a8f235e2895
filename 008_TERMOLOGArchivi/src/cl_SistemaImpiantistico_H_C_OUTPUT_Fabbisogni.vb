' Keeps two twelve-slot Double arrays, Qprimo and Qhr, with a seasonal total of Qhr, XML
' persistence and a deep copy. The XML wrapper name and the Qprimo element name ("QprimoH") differ
' from the class and field names, so reading and writing must use the same spellings. Unlike the
' other methods, ReadXml has no error handler, so an exception from the XML reader reaches the
' caller.
Imports TERMOLOG.Strumenti
Imports System.Xml.Serialization
Imports System.IO

<Serializable()>
Public Class cl_SistemaImpiantistico_H_C_OUTPUT_Fabbisogni
    Implements IXmlSerializable
    Implements ICloneable

  Public Qprimo() As Double
  Public Qhr() As Double  '' AGGIUNTO IL 31/10/2016 CODICE


  Public Sub New()
    ReDim Qprimo(11)
    ReDim Qhr(11)
  End Sub

    Public Sub Azzero()
        On Error Resume Next
        Array.Clear(Qprimo, 0, 12)
        Array.Clear(Qhr, 0, 12)
    End Sub


  ''' <summary>
  ''' Sums all twelve Qhr values, e.g. 100 at index 0 and at index 1 with zero elsewhere gives 200;
  ''' the total is recomputed on every read.
  ''' </summary>
  Public ReadOnly Property Qhr_Stagionale() As Double
        Get
            Dim Tot As Double = 0
            For i As Integer = 0 To 11
                Tot += Qhr(i)
            Next
            Return Tot
        End Get
  End Property


#Region " IMPLEMENTS IXmlSerializable           ...................................................                                                                                         "

  ''' <summary> Returns null reference. </summary>
  Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
    Return Nothing
  End Function

  ''' <summary> Reads an XML into the class.
  ''' Must have 2 vector in input of 12 elements 
  ''' </summary>
  Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' If the reader is not on the wrapper element, nothing is read and both arrays keep their
        ' values.
        If reader.Name <> "cl_SistemaImpiantistico_H_OUTPUT_FabbisognoIdealeNetto" Then Return
        reader.ReadStartElement("cl_SistemaImpiantistico_H_OUTPUT_FabbisognoIdealeNetto")
        For i As Integer = 0 To 11
            ' At each index the Qprimo test runs before the Qhr test, matching the write order; a
            ' bare "QprimoH" or "Qhr" with no index fills the slot the loop is at.
            If reader.Name = "QprimoH" Or reader.Name = "QprimoH" + i.ToString Then Qprimo(i) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qhr" Or reader.Name = "Qhr" + i.ToString Then Qhr(i) = Val(reader.ReadElementString(reader.Name)) '' AGGIUNTO IL 31/10/2016 CODICE
        Next
        If reader.Name = "cl_SistemaImpiantistico_H_OUTPUT_FabbisognoIdealeNetto" Then
            If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub

  ''' <summary>Saves an XML file.
  ''' All Object fields will be saved, info won't be lost. </summary>
  Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("cl_SistemaImpiantistico_H_OUTPUT_FabbisognoIdealeNetto")
        For i As Integer = 0 To 11
            ' Only non-zero values are written; absent ones keep their prior value when read back,
            ' which is zero on a new instance.
            If Qprimo(i) <> 0 Then writer.WriteElementString("QprimoH" + i.ToString, Str(Qprimo(i)))
            If Qhr(i) <> 0 Then writer.WriteElementString("Qhr" + i.ToString, Str(Qhr(i))) '' AGGIUNTO IL 31/10/2016 CODICE
        Next
        writer.WriteEndElement()
  End Sub


#End Region
#Region " Clone ICloneable       ... . . . . . . . . . . . . . . . . . . . . . . . . . . . . . .                                                                                "

  ''' <summary>Creation of a totally new copy of this class.</summary>
  Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        ' The copy gets its own arrays; MemberwiseClone alone would leave both objects sharing
        ' Qprimo and Qhr.
        Dim Obj As cl_SistemaImpiantistico_H_C_OUTPUT_Fabbisogni = CType(Me.MemberwiseClone(), cl_SistemaImpiantistico_H_C_OUTPUT_Fabbisogni)
        Obj.Qprimo = CType(Qprimo.Clone(), Double())
        Obj.Qhr = CType(Qhr.Clone(), Double())
        Return Obj
    End Function

#End Region

End Class
