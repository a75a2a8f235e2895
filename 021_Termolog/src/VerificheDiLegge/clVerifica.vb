' Two XML-serializable classes track a check over a list of elements: clVerifica holds elements
' with one VerificaOK/Verificato pair, and clVerificaDoppia holds elements with a second pair as
' well. Each class counts the flagged elements and the verified ones, and reports completion when
' the two counts match. ReadXml and WriteXml delegate to the overridable FromXml and ToXml. These
' write and read an optional "t" element, a "vr" flag and an "elementi" block of "elV" children,
' each handled by the element's own ReadXml/WriteXml. Reading assumes the same order as writing,
' and every XML routine swallows errors with On Error Resume Next.
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization

Namespace VerificheDiLegge

    <Serializable>
    Public Class clVerifica
        Implements IXmlSerializable

        Public Property Tag As String = String.Empty

        Public Property VerificaRichiesta As Boolean = False

        Public Property ElementiVerificati As New List(Of clElementoVerificato)

        ''' <summary>
        ''' Counts elements whose VerificaOK is set; a null list gives 0.
        ''' </summary>
        Public ReadOnly Property NrVerifiche As Integer
            Get
                If ElementiVerificati Is Nothing Then Return 0

                Return ElementiVerificati.
                        Where(Function(x) x.VerificaOK).
                        Count
            End Get
        End Property

        ''' <summary>
        ''' Counts elements that have both VerificaOK and Verificato set, so the result never
        ''' exceeds NrVerifiche; with three elements, two flagged and one of those verified, this
        ''' gives 1 against NrVerifiche 2.
        ''' </summary>
        Public ReadOnly Property NrVerificati As Integer
            Get
                If ElementiVerificati Is Nothing Then Return 0

                Return ElementiVerificati.
                        Where(Function(x) x.VerificaOK AndAlso x.Verificato).
                        Count
            End Get
        End Property

        ''' <summary>
        ''' Compares the two counts, so 2 against 1 gives False; an empty list gives 0 = 0 and so
        ''' True, while a null list gives False.
        ''' </summary>
        Public ReadOnly Property Verificata As Boolean
            Get
                If ElementiVerificati Is Nothing Then Return False

                Return NrVerifiche = NrVerificati
            End Get
        End Property

#Region "Xml"
        ''' <summary>
        ''' Consumes the wrapper start tag, lets FromXml read the content, then closes the wrapper
        ''' only if the reader has stopped on an end tag.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' A failing step moves on to the next statement, so malformed input leaves a partly
            ' filled object instead of raising an exception.
            On Error Resume Next
            reader.ReadStartElement()
            FromXml(reader)
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End Sub

        Protected Overridable Sub FromXml(reader As XmlReader)
            On Error Resume Next
            ' "t" is optional because ToXml omits it for an empty Tag; when it is absent, Tag
            ' keeps its current value.
            If reader.Name = "t" Then
                Tag = reader.ReadElementString("t")
            End If
            ' The element text is converted implicitly to Boolean, which matches the
            ' "True"/"False" text that ToXml writes.
            VerificaRichiesta = reader.ReadElementString("vr")
            ' Replaces the list, so any elements held before reading are discarded.
            ElementiVerificati = New List(Of clElementoVerificato)
            reader.ReadStartElement("elementi")
            ' Each pass depends on the element's ReadXml moving the reader past its own "elV"
            ' element, so the next child or the closing tag is reached.
            While reader.Name = "elV"
                Dim elemV As New clElementoVerificato
                elemV.ReadXml(reader)
                Me.ElementiVerificati.Add(elemV)
                elemV = Nothing
            End While
            If reader.Name = "elementi" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End Sub

        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next
            ToXml(writer)
        End Sub

        ''' <summary>
        ''' The write order t, vr, elementi must stay in step with the read order in FromXml; null
        ''' entries are skipped.
        ''' </summary>
        Protected Overridable Sub ToXml(writer As XmlWriter)
            On Error Resume Next
            If Not String.IsNullOrEmpty(Tag) Then writer.WriteElementString("t", Tag)
            writer.WriteElementString("vr", VerificaRichiesta)
            writer.WriteStartElement("elementi")

            If Me.ElementiVerificati IsNot Nothing Then
                For Each elemV In Me.ElementiVerificati
                    If elemV IsNot Nothing Then elemV.WriteXml(writer)
                Next
            End If

            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' No schema is supplied, which is the usual return value for IXmlSerializable.GetSchema.
        ''' </summary>
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function
#End Region

    End Class

    <Serializable>
    Public Class clVerificaDoppia
        Implements IXmlSerializable

        Public Property Tag As String = String.Empty

        Public Property VerificaRichiesta As Boolean = False

        Public Property ElementiVerificati As New List(Of clElementoVerificatoDoppio)

        ''' <summary>
        ''' An element is counted once if either flag is set, even when both are set.
        ''' </summary>
        Public ReadOnly Property NrVerifiche As Integer
            Get
                If ElementiVerificati Is Nothing Then Return 0

                Return ElementiVerificati.
                        Where(Function(x) x.VerificaOK OrElse x.VerificaOK2).
                        Count
            End Get
        End Property

        ''' <summary>
        ''' An element counts as verified when either flagged pair is complete; with both flags set,
        ''' Verificato True and Verificato2 False, it still counts.
        ''' </summary>
        Public ReadOnly Property NrVerificati As Integer
            Get
                If ElementiVerificati Is Nothing Then Return 0

                Return ElementiVerificati.
                        Where(Function(x) (x.VerificaOK AndAlso x.Verificato) OrElse (x.VerificaOK2 AndAlso x.Verificato2)).
                        Count
            End Get
        End Property

        Public ReadOnly Property Verificata As Boolean
            Get
                If ElementiVerificati Is Nothing Then Return False

                Return NrVerifiche = NrVerificati
            End Get
        End Property

#Region "Xml"
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error Resume Next
            reader.ReadStartElement()
            FromXml(reader)
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End Sub

        Protected Overridable Sub FromXml(reader As XmlReader)
            On Error Resume Next
            If reader.Name = "t" Then
                Tag = reader.ReadElementString("t")
            End If
            VerificaRichiesta = reader.ReadElementString("vr")
            ElementiVerificati = New List(Of clElementoVerificatoDoppio)
            reader.ReadStartElement("elementi")
            While reader.Name = "elV"
                Dim elemV As New clElementoVerificatoDoppio
                elemV.ReadXml(reader)
                Me.ElementiVerificati.Add(elemV)
                elemV = Nothing
            End While
            If reader.Name = "elementi" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End Sub

        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next
            ToXml(writer)
        End Sub

        Protected Overridable Sub ToXml(writer As XmlWriter)
            On Error Resume Next
            If Not String.IsNullOrEmpty(Tag) Then writer.WriteElementString("t", Tag)
            writer.WriteElementString("vr", VerificaRichiesta)
            writer.WriteStartElement("elementi")
            For Each elemV In Me.ElementiVerificati
                elemV.WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function
#End Region

    End Class

End Namespace
