Imports TERMOLOG.Strumenti
Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' Monthly solar hot-water results. Each array holds one value per month, indices 0 to 11.
''' </summary>
<Serializable()>
Public Class cl_SistemaImpiantistico_H_W_OUTPUT_Solare
    Implements IXmlSerializable
    Implements ICloneable

    Public Q_sol_out() As Double          'prende dalla somma della sola parte della sottrazione del fabbisogno termico a carico del solare per l'accumulo con il carico idrico nel serbatoio di accumulo a servizio del solare?????
    Public Q_sol_aux() As Double          'caricoidrico solare che il solare cede al sistema ausiliario
    Public Q_sol_st_TOT() As Double      'perdite varie dell'accumulo....è NEGATIVO

    Public Sub New()
        ' ReDim with upper bound 11 gives 12 elements. Every loop in this class assumes exactly
        ' that length.
        ReDim Q_sol_out(11)
        ReDim Q_sol_aux(11)
        ReDim Q_sol_st_TOT(11)
    End Sub

    Public Sub Azzero()
        ' If an array is Nothing, Array.Clear throws and the error is skipped, so the remaining
        ' arrays are still cleared.
        On Error Resume Next
        Array.Clear(Q_sol_out, 0, 12)
        Array.Clear(Q_sol_aux, 0, 12)
        Array.Clear(Q_sol_st_TOT, 0, 12)
    End Sub

    ''' <summary>
    ''' Plain sum of all 12 months with no season filter. For example, 10 in month 0, 20 in month 1
    ''' and zero elsewhere gives 30.
    ''' </summary>
    Public ReadOnly Property Q_sol_out_Stagionale() As Double
        Get
            Dim Tot As Double = 0
            For i As Integer = 0 To 11
                Tot += Q_sol_out(i)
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
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        ' Returns without reading anything when the reader is not on this wrapper. The arrays then
        ' keep their current values.
        If reader.Name <> "cl_SistemaImpiantistico_OUTPUT_Solare" Then Return
        reader.ReadStartElement("cl_SistemaImpiantistico_OUTPUT_Solare")
        ' Each name is tested once per month in a fixed order, so an element is only picked up if
        ' it arrives in the order WriteXml emits it. A bare name without the month suffix is also
        ' accepted for the month being scanned.
        For nMese As Integer = 0 To 11
            ' Val reads a dot decimal, matching what Str writes, so the stored text does not
            ' depend on the current culture. Unreadable text gives 0.
            If reader.Name = "Q_sol_out" Or reader.Name = "Q_sol_out" + nMese.ToString Then Q_sol_out(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Q_sol_aux" Or reader.Name = "Q_sol_aux" + nMese.ToString Then Q_sol_aux(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Q_sol_st_TOT" Or reader.Name = "Q_sol_st_TOT" + nMese.ToString Then Q_sol_st_TOT(nMese) = Val(reader.ReadElementString(reader.Name))
        Next
        ' Consumes the closing wrapper so the caller's reader ends up after this object.
        If reader.Name = "cl_SistemaImpiantistico_OUTPUT_Solare" Then
            If reader.NodeType = System.Xml.XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If
    End Sub


    ''' <summary>Saves an XML file.
    ''' All Object fields will be saved, info won't be lost. </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        ' ReadXml looks for this wrapper name. It does not follow the class name, so change both
        ' together.
        writer.WriteStartElement("cl_SistemaImpiantistico_OUTPUT_Solare")
        For nMese As Integer = 0 To 11
            ' Zero months are not written, and on reading they keep whatever the array already
            ' held. Read into a new or Azzero-cleared instance.
            If Q_sol_out(nMese) <> 0 Then writer.WriteElementString("Q_sol_out" + nMese.ToString, Str(Q_sol_out(nMese)))
            If Q_sol_aux(nMese) <> 0 Then writer.WriteElementString("Q_sol_aux" + nMese.ToString, Str(Q_sol_aux(nMese)))
            If Q_sol_st_TOT(nMese) <> 0 Then writer.WriteElementString("Q_sol_st_TOT" + nMese.ToString, Str(Q_sol_st_TOT(nMese)))
        Next
        writer.WriteEndElement()
    End Sub


#End Region
#Region " Clone ICloneable       ... . . . . . . . . . . . . . . . . . . . . . . . . . . . . . .                                                                                "

    ''' <summary>Creation of a totally new copy of this class.</summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        ' MemberwiseClone copies only the array references. Each array is then replaced with its
        ' own copy so edits to the clone do not reach the source.
        Dim Obj As cl_SistemaImpiantistico_H_W_OUTPUT_Solare = CType(Me.MemberwiseClone(), cl_SistemaImpiantistico_H_W_OUTPUT_Solare)
        Obj.Q_sol_out = CType(Q_sol_out.Clone(), Double())
        Obj.Q_sol_aux = CType(Q_sol_aux.Clone(), Double())
        Obj.Q_sol_st_TOT = CType(Q_sol_st_TOT.Clone(), Double())
        Return Obj
    End Function

#End Region

End Class
