' The plant wizard's generator list and terminals per zone (as 024's ProgettoPDC copy)
    <Serializable>
    Public Class clWizardImpianti_Generatori
        Inherits List(Of clWizardImpianti_Generatore)
        Implements System.ICloneable
        Implements Xml.Serialization.IXmlSerializable

        Sub New()
        End Sub

        Public Function Find(_guid As String) As clWizardImpianti_Generatore
            For Each gen In Me
                If gen.GUID = _guid Then Return gen
            Next
            Return Nothing
        End Function

        Public Sub swap(id1 As Integer, id2 As Integer)
            On Error Resume Next
            ' Each slot receives the result of Clone, not the original object. After the swap,
            ' references held elsewhere no longer point into the list.
            Dim b As clWizardImpianti_Generatore = Me(id1).Clone
            Me(id1) = Me(id2).Clone
            Me(id2) = b
        End Sub

        Public Enum E_GENERATORI
            Nullo = 0
            Caldaia = 1
            CaminoStufa = 2
            TermoconvettoreElettrico = 3
            TermoconvettoreGas = 4
            Biomassa = 5
            AriaCalda = 6
            PDC = 7
            Split = 8
            Ibrido = 9
            Geotermia = 10
            VRFVRV = 11
            Teleriscaldamento = 12
            MacchinaFrigo = 13
            ScaldaAcquaGasGasolio = 14
            BoilerElettrico = 15
            ScaldaAcquaPDC = 16
            Tuttaria = 17
            AriaPrimaria = 18
            MicroCogenerazione = 19
            SolareTermico = 20
            Fotovoltaico = 21


        End Enum

        Public Function hoH2O() As Boolean
            For Each gen In Me
                If gen.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua Then Return True
            Next
            Return False
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim m As New System.IO.MemoryStream
            Dim bf As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' This is a deep copy made by a binary round trip. Every object reachable from the
            ' list must be marked Serializable, or Serialize throws.
            bf.Serialize(m, Me)
            ' Serialize leaves the stream at its end. Without rewinding, Deserialize would find
            ' nothing to read.
            m.Seek(0, System.IO.SeekOrigin.Begin)

            Dim retValue As clWizardImpianti_Generatori = bf.Deserialize(m)
            m.Close()
            Return retValue

        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' At the start of a document Name is empty, so MoveToContent moves to the first
            ' element before the "gg" check.
            If reader.Name = "" Then reader.MoveToContent()
            If reader.Name = "gg" Then
                ' The "n" attribute written by WriteXml decides how many generators are read. With
                ' 0 the loop does not run.
                Dim na As Integer = reader.GetAttribute("n")
                reader.ReadStartElement("gg")
                For i As Integer = 1 To na
                    Dim gg As clWizardImpianti_Generatore = New clWizardImpianti_Generatore
                    gg.ReadXml(reader)
                    Me.Add(gg)
                Next
                If reader.Name = "gg" Then
                    If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                End If
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            writer.WriteStartElement("gg")
            writer.WriteAttributeString("n", Me.Count.ToString())
            For Each gg In Me
                gg.WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

    End Class

    <Serializable>
    Public Class clWizardImpianti_TerminaliDiGeneratore
        Inherits System.Collections.Generic.List(Of clWizardImpianti_TerminaleDiGeneratore)
        Implements System.ICloneable
        Implements System.Xml.Serialization.IXmlSerializable

        Public Function TryGetTerminale(guidzona As String, ByRef terminale As clWizardImpianti_TerminaleDiGeneratore) As Boolean
            terminale = Nothing
            For i = 0 To Me.Count - 1
                If Me.Item(i).guidZona = "-" Then
                    terminale = Me(i)
                    Return True
                End If
                If Me.Item(i).guidZona = guidzona Then
                    terminale = Me(i)
                    Return True
                End If
            Next
            Return False
        End Function

        Public Sub getTfTr(ByRef Tf As Single, ByRef Tr As Single, terminale As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE)
            Tf = 0
            Tr = 0
            ' Each Case is a Boolean test, and the first one that is True wins.
            Select Case True
                Case terminale = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore
                    Tf = 80
                    Tr = 65
                Case terminale = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello
                    Tf = 35
                    Tr = 30
                Case terminale = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil
                    Tf = 50
                    Tr = 45
                Case terminale = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.termoconvettore
                    Tf = 50
                    Tr = 45
                Case Else
                    Tf = 80
                    Tr = 65
            End Select


        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "TS" Then
                ' The count in "n" decides how many "T" elements are read before the closing "TS"
                ' tag.
                Dim ns As Integer = reader.GetAttribute("n")
                Dim vuoto As Boolean = reader.IsEmptyElement
                reader.ReadStartElement("TS")
                For i As Integer = 1 To ns
                    Dim h As clWizardImpianti_TerminaleDiGeneratore = New clWizardImpianti_TerminaleDiGeneratore
                    h.ReadXml(reader)
                    Me.Add(h)
                Next
                If Not vuoto Then reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("TS")
            writer.WriteAttributeString("n", Me.Count.ToString())
            For Each o As clWizardImpianti_TerminaleDiGeneratore In Me
                o.WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            ' Nothing entries are kept as Nothing, so the copy has the same Count and positions.
            Dim retValue As New clWizardImpianti_TerminaliDiGeneratore
            For Each o As clWizardImpianti_TerminaleDiGeneratore In Me
                If o Is Nothing Then
                    retValue.Add(Nothing)
                Else
                    retValue.Add(CType(o.Clone(), clWizardImpianti_TerminaleDiGeneratore))
                End If
            Next
            Return retValue

        End Function

    End Class

    <Serializable>
    Public Class clWizardImpianti_TerminaleDiGeneratore
        Implements System.Xml.Serialization.IXmlSerializable
        Implements System.ICloneable

        Public guidZona As String
        Public T1 As E_TERMINALE
        Public T2 As E_TERMINALE
        Public TW As Boolean

        Public Enum E_TERMINALE
            assente = 0
            radiatore = 1
            pannello = 2
            fancoil = 3
            termoconvettore = 4
            diretto = 5
            bocchetta = 6
        End Enum

        Sub New()
            guidZona = "-"
            T1 = E_TERMINALE.radiatore
            T2 = E_TERMINALE.assente
        End Sub

        Sub New(_zona As String)
            guidZona = _zona
            T1 = E_TERMINALE.radiatore
            T2 = E_TERMINALE.assente
        End Sub

        Sub New(_zona As String, _t1 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE, _t2 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE)
            guidZona = _zona
            T1 = _t1
            T2 = _t2
        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "T" Then
                reader.ReadStartElement("T")
                ' Children are read by position, not by name, so the order g, tw, t1, t2 must stay
                ' the same as in WriteXml.
                guidZona = reader.ReadElementString()
                TW = reader.ReadElementString()
                T1 = reader.ReadElementString()
                T2 = reader.ReadElementString()
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("T")
            writer.WriteElementString("g", guidZona)
            writer.WriteElementString("tw", TW)
            ' Enums and TW are written through implicit string conversion. E_TERMINALE goes out as
            ' its number (radiatore becomes "1") and TW as "True" or "False", so renumbering
            ' E_TERMINALE changes the meaning of saved files.
            writer.WriteElementString("t1", T1)
            writer.WriteElementString("t2", T2)
            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            ' All fields are strings, enums or a Boolean, so the shallow copy shares nothing that
            ' can be changed in place.
            Return Me.MemberwiseClone()

        End Function

    End Class

