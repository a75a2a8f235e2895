' Holds an integer ID and eighteen Double values in three groups with the prefixes H_, W_ and C_,
' each group having the same six suffixes, and stores them as one gen element with one attribute
' per value. WriteXml always writes the ID, and writes each value only when it is above zero.
' ReadXml reads back whichever attributes are present and leaves the other properties unchanged.
' Clone gives a fully independent copy, because every field is a value type. Both XML methods run
' under On Error Resume Next, so a statement that throws is skipped and the next one still runs.
Imports System.Xml
Imports System.Xml.Serialization

Namespace EN_ISO_DIS_52016
<Serializable>
Public Class clEN_ISO_DIS_52016_Generatore
    Implements ICloneable, IXmlSerializable

    ''' <summary>
    ''' ID is the key that clEN_ISO_DIS_52016_Generatori.Find matches on; it is written to attribute
    ''' g, and this class does not check that it is unique.
    ''' </summary>
    Public Property ID As Integer

    ''' <summary>
    ''' Every Double backing field starts at 0, which is also the value a new instance keeps when
    ''' WriteXml left out that attribute.
    ''' </summary>
    Dim _H_Qgn_in As Double
    Public Property H_Qgn_in As Double
        Get
            Return Me._H_Qgn_in
        End Get
        Set(value As Double)
            Me._H_Qgn_in = value
        End Set
    End Property

    Dim _H_Qgn_out As Double
    Public Property H_Qgn_out As Double
        Get
            Return Me._H_Qgn_out
        End Get
        Set(value As Double)
            Me._H_Qgn_out = value
        End Set
    End Property

    Dim _H_Qaux As Double
    Public Property H_Qaux As Double
        Get
            Return Me._H_Qaux
        End Get
        Set(value As Double)
            Me._H_Qaux = value
        End Set
    End Property

    Dim _H_Qel As Double
    Public Property H_Qel As Double
        Get
            Return Me._H_Qel
        End Get
        Set(value As Double)
            Me._H_Qel = value
        End Set
    End Property

    Dim _H_Qos_POMPE As Double
    Public Property H_Qos_POMPE As Double
        Get
            Return Me._H_Qos_POMPE
        End Get
        Set(value As Double)
            Me._H_Qos_POMPE = value
        End Set
    End Property

    Dim _H_Qgn_in_elettrico As Double
    Public Property H_Qgn_in_elettrico As Double
        Get
            Return Me._H_Qgn_in_elettrico
        End Get
        Set(value As Double)
            Me._H_Qgn_in_elettrico = value
        End Set
    End Property


    ''' <summary>
    ''' Each group maps its members, in this order, to its letter plus 1 to 6: w1 is W_Qgn_in and w6
    ''' is W_Qgn_in_elettrico, like h1 to h6 for the H_ group.
    ''' </summary>
    Dim _W_Qgn_in As Double
    Public Property W_Qgn_in As Double
        Get
            Return Me._W_Qgn_in
        End Get
        Set(value As Double)
            Me._W_Qgn_in = value
        End Set
    End Property

    Dim _W_Qgn_out As Double
    Public Property W_Qgn_out As Double
        Get
            Return Me._W_Qgn_out
        End Get
        Set(value As Double)
            Me._W_Qgn_out = value
        End Set
    End Property

    Dim _W_Qaux As Double
    Public Property W_Qaux As Double
        Get
            Return Me._W_Qaux
        End Get
        Set(value As Double)
            Me._W_Qaux = value
        End Set
    End Property

    Dim _W_Qel As Double
    Public Property W_Qel As Double
        Get
            Return Me._W_Qel
        End Get
        Set(value As Double)
            Me._W_Qel = value
        End Set
    End Property

    Dim _W_Qos_POMPE As Double
    Public Property W_Qos_POMPE As Double
        Get
            Return Me._W_Qos_POMPE
        End Get
        Set(value As Double)
            Me._W_Qos_POMPE = value
        End Set
    End Property

    Dim _W_Qgn_in_elettrico As Double
    Public Property W_Qgn_in_elettrico As Double
        Get
            Return Me._W_Qgn_in_elettrico
        End Get
        Set(value As Double)
            Me._W_Qgn_in_elettrico = value
        End Set
    End Property


    ''' <summary>
    ''' The C_ group follows the same order and maps to c1 through c6.
    ''' </summary>
    Dim _C_Qgn_in As Double
    Public Property C_Qgn_in As Double
        Get
            Return Me._C_Qgn_in
        End Get
        Set(value As Double)
            Me._C_Qgn_in = value
        End Set
    End Property

    Dim _C_Qgn_out As Double
    Public Property C_Qgn_out As Double
        Get
            Return Me._C_Qgn_out
        End Get
        Set(value As Double)
            Me._C_Qgn_out = value
        End Set
    End Property

    Dim _C_Qaux As Double
    Public Property C_Qaux As Double
        Get
            Return Me._C_Qaux
        End Get
        Set(value As Double)
            Me._C_Qaux = value
        End Set
    End Property

    Dim _C_Qel As Double
    Public Property C_Qel As Double
        Get
            Return Me._C_Qel
        End Get
        Set(value As Double)
            Me._C_Qel = value
        End Set
    End Property

    Dim _C_Qos_POMPE As Double
    Public Property C_Qos_POMPE As Double
        Get
            Return Me._C_Qos_POMPE
        End Get
        Set(value As Double)
            Me._C_Qos_POMPE = value
        End Set
    End Property

    Dim _C_Qgn_in_elettrico As Double
    Public Property C_Qgn_in_elettrico As Double
        Get
            Return Me._C_Qgn_in_elettrico
        End Get
        Set(value As Double)
            Me._C_Qgn_in_elettrico = value
        End Set
    End Property

#Region "Clone"
    Public Function Clone() As Object Implements ICloneable.Clone
        ' MemberwiseClone copies ID and every Double by value, so a change to the copy never
        ' reaches this instance.
        Dim o As clEN_ISO_DIS_52016_Generatore = CType(Me.MemberwiseClone(), clEN_ISO_DIS_52016_Generatore)

        Return o
    End Function
#End Region


#Region "XmlSerializable"
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        ' The reader is used only when it is on a gen element; on any other node the method
        ' returns without moving the reader, and the properties keep their values.
        If reader.Name = "gen" Then

            ' Val reads the leading numeric text with a period as the decimal separator whatever
            ' the culture, and skips the leading blank that WriteXml leaves in g, so " 7" gives ID
            ' 7.
            Me.ID = Val(reader.GetAttribute("g"))
            ' Each read is guarded by MoveToAttribute, so an absent attribute leaves its property
            ' as it was; for example, -3 is never written and therefore reads back as 0 on a new
            ' instance.
            If reader.MoveToAttribute("h1") Then Me.H_Qgn_in = Val(reader.GetAttribute("h1"))
            If reader.MoveToAttribute("h2") Then Me.H_Qgn_out = Val(reader.GetAttribute("h2"))
            If reader.MoveToAttribute("h3") Then Me.H_Qaux = Val(reader.GetAttribute("h3"))
            If reader.MoveToAttribute("h4") Then Me.H_Qel = Val(reader.GetAttribute("h4"))
            If reader.MoveToAttribute("h5") Then Me.H_Qos_POMPE = Val(reader.GetAttribute("h5"))
            If reader.MoveToAttribute("h6") Then Me.H_Qgn_in_elettrico = Val(reader.GetAttribute("h6"))

            If reader.MoveToAttribute("w1") Then Me.W_Qgn_in = Val(reader.GetAttribute("w1"))
            If reader.MoveToAttribute("w2") Then Me.W_Qgn_out = Val(reader.GetAttribute("w2"))
            If reader.MoveToAttribute("w3") Then Me.W_Qaux = Val(reader.GetAttribute("w3"))
            If reader.MoveToAttribute("w4") Then Me.W_Qel = Val(reader.GetAttribute("w4"))
            If reader.MoveToAttribute("w5") Then Me.W_Qos_POMPE = Val(reader.GetAttribute("w5"))
            If reader.MoveToAttribute("w6") Then Me.W_Qgn_in_elettrico = Val(reader.GetAttribute("w6"))

            If reader.MoveToAttribute("c1") Then Me.C_Qgn_in = Val(reader.GetAttribute("c1"))
            If reader.MoveToAttribute("c2") Then Me.C_Qgn_out = Val(reader.GetAttribute("c2"))
            If reader.MoveToAttribute("c3") Then Me.C_Qaux = Val(reader.GetAttribute("c3"))
            If reader.MoveToAttribute("c4") Then Me.C_Qel = Val(reader.GetAttribute("c4"))
            If reader.MoveToAttribute("c5") Then Me.C_Qos_POMPE = Val(reader.GetAttribute("c5"))
            If reader.MoveToAttribute("c6") Then Me.C_Qgn_in_elettrico = Val(reader.GetAttribute("c6"))

            ' The reader is still on an attribute; ReadStartElement moves back to the owning gen
            ' element and consumes it, which for an empty element such as <gen g="1"/> also
            ' finishes the element.
            reader.ReadStartElement("gen")

            ' In the non-empty form <gen ...></gen> the reader stops on the end tag, so it is
            ' consumed here and the reader ends past the element in both forms.
            If reader.Name = "gen" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

    End Sub


    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("gen")

        ' Str always uses a period as the decimal separator and puts a blank before non-negative
        ' numbers; that blank stays in g, while every value below is trimmed.
        writer.WriteAttributeString("g", Str(Me.ID))

        ' Only values above zero are written: H_Qgn_in = 2.5 gives h1="2.5", while 0 or -1 gives
        ' no attribute at all.
        If Me.H_Qgn_in > 0 Then writer.WriteAttributeString("h1", Str(Me.H_Qgn_in).Trim)
        If Me.H_Qgn_out > 0 Then writer.WriteAttributeString("h2", Str(Me.H_Qgn_out).Trim)
        If Me.H_Qaux > 0 Then writer.WriteAttributeString("h3", Str(Me.H_Qaux).Trim)
        If Me.H_Qel > 0 Then writer.WriteAttributeString("h4", Str(Me.H_Qel).Trim)
        If Me.H_Qos_POMPE > 0 Then writer.WriteAttributeString("h5", Str(Me.H_Qos_POMPE).Trim)
        If Me.H_Qgn_in_elettrico > 0 Then writer.WriteAttributeString("h6", Str(Me.H_Qgn_in_elettrico).Trim)

        If Me.W_Qgn_in > 0 Then writer.WriteAttributeString("w1", Str(Me.W_Qgn_in).Trim)
        If Me.W_Qgn_out > 0 Then writer.WriteAttributeString("w2", Str(Me.W_Qgn_out).Trim)
        If Me.W_Qaux > 0 Then writer.WriteAttributeString("w3", Str(Me.W_Qaux).Trim)
        If Me.W_Qel > 0 Then writer.WriteAttributeString("w4", Str(Me.W_Qel).Trim)
        If Me.W_Qos_POMPE > 0 Then writer.WriteAttributeString("w5", Str(Me.W_Qos_POMPE).Trim)
        If Me.W_Qgn_in_elettrico > 0 Then writer.WriteAttributeString("w6", Str(Me.W_Qgn_in_elettrico).Trim)

        If Me.C_Qgn_in > 0 Then writer.WriteAttributeString("c1", Str(Me.C_Qgn_in).Trim)
        If Me.C_Qgn_out > 0 Then writer.WriteAttributeString("c2", Str(Me.C_Qgn_out).Trim)
        If Me.C_Qaux > 0 Then writer.WriteAttributeString("c3", Str(Me.C_Qaux).Trim)
        If Me.C_Qel > 0 Then writer.WriteAttributeString("c4", Str(Me.C_Qel).Trim)
        If Me.C_Qos_POMPE > 0 Then writer.WriteAttributeString("c5", Str(Me.C_Qos_POMPE).Trim)
        If Me.C_Qgn_in_elettrico > 0 Then writer.WriteAttributeString("c6", Str(Me.C_Qgn_in_elettrico).Trim)

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' No schema is supplied, so reading and writing depend only on ReadXml and WriteXml.
    ''' </summary>
    Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
#End Region

End Class
End Namespace
