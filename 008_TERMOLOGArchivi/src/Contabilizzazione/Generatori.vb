' Two list-based collections of the accounting module: Generatori holds Generatore items plus
' eight collection-level cost and consumption totals, and Edifici holds Edificio items. Both look
' items up by GUID with a linear scan, and their Remove overloads go through Find or Item into
' List.Remove with errors swallowed. The EnergiaServizio getters of Generatori both total one
' service's energy and write fuel consumption and cost back onto each serving generator, so
' reading them changes the items. Each collection saves itself as a wrapper element whose children
' are written and read by the items' own WriteXml and ReadXml, in a fixed order.
Imports rensatra.Serializzatore

Namespace Contabilizzazione

    ''' <summary>
    ''' Because it implements IXmlSerializable, an XmlSerializer calls ReadXml and WriteXml for this
    ''' type instead of mapping its members; Clone needs the Serializable attribute here and on
    ''' everything the items reach.
    ''' </summary>
    <Serializable()> Public Class Generatori
        Inherits List(Of Generatore)
        Implements Xml.Serialization.IXmlSerializable, ICloneable
        ''' <summary>
        ''' Sums Q_gn_cli, Q_gn_cle, Q_gn_ACS and Q_gn_ve over every generator and tests the total,
        ''' so an empty list gives False and a negative value can cancel out positive ones.
        ''' </summary>
        Public ReadOnly Property HoQGen() As Boolean
            Get
                Dim Q As Double
                For Each _gen As Generatore In Me
                    Q += _gen.Q_gn_cli
                    Q += _gen.Q_gn_cle
                    Q += _gen.Q_gn_ACS
                    Q += _gen.Q_gn_ve
                Next
                Return Q > 0
            End Get
        End Property
#Region "Costo totale spesa"
        ''' <summary>
        ''' These totals are only set from outside and round-tripped through WriteXml and ReadXml;
        ''' nothing in this class derives them from the generators.
        ''' </summary>
        Private pCostoH, pConsumoH As Double
        Property ConsumoH As Double
            Get
                Return pConsumoH
            End Get
            Set(ByVal value As Double)
                pConsumoH = value
            End Set
        End Property

        Property CostoH As Double
            Get
                Return pCostoH
            End Get
            Set(ByVal value As Double)
                pCostoH = value
            End Set
        End Property

        Private pCostoW, pConsumoW As Double
        Property ConsumoW As Double
            Get
                Return pConsumoW
            End Get
            Set(ByVal value As Double)
                pConsumoW = value
            End Set
        End Property

        Property CostoW As Double
            Get
                Return pCostoW
            End Get
            Set(ByVal value As Double)
                pCostoW = value
            End Set
        End Property

        Private pCostoC, pConsumoC As Double
        Property ConsumoC As Double
            Get
                Return pConsumoC
            End Get
            Set(ByVal value As Double)
                pConsumoC = value
            End Set
        End Property

        Property CostoC As Double
            Get
                Return pCostoC
            End Get
            Set(ByVal value As Double)
                pCostoC = value
            End Set
        End Property

        Private pCostoV, pConsumoV As Double
        Property ConsumoV As Double
            Get
                Return pConsumoV
            End Get
            Set(ByVal value As Double)
                pConsumoV = value
            End Set
        End Property

        Property CostoV As Double
            Get
                Return pCostoV
            End Get
            Set(ByVal value As Double)
                pCostoV = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' A getter with side effects: for each generator flagged ServizioH it sets ConsumoH to
        ''' Q_gn_cli divided by the fuel's PCI and CostoH to that times c_ve, and it returns the sum
        ''' of Q_gn_cli over those generators only. Example: Q_gn_cli 1000, PCI 10 and c_ve 0.5 give
        ''' ConsumoH 100, CostoH 50, and 1000 added to the result. The collection's own CostoH and
        ''' ConsumoH are not touched.
        ''' </summary>
        ReadOnly Property EnergiaServizioH As Double
            Get
                Dim value As Double
                For Each _gen As Generatore In Me
                    If _gen.ServizioH Then
                        _gen.ConsumoH = _gen.Q_gn_cli / _gen.Combustibile.PCI
                        _gen.CostoH = _gen.ConsumoH * _gen.Combustibile.c_ve
                        value += _gen.Q_gn_cli
                    End If
                Next
                Return value
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for generators flagged ServizioW, using Q_gn_ACS and writing ConsumoW and
        ''' CostoW.
        ''' </summary>
        ReadOnly Property EnergiaServizioW As Double
            Get
                Dim value As Double
                For Each _gen As Generatore In Me
                    If _gen.ServizioW Then
                        _gen.ConsumoW = _gen.Q_gn_ACS / _gen.Combustibile.PCI
                        _gen.CostoW = _gen.ConsumoW * _gen.Combustibile.c_ve
                        value += _gen.Q_gn_ACS
                    End If
                Next
                Return value
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for ServizioC, using Q_gn_cle.
        ''' </summary>
        ReadOnly Property EnergiaServizioC As Double
            Get
                Dim value As Double
                For Each _gen As Generatore In Me
                    If _gen.ServizioC Then
                        _gen.ConsumoC = _gen.Q_gn_cle / _gen.Combustibile.PCI
                        _gen.CostoC = _gen.ConsumoC * _gen.Combustibile.c_ve
                        value += _gen.Q_gn_cle
                    End If
                Next
                Return value
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for ServizioV, using Q_gn_ve.
        ''' </summary>
        ReadOnly Property EnergiaServizioV As Double
            Get
                Dim value As Double
                For Each _gen As Generatore In Me
                    If _gen.ServizioV Then
                        _gen.ConsumoV = _gen.Q_gn_ve / _gen.Combustibile.PCI
                        _gen.CostoV = _gen.ConsumoV * _gen.Combustibile.c_ve
                        value += _gen.Q_gn_ve
                    End If
                Next
                Return value
            End Get
        End Property
        Public Overloads Sub Add(ByVal item As Generatore)
            MyBase.Add(item)
        End Sub
        Default Public Overloads Property Item(ByVal index As Integer) As Generatore
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As Generatore)
                MyBase.Item(index) = value
            End Set
        End Property
        Public Overloads Function Remove(ByVal item As Generatore) As Boolean
            Return MyBase.Remove(item)
        End Function
        ''' <summary>
        ''' Returns the first generator whose GUID equals the argument, or Nothing when none
        ''' matches.
        ''' </summary>
        Public Function Find(ByVal GUID As String) As Generatore
            For _i As Integer = 0 To Me.Count - 1
                If Me.Item(_i).GUID = GUID Then
                    Return Me.Item(_i)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' An index out of range raises an error that On Error Resume Next swallows, so the call
        ''' does nothing.
        ''' </summary>
        Public Overloads Sub Remove(ByVal indice As Integer)
            On Error Resume Next
            Me.Remove(Me.Item(indice))
        End Sub

        ''' <summary>
        ''' An unknown GUID makes Find return Nothing, and List.Remove(Nothing) then removes nothing
        ''' and returns False.
        ''' </summary>
        Public Overloads Sub Remove(ByVal GUID As String)
            On Error Resume Next
            Me.Remove(Me.Find(GUID))
        End Sub

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads only when the reader is on a Generatori element, and appends the items to what the
        ''' list already holds instead of replacing it.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "Generatori" Then
                reader.ReadStartElement("Generatori")
                ' Each Generatore.ReadXml must leave the reader on the next sibling; the loop
                ' stops at the first element that is not a Generatore, normally CostoH.
                Do While reader.Name = "Generatore"
                    Dim _Generatore As New Generatore
                    _Generatore.ReadXml(reader)
                    Me.Add(_Generatore)
                Loop
                ' The totals must come in exactly the order WriteXml writes them. Val parses the
                ' dot-decimal text that Str produces and skips its leading space. If a read fails,
                ' that assignment is skipped and the field keeps its earlier value.
                pCostoH = Val(reader.ReadElementString("CostoH"))
                pConsumoH = Val(reader.ReadElementString("ConsumoH"))
                pCostoW = Val(reader.ReadElementString("CostoW"))
                pConsumoW = Val(reader.ReadElementString("ConsumoW"))
                pCostoC = Val(reader.ReadElementString("CostoC"))
                pConsumoC = Val(reader.ReadElementString("ConsumoC"))
                pCostoV = Val(reader.ReadElementString("CostoV"))
                pConsumoV = Val(reader.ReadElementString("ConsumoV"))

                If reader.Name = "Generatori" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Str always uses a dot as the decimal separator, whatever the culture, which keeps the
        ''' text readable by Val in ReadXml.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("Generatori")
            For _i As Integer = 0 To Me.Count - 1
                Me.Item(_i).WriteXml(writer)
            Next
            writer.WriteElementString("CostoH", Str(pCostoH))
            writer.WriteElementString("ConsumoH", Str(pConsumoH))
            writer.WriteElementString("CostoW", Str(pCostoW))
            writer.WriteElementString("ConsumoW", Str(pConsumoW))
            writer.WriteElementString("CostoC", Str(pCostoC))
            writer.WriteElementString("ConsumoC", Str(pConsumoC))
            writer.WriteElementString("CostoV", Str(pCostoV))
            writer.WriteElementString("ConsumoV", Str(pConsumoV))
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Deep copy made by serializing the collection, its items and totals with BinaryFormatter
        ''' into memory. The stream is rewound to 0 before it is read back.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim stream As New IO.MemoryStream
            Dim formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            formatter.Serialize(stream, Me)
            stream.Seek(0, IO.SeekOrigin.Begin)
            Dim o As Generatori = formatter.Deserialize(stream)
            stream.Close()
            Return o
        End Function
    End Class

    <Serializable()>
    <Xml.Serialization.XmlRootAttribute("Edifici")>
    Public Class Edifici
        Inherits List(Of Edificio)
        Implements ICloneable
        ''' <summary>
        ''' Shadows hides the List members, so code holding the object typed as List(Of Edificio)
        ''' reaches the base versions.
        ''' </summary>
        Public Shadows Sub Add(ByVal item As Edificio)
            MyBase.Add(item)
        End Sub
        Public Shadows Sub Add(ByVal Nome As String, Citta As Archivi.Edificio.Città)
            Dim nuovoEdificio As New Edificio
            nuovoEdificio.Nome = Nome
            nuovoEdificio.Città = Citta
            MyBase.Add(nuovoEdificio)
        End Sub
        Default Public Shadows Property Item(ByVal index As Integer) As Edificio
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As Edificio)
                MyBase.Item(index) = value
            End Set
        End Property
        Public Overloads Function Remove(ByVal item As Edificio) As Boolean
            Return MyBase.Remove(item)
        End Function
        Public Function Find(ByVal GUID As String) As Edificio
            For _i As Integer = 0 To Me.Count - 1
                If Me.Item(_i).GUID = GUID Then
                    Return Me.Item(_i)
                End If
            Next
            Return Nothing
        End Function

        Public Overloads Sub Remove(ByVal indice As Integer)
            On Error Resume Next
            Me.Remove(Me.Item(indice))
        End Sub

        Public Overloads Sub Remove(ByVal GUID As String)
            On Error Resume Next
            Me.Remove(Me.Find(GUID))
        End Sub
        ''' <summary>
        ''' Matches by GUID, not by reference, so a clone with the same GUID is found; it returns -1
        ''' for Nothing or when there is no match.
        ''' </summary>
        Public Overloads Function IndexOf(ByVal _Edificio As Edificio) As Integer
            On Error Resume Next
            If _Edificio Is Nothing Then Return -1
            For _i As Integer = 0 To Count - 1
                If Me(_i).GUID = _Edificio.GUID Then
                    Return _i
                End If
            Next
            Return -1
        End Function
        ''' <summary>
        ''' Orders buildings by Nome with the culture-sensitive String.CompareTo, then sorts each
        ''' building's Appartamenti with that collection's own Sort.
        ''' </summary>
        Public Shadows Sub Sort()
            MyBase.Sort(Function(x, y) x.Nome.CompareTo(y.Nome))

            For Each _Edificio As Edificio In Me
                _Edificio.Appartamenti.Sort()
            Next
        End Sub
        Public ReadOnly Property NrAppartamenti As Integer
            Get
                Dim _Nr As Integer = 0
                For Each _Edificio As Edificio In Me
                    _Nr += _Edificio.Appartamenti.Count
                Next
                Return _Nr
            End Get
        End Property
        ''' <summary>
        ''' Same reading pattern as Generatori.ReadXml but without totals; each Edificio.ReadXml
        ''' must move the reader past its own element for the loop to reach the next one.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As Xml.XmlReader)
            On Error Resume Next
            If reader.Name = "Edifici" Then
                reader.ReadStartElement("Edifici")
                Do While reader.Name = "Edificio"
                    Dim _Edificio As New Edificio
                    _Edificio.ReadXml(reader)
                    Me.Add(_Edificio)
                Loop
                If reader.Name = "Edifici" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("Edifici")
            For _i As Integer = 0 To Me.Count - 1
                Me.Item(_i).WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub
        Public Shared Function EdificioVuoto(ByVal nome As String) As Edificio
            Dim newEdificio As New Edificio
            newEdificio.Nome = nome
            Return newEdificio
        End Function
        ''' <summary>
        ''' Returns prefix plus a capital letter, starting at A (Chr(65)); an empty prefix becomes
        ''' Edificio. Whenever the candidate equals a Nome, the letter moves up and the scan
        ''' restarts at index 0, so the result matches no existing name. Example: with Edificio A
        ''' and Edificio B present, it returns Edificio C.
        ''' </summary>
        Public Function GetNomeNuovo(ByVal prefisso As String) As String
            Dim _nome As String
            If prefisso <> "" Then
                _nome = prefisso & " {0}"
            Else
                _nome = "Edificio {0}"
            End If
            Dim _nr As Integer = 1
            Dim _Nrnuovo As String = String.Format(_nome, Chr(64 + _nr))
            Dim _stop As Integer = 0
            Do While _stop <= Me.Count - 1
                If Me.Item(_stop).Nome = _Nrnuovo Then
                    _nr += 1
                    _Nrnuovo = String.Format(_nome, Chr(64 + _nr))
                    _stop = 0
                Else
                    _stop += 1
                End If
            Loop
            Return _Nrnuovo
        End Function

        ''' <summary>
        ''' Unlike Generatori.Clone, copies item by item through each Edificio's own Clone into a
        ''' new list.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim _Edifici As New Edifici
            For Each Edificio As Edificio In Me
                _Edifici.Add(CType(Edificio.Clone, Edificio))
            Next
            Return _Edifici
        End Function
    End Class
End Namespace
