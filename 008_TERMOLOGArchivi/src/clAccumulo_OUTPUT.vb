' Holds two result accumulators of 12 doubles each, one with a single series Ql_W_s and one with
' two series Ql_s and Qlrh_s. Each class can zero its arrays, sum them into a season total, write
' and read them as hand-built XML, and clone itself through Serializzatore. WriteXml and ReadXml
' must use the same element names and order, because ReadXml only consumes elements in the order
' WriteXml emits them.
Imports System.Xml
Imports System.Xml.Serialization
Imports RensaTra
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi
Imports Meta.Numerics.Statistics
''' <summary>
''' tipi di struttura di accumulo
''' </summary>
<Serializable(), XmlRoot("AccW_Out")> _
Public Class clAccumulo_OUTPUT_W
    Implements ICloneable

#Region "Dichiarazioni"
    <XmlElement("o1")> Public Ql_W_s(11) As Double 'fabbisogno sensibile ric_w [W]
#End Region

#Region "Comportamenti"
    Sub Azzero()
        ' Clears all 12 slots, indices 0 to 11, to 0.
        Array.Clear(Ql_W_s, 0, 12)
    End Sub
#End Region

#Region "Proprietà"
    ReadOnly Property Ql_W_s_Stagionale() As Double
        Get
            ' Adds up all 12 slots. For example, 100 in each slot gives 1200.
            Dim tmp As Double = 0
            For i As Integer = 0 To 11
                tmp += Ql_W_s(i)
            Next
            Return tmp
        End Get
    End Property
#End Region

#Region "IXmlSerializable "
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        ' With this set, any failing step, such as a malformed element, is skipped and reading
        ' goes on, so unread slots keep their previous values.
        On Error Resume Next
        If reader.Name <> "clAccumulo_OUTPUT_W" Then Exit Sub

        reader.ReadStartElement("clAccumulo_OUTPUT_W")

        For i As Integer = 0 To 11
            ' A slot is read only when the reader is on a Ql_W_s element. Val turns the text
            ' written by Str, such as " 12.5", back into 12.5.
            If reader.Name = "Ql_W_s" Then Ql_W_s(i) = Val(reader.ReadElementString("Ql_W_s"))
        Next
        reader.ReadEndElement()
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("clAccumulo_OUTPUT_W")
        For i As Integer = 0 To 11
            ' Writes 12 sibling Ql_W_s elements. Str uses a dot decimal separator and adds a
            ' leading space for non-negative numbers.
            writer.WriteElementString("Ql_W_s", Str(Ql_W_s(i)))
        Next
        writer.WriteEndElement()
    End Sub
#End Region

#Region "ICloneable "
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        ' Copying is delegated to Serializzatore. Any error leaves r as Nothing.
        Dim r As clAccumulo_OUTPUT_W = Serializzatore.Serializzatore.Clone(Me, GetType(clAccumulo_OUTPUT_W))
        Clone = r
    End Function
#End Region

End Class

''' <summary>
''' tipi di struttura di accumulo
''' </summary>
<Serializable(), XmlRoot("AccHC_Out")> _
Public Class clAccumulo_OUTPUT_H_C
    Implements ICloneable

#Region "Dichiarazioni"
    <XmlElement("o1")> Public Ql_s(11) As Double 'fabbisogno sensibile ric [W]
    <XmlElement("o2")> Public Qlrh_s(11) As Double 'fabbisogno latenteh [W]
#End Region

#Region "Comportamenti"
    Sub Azzero()
        Array.Clear(Ql_s, 0, 12)
        Array.Clear(Qlrh_s, 0, 12)
    End Sub
#End Region

#Region "Proprietà"
    ReadOnly Property Ql_s_Stagionale() As Double
        Get
            ' Sums all 12 slots of Ql_s.
            Dim tmp As Double = 0
            For i As Integer = 0 To 11
                tmp += Ql_s(i)
            Next
            Return tmp
        End Get
    End Property

    ReadOnly Property Qlrh_s_Stagionale() As Double
        Get
            Dim tmp As Double = 0
            For i As Integer = 0 To 11
                tmp += Qlrh_s(i)
            Next
            Return tmp
        End Get
    End Property
#End Region

#Region "IXmlSerializable "
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        ' The wrapper name here matches the one WriteXml uses, which drops the _C.
        If reader.Name <> "clAccumulo_OUTPUT_H" Then Exit Sub

        reader.ReadStartElement("clAccumulo_OUTPUT_H")

        For i As Integer = 0 To 11
            ' Elements come in pairs, Ql_s then Qlrh_s for each index, matching the interleaved
            ' order in WriteXml.
            If reader.Name = "Ql_s" Then Ql_s(i) = Val(reader.ReadElementString("Ql_s"))
            If reader.Name = "Qlrh_s" Then Qlrh_s(i) = Val(reader.ReadElementString("Qlrh_s"))
        Next
        reader.ReadEndElement()
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("clAccumulo_OUTPUT_H")
        For i As Integer = 0 To 11
            writer.WriteElementString("Ql_s", Str(Ql_s(i)))
            writer.WriteElementString("Qlrh_s", Str(Qlrh_s(i)))
        Next
        writer.WriteEndElement()
    End Sub
#End Region

#Region "ICloneable "
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim r As clAccumulo_OUTPUT_H_C = Serializzatore.Serializzatore.Clone(Me, GetType(clAccumulo_OUTPUT_H_C))
        Clone = r
    End Function
#End Region

End Class
