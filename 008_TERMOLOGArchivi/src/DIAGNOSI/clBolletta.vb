' Holds one utility bill: a date range, up to six cost and consumption slots that are summed into
' totals, seven end-use percentage shares, and some flags and text. WriteXml and ReadXml
' hand-serialize it as a "Bolletta" element. The writer omits zero numbers, empty strings and
' false flags, and the reader checks each optional element's name before consuming it. Both walk
' the elements in the same fixed order, so they must be changed together. Each construction draws
' a fresh GUID, which ReadXml then overwrites.
Imports System.Xml
Imports System.Xml.Serialization

Namespace DIAGNOSI
<Serializable> Public Class clBolletta
    Implements IXmlSerializable
    Implements System.ICloneable

#Region "BOLLETTA -------------------------------------------------------------------------------"
    Public Property Esclusa As Boolean
    Public Property FasciaBiOraria As Boolean

    Public Property GUID As String

    Public Property Riferimento As String

    Public Property Dal As Date

    Public Property Al As Date

    ''' <summary>
    ''' Sum of the six cost slots; e.g. Costo1 = 100 and Costo2 = 50 with the rest zero gives 150.
    ''' </summary>
    Public ReadOnly Property Costo As Double
        Get
            Return Costo1 + Costo2 + Costo3 + Costo4 + Costo5 + Costo6
        End Get
    End Property

    Public Property Costo1 As Double
    Public Property Costo2 As Double
    Public Property Costo3 As Double
    Public Property Costo4 As Double
    Public Property Costo5 As Double
    Public Property Costo6 As Double

    Public Property Consumo2 As Double

    Public Property Consumo1 As Double
    Public Property Consumo3 As Double
    Public Property Consumo4 As Double
    Public Property Consumo5 As Double
    Public Property Consumo6 As Double

    ''' <summary>
    ''' Sum of the six consumption slots, built the same way as Costo.
    ''' </summary>
    Public ReadOnly Property Consumo As Double
        Get
            Return Consumo1 + Consumo2 + Consumo3 + Consumo4 + Consumo5 + Consumo6
        End Get
    End Property


    Public Property CostoUnitario As Double

    Public Property Note As String

    ''' <summary>
    ''' Sum of the seven end-use shares. ReadXml treats a zero total as "no split given" and assigns
    ''' everything to heating.
    ''' </summary>
    Public ReadOnly Property PercTot As Double
        Get
            Return PercACS + PercALTRO + PercILL + PercRAFF + PercRISC + PercTRA + PercVENT
        End Get
    End Property

    Public Property PercRISC As Double
    Public Property PercACS As Double
    Public Property PercRAFF As Double
    Public Property PercVENT As Double
    Public Property PercILL As Double
    Public Property PercTRA As Double
    Public Property PercALTRO As Double

    Public Property POD As String
    Public Property Unita As String

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function


    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        ' Only a reader positioned on a Bolletta element is consumed. Otherwise nothing is read
        ' and every property keeps its current value.
        If reader.Name = "Bolletta" Then
            reader.ReadStartElement("Bolletta")

            GUID = reader.ReadElementString("GUID")
            ' Dates are written and read as they are, with no zone, so a date round-trips on any
            ' machine. Files saved before carry a "Z", which is ignored.
            Dal = XmlConvert.ToDateTime(reader.ReadElementString("Dal"), XmlDateTimeSerializationMode.Unspecified)
            Al = XmlConvert.ToDateTime(reader.ReadElementString("Al"), XmlDateTimeSerializationMode.Unspecified)

            ' Optional elements are matched by the current node name, so an absent one is simply
            ' skipped. The flags bi and e and the strings pod and unita are reset when absent;
            ' every other property keeps whatever value it already had.
            If reader.Name = "bi" Then
                ' The element text, such as "True", is converted to Boolean by Visual Basic's
                ' implicit string conversion.
                FasciaBiOraria = reader.ReadElementString("bi")
            Else
                FasciaBiOraria = False
            End If

            If reader.Name = "Riferimento" Then Riferimento = reader.ReadElementString("Riferimento")
            ' Slot 1 is stored under the names "Costo" and "Consumo", without a digit. Val reads
            ' the number with a period as decimal separator whatever the culture, matching Str on
            ' write. For example, " 12.5" from Str reads back as 12.5.
            If reader.Name = "Costo" Then Costo1 = Val(reader.ReadElementString("Costo"))
            If reader.Name = "Consumo" Then Consumo1 = Val(reader.ReadElementString("Consumo"))
            If reader.Name = "Costo2" Then Costo2 = Val(reader.ReadElementString("Costo2"))
            If reader.Name = "Consumo2" Then Consumo2 = Val(reader.ReadElementString("Consumo2"))

            If reader.Name = "CostoUnitario" Then CostoUnitario = Val(reader.ReadElementString("CostoUnitario"))
            If reader.Name = "PercACS" Then PercACS = Val(reader.ReadElementString("PercACS"))

            If reader.Name = "PercRISC" Then PercRISC = Val(reader.ReadElementString("PercRISC"))
            If reader.Name = "PercRAFF" Then PercRAFF = Val(reader.ReadElementString("PercRAFF"))
            If reader.Name = "PercVENT" Then PercVENT = Val(reader.ReadElementString("PercVENT"))
            If reader.Name = "PercILL" Then PercILL = Val(reader.ReadElementString("PercILL"))
            If reader.Name = "PercTRA" Then PercTRA = Val(reader.ReadElementString("PercTRA"))
            If reader.Name = "PercALTRO" Then PercALTRO = Val(reader.ReadElementString("PercALTRO"))

            ' Zero shares are never written, so a bill saved with no split comes back with no Perc
            ' elements. In that case PercRISC becomes 100 and PercTot is 100, the same default the
            ' four-argument constructor sets.
            If PercTot = 0 Then
                PercRISC = 100
            End If

            If reader.Name = "Note" Then Note = reader.ReadElementString("Note")

            If reader.Name = "e" Then
                Esclusa = reader.ReadElementString("e")
            Else
                Esclusa = False
            End If

            If reader.Name = "pod" Then
                POD = reader.ReadElementString("pod")
            Else
                POD = ""
            End If

            If reader.Name = "unita" Then
                Unita = reader.ReadElementString("unita")
            Else
                Unita = ""
            End If

            ' Slots 3 to 6 come after unita because WriteXml emits them last. Reading them earlier
            ' would miss them, since each check only looks at the current node.
            If reader.Name = "Costo3" Then Costo3 = Val(reader.ReadElementString("Costo3"))
            If reader.Name = "Consumo3" Then Consumo3 = Val(reader.ReadElementString("Consumo3"))
            If reader.Name = "Costo4" Then Costo4 = Val(reader.ReadElementString("Costo4"))
            If reader.Name = "Consumo4" Then Consumo4 = Val(reader.ReadElementString("Consumo4"))
            If reader.Name = "Costo5" Then Costo5 = Val(reader.ReadElementString("Costo5"))
            If reader.Name = "Consumo5" Then Consumo5 = Val(reader.ReadElementString("Consumo5"))
            If reader.Name = "Costo6" Then Costo6 = Val(reader.ReadElementString("Costo6"))
            If reader.Name = "Consumo6" Then Consumo6 = Val(reader.ReadElementString("Consumo6"))

            ' Closes the Bolletta element. This needs every child to have been consumed in the
            ' order above.
            reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Bolletta")

        writer.WriteElementString("GUID", GUID)

        ' Unspecified mode writes the date without a zone suffix, so the reader gets back the same
        ' clock value.
        writer.WriteElementString("Dal", XmlConvert.ToString(Dal, XmlDateTimeSerializationMode.Unspecified))
        writer.WriteElementString("Al", XmlConvert.ToString(Al, XmlDateTimeSerializationMode.Unspecified))
        ' Writes the flag only when True, since the reader defaults it to False when the element
        ' is missing.
        If FasciaBiOraria Then writer.WriteElementString("bi", FasciaBiOraria)

        If Not String.IsNullOrEmpty(Riferimento) Then writer.WriteElementString("Riferimento", Riferimento)
        ' Zero values are left out to keep the XML short. On reading, a missing element leaves the
        ' property unchanged, which is zero on a freshly constructed instance.
        If Costo1 <> 0 Then writer.WriteElementString("Costo", Str(Costo1))
        If Consumo1 <> 0 Then writer.WriteElementString("Consumo", Str(Consumo1))
        If Costo2 <> 0 Then writer.WriteElementString("Costo2", Str(Costo2))
        If Consumo2 <> 0 Then writer.WriteElementString("Consumo2", Str(Consumo2))
        If CostoUnitario <> 0 Then writer.WriteElementString("CostoUnitario", Str(CostoUnitario))
        If PercACS <> 0 Then writer.WriteElementString("PercACS", Str(PercACS))
        If PercRISC <> 0 Then writer.WriteElementString("PercRISC", Str(PercRISC))
        If PercRAFF <> 0 Then writer.WriteElementString("PercRAFF", Str(PercRAFF))
        If PercVENT <> 0 Then writer.WriteElementString("PercVENT", Str(PercVENT))
        If PercILL <> 0 Then writer.WriteElementString("PercILL", Str(PercILL))
        If PercTRA <> 0 Then writer.WriteElementString("PercTRA", Str(PercTRA))
        If PercALTRO <> 0 Then writer.WriteElementString("PercALTRO", Str(PercALTRO))

        If Not String.IsNullOrEmpty(Note) Then writer.WriteElementString("Note", Note)
        ' Writes only when True, mirroring the reader's False default for a missing "e".
        If Esclusa Then writer.WriteElementString("e", Esclusa)
        If POD <> "" Then writer.WriteElementString("pod", POD)
        If Unita <> "" Then writer.WriteElementString("unita", Unita)

        ' Written after unita so the element order matches ReadXml's sequential checks.
        If Costo3 <> 0 Then writer.WriteElementString("Costo3", Str(Costo3))
        If Consumo3 <> 0 Then writer.WriteElementString("Consumo3", Str(Consumo3))
        If Costo4 <> 0 Then writer.WriteElementString("Costo4", Str(Costo4))
        If Consumo4 <> 0 Then writer.WriteElementString("Consumo4", Str(Consumo4))
        If Costo5 <> 0 Then writer.WriteElementString("Costo5", Str(Costo5))
        If Consumo5 <> 0 Then writer.WriteElementString("Consumo5", Str(Consumo5))
        If Costo6 <> 0 Then writer.WriteElementString("Costo6", Str(Costo6))
        If Consumo6 <> 0 Then writer.WriteElementString("Consumo6", Str(Consumo6))

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' MemberwiseClone copies every property value, so the copy keeps the same GUID as the source.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim clbollOut As clBolletta = CType(Me.MemberwiseClone(), clBolletta)

        Return clbollOut
    End Function

    Sub New()
        ' Every new instance gets a unique GUID; deserialization replaces it with the stored one.
        GUID = System.Guid.NewGuid.ToString
    End Sub

    ''' <summary>
    ''' The da and a strings are converted to Date by Visual Basic's implicit conversion, which
    ''' follows the current culture. The given consumption and cost go into slot 1, and the split
    ''' starts as 100 percent heating.
    ''' </summary>
    Sub New(da As String, a As String, _consumo As Double, _costo As Double)
        GUID = System.Guid.NewGuid.ToString
        Dal = da
        Al = a
        Consumo1 = _consumo
        Costo1 = _costo
        PercACS = 0
        PercRISC = 100
        PercRAFF = 0
        PercVENT = 0
        PercILL = 0
        PercTRA = 0
        PercALTRO = 0
        POD = ""
        Unita = ""

    End Sub
#End Region

End Class
End Namespace
