' Keeps three twelve-slot Double arrays and persists them inside an XML wrapper element, writing
' only non-zero values as elements named by field and index (Qd_in0 to Qgn_out11). ReadXml walks
' the indices 0 to 11 in order and, at each one, tests the three names in the order WriteXml
' writes them. Clone gives the copy its own arrays.
Imports TERMOLOG.Strumenti
Imports System.Xml.Serialization
Imports System.IO


<Serializable()>
Public Class cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneDiretta
    Implements IXmlSerializable
    Implements ICloneable

    Public Qd_in() As Double
    Public Qs_in() As Double      'ENTALPIA!!!  FORSE USCITA VERSO GN E POI RIENTRO
    Public Qgn_out() As Double

    Public Sub New()
        ReDim Qd_in(11)
        ReDim Qs_in(11)
        ReDim Qgn_out(11)
    End Sub

    Public Sub Azzero()
        ' An error on one Array.Clear is skipped, so the other arrays are still cleared.
        On Error Resume Next
        Array.Clear(Qd_in, 0, 12)
        Array.Clear(Qs_in, 0, 12)
        Array.Clear(Qgn_out, 0, 12)
    End Sub

#Region " IMPLEMENTS IXmlSerializable           ...................................................                                                                                         "

    ''' <summary> Returns null reference. </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary> Reads an XML into the class.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name <> "cl_SistemaImpiantistico_H_OUTPUT_DistribuzioneDiretta" Then Return
        reader.ReadStartElement("cl_SistemaImpiantistico_H_OUTPUT_DistribuzioneDiretta")
        For i As Integer = 0 To 11
            ' A bare name without an index also matches, and its value goes into the slot the loop
            ' is at; e.g. a lone "Qs_in" read while i is 0 lands in Qs_in(0).
            If reader.Name = "Qd_in" Or reader.Name = "Qd_in" + i.ToString Then Qd_in(i) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qs_in" Or reader.Name = "Qs_in" + i.ToString Then Qs_in(i) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qgn_out" Or reader.Name = "Qgn_out" + i.ToString Then Qgn_out(i) = Val(reader.ReadElementString(reader.Name))
        Next
        ' The closing tag is read only when the reader sits on the wrapper's end element;
        ' otherwise the reader stays where the loop stopped.
        If reader.Name = "cl_SistemaImpiantistico_H_OUTPUT_DistribuzioneDiretta" Then
            If reader.NodeType = System.Xml.XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If
    End Sub


    ''' <summary>Saves an XML file.
    ''' All Object fields will be saved, info won't be lost. </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("cl_SistemaImpiantistico_H_OUTPUT_DistribuzioneDiretta")
        ' Zero values are omitted; on reading they stay at their prior value, which is zero after
        ' New or Azzero.
        For i As Integer = 0 To 11
            If Qd_in(i) <> 0 Then writer.WriteElementString("Qd_in" + i.ToString, Str(Qd_in(i)))
            If Qs_in(i) <> 0 Then writer.WriteElementString("Qs_in" + i.ToString, Str(Qs_in(i)))
            If Qgn_out(i) <> 0 Then writer.WriteElementString("Qgn_out" + i.ToString, Str(Qgn_out(i)))
        Next
        writer.WriteEndElement()
    End Sub


#End Region
#Region " Clone ICloneable       ... . . . . . . . . . . . . . . . . . . . . . . . . . . . . . .                                                                                "

    ''' <summary>Creation of a totally new copy of this class.</summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        ' MemberwiseClone shares the array references, so each array is cloned again to keep the
        ' copy independent of the original.
        Dim Obj As cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneDiretta = CType(Me.MemberwiseClone(), cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneDiretta)
        Obj.Qd_in = CType(Qd_in.Clone(), Double())
        Obj.Qs_in = CType(Qs_in.Clone(), Double())
        Obj.Qgn_out = CType(Qgn_out.Clone(), Double())
        Return Obj
    End Function

#End Region

End Class
