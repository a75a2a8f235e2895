' Holds one record, identified by a GUID string and a Servizio value, together with five Double
' quantities, and stores it as one si element. WriteXml always writes s1 and s2, and writes each
' Double only when it is above zero. ReadXml reads back the attributes that are present and leaves
' the other properties unchanged. Clone gives an independent copy, because the fields are value
' types or immutable strings.
Imports System.Xml
Imports System.Xml.Serialization

Namespace EN_ISO_DIS_52016
<Serializable>
Public Class clEN_ISO_DIS_52016_SistemaImpiantistico
    Implements ICloneable, IXmlSerializable

    ''' <summary>
    ''' Codice Univoco che serve a collegare il sistema emissione al suo terminale
    ''' </summary>
    Public Property GUID As String

    ''' <summary>
    ''' clEN_ISO_DIS_52016_SistemiImpiantistici.Find uses this value to select every record for one
    ''' service.
    ''' </summary>
    Public Property Servizio As clDati.E_SINGOLO_SERVIZIO

    Dim _Qd_in As Double
    Public Property Qd_in As Double
        Get
            Return Me._Qd_in
        End Get
        Set(value As Double)
            Me._Qd_in = value
        End Set
    End Property

    Dim _Qgn_out As Double
    Public Property Qgn_out As Double
        Get
            Return Me._Qgn_out
        End Get
        Set(value As Double)
            Me._Qgn_out = value
        End Set
    End Property

    Dim _Qaux_d As Double
    Public Property Qaux_d As Double
        Get
            Return Me._Qaux_d
        End Get
        Set(value As Double)
            Me._Qaux_d = value
        End Set
    End Property

    Dim _Qhr As Double
    Public Property Qhr As Double
        Get
            Return Me._Qhr
        End Get
        Set(value As Double)
            Me._Qhr = value
        End Set
    End Property

    Dim _Fi_des As Double
    Public Property Fi_des As Double
        Get
            Return Me._Fi_des
        End Get
        Set(value As Double)
            Me._Fi_des = value
        End Set
    End Property


#Region "Clone"
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim o As clEN_ISO_DIS_52016_SistemaImpiantistico = CType(Me.MemberwiseClone(), clEN_ISO_DIS_52016_SistemaImpiantistico)

        Return o
    End Function
#End Region

#Region "XmlSerializable"
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        If reader.Name = "si" Then

            ' GetAttribute returns Nothing when s1 is absent, so GUID then becomes Nothing rather
            ' than an empty string.
            Me.GUID = reader.GetAttribute("s1")
            ' Val turns the numeric text of s2 into the enum's number; for example, "2" selects
            ' the member whose value is 2.
            Me.Servizio = Val(reader.GetAttribute("s2"))
            ' An attribute that WriteXml left out because its value was zero or negative leaves
            ' the property as it was.
            If reader.MoveToAttribute("d1") Then Me.Qd_in = Val(reader.GetAttribute("d1"))
            If reader.MoveToAttribute("d2") Then Me.Qgn_out = Val(reader.GetAttribute("d2"))
            If reader.MoveToAttribute("d3") Then Me.Qaux_d = Val(reader.GetAttribute("d3"))
            If reader.MoveToAttribute("f1") Then Me.Qhr = Val(reader.GetAttribute("f1"))
            If reader.MoveToAttribute("p1") Then Me.Fi_des = Val(reader.GetAttribute("p1"))

            ' MoveToElement returns the reader from the last attribute it visited to the si
            ' element, so that ReadStartElement consumes that element.
            reader.MoveToElement()
            reader.ReadStartElement("si")

            ' Consumes the end tag of a non-empty si element, so the reader ends past the element
            ' whether it is empty or not.
            If reader.Name = "si" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("si")

        writer.WriteAttributeString("s1", Me.GUID)
        ' Converting an enum to String gives its number, which is the form that Val reads back in
        ' ReadXml.
        writer.WriteAttributeString("s2", Me.Servizio)

        ' Values not above zero are left out; for example, Qd_in = 0 writes no d1 attribute.
        If Me.Qd_in > 0 Then writer.WriteAttributeString("d1", Str(Me.Qd_in).Trim)
        If Me.Qgn_out > 0 Then writer.WriteAttributeString("d2", Str(Me.Qgn_out).Trim)
        If Me.Qaux_d > 0 Then writer.WriteAttributeString("d3", Str(Me.Qaux_d).Trim)
        If Me.Qhr > 0 Then writer.WriteAttributeString("f1", Str(Me.Qhr).Trim)
        If Me.Fi_des > 0 Then writer.WriteAttributeString("p1", Str(Me.Fi_des).Trim)

        writer.WriteEndElement()

    End Sub

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
#End Region

End Class
End Namespace
