' The plant wizard's zone connections of a generator (as 024's ProgettoPDC copy)
    <Serializable>
    Public Class clWizardImpianti_Connessione
        Implements System.Xml.Serialization.IXmlSerializable
        Implements System.ICloneable

        Public guidZona As String
        Public Connesso As Boolean

        Sub New()

        End Sub

        Sub New(ByVal _zona As String)
            guidZona = _zona
            Connesso = True
        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "C" Then
                reader.ReadStartElement("C")
                ' Read by position, g then f, in the order WriteXml writes them. Connesso is
                ' parsed from the "True" or "False" text.
                guidZona = reader.ReadElementString
                Connesso = reader.ReadElementString
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("C")
            writer.WriteElementString("g", guidZona)
            ' Connesso is written through implicit conversion as "True" or "False".
            writer.WriteElementString("f", Connesso)
            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.MemberwiseClone()

        End Function


    End Class

    <Serializable>
    Public Class clWizardImpianti_Connessioni
        Inherits List(Of clWizardImpianti_Connessione)
        Implements System.Xml.Serialization.IXmlSerializable
        Implements System.ICloneable

        Sub New()

        End Sub

        Sub New(ByVal _guid As String)
            Add(New clWizardImpianti_Connessione(_guid))
        End Sub

        Public Function TryGetConnessione(guidzona As String, ByRef conness As clWizardImpianti_Connessione) As Boolean
            conness = Nothing
            For i = 0 To Me.Count - 1
                If Me.Item(i).guidZona = "-" Then
                    conness = Me(i)
                    Return True
                End If
                If Me.Item(i).guidZona = guidzona Then
                    conness = Me(i)
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function TryGetConnessione(lista As List(Of String)) As Boolean
            On Error Resume Next
            If Me(0).guidZona = "-" Then
                Return True
            End If

            For i = 0 To Me.Count - 1
                If lista.Contains(Me(i).guidZona) Then Return True
            Next

            Return False

        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            ' Nothing entries are kept so that Count and positions match. Each connection is
            ' copied with MemberwiseClone.
            Dim retValue As New clWizardImpianti_Connessioni
            For Each o As clWizardImpianti_Connessione In Me
                If o Is Nothing Then
                    retValue.Add(Nothing)
                Else
                    retValue.Add(CType(o.Clone(), clWizardImpianti_Connessione))
                End If
            Next
            Return retValue

        End Function

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "TC" Then
                ' "n" decides how many "C" elements are read before the closing "TC" tag.
                Dim ns As Integer = reader.GetAttribute("n")
                Dim vuoto As Boolean = reader.IsEmptyElement
                reader.ReadStartElement("TC")
                For i As Integer = 1 To ns
                    Dim h As clWizardImpianti_Connessione = New clWizardImpianti_Connessione
                    h.ReadXml(reader)
                    Me.Add(h)
                Next
                If Not vuoto Then reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("TC")
            writer.WriteAttributeString("n", Me.Count.ToString())
            For Each o As clWizardImpianti_Connessione In Me
                o.WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

    End Class

