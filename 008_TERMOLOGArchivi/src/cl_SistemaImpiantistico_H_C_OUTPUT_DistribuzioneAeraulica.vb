' Holds eleven parallel Double arrays of twelve slots each (index 0 to 11), with a default indexer
' that adds two of them, an XML round trip and a deep copy. The constructor sizes every array, and
' Azzero clears them so the instance can be reused. WriteXml emits only non-zero values as
' elements named by field plus index. ReadXml fills the arrays back from those elements, so any
' slot without an element keeps its prior value, which is zero on a fresh instance. Elements
' inside the wrapper must follow WriteXml's field order, because ReadXml tests each index's names
' once, in that sequence.
Imports TERMOLOG.Strumenti
Imports System.Xml.Serialization
Imports System.IO

<Serializable()>
Public Class cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneAeraulica
    Implements IXmlSerializable
    Implements ICloneable

    'CALCOLO DEL FABBISOGNO IDEALE NETTO NEL CASO DI RIFERIMENTO
    Public FC_aux_d_pr() As Double
    Public FV_pr() As Double
    Public Ql_d_sc_trasmissione() As Double
    Public Ql_d_pr_trasmissione() As Double
    Public Qaux_d_pr() As Double
    Public Qaux_d_sc() As Double
    'CALCOLO DEL FABBISOGNO IDEALE NETTO NEL CASO DELL'IMPIANTO ESISTENTE
    Public Qd_in_sc() As Double
    Public Qd_in_pr() As Double
    ''' <summary>
    ''' Qd_in and the _sc/_pr arrays are independent here; nothing in this class keeps Qd_in equal
    ''' to their sum.
    ''' </summary>
    Public Qd_in() As Double
    Public Qs_in() As Double            'USCITO DA GENERATORE E RIENTRATO
    Public Qgn_out() As Double


    ''' <summary>
    ''' ReDim with upper bound 11 gives twelve elements, indices 0 to 11, the range every loop and
    ''' Array.Clear call in the class assumes.
    ''' </summary>
    Public Sub New()
        ReDim FC_aux_d_pr(11)
        ReDim FV_pr(11)
        ReDim Ql_d_sc_trasmissione(11)
        ReDim Ql_d_pr_trasmissione(11)
        ReDim Qaux_d_pr(11)
        ReDim Qaux_d_sc(11)
        ReDim Qd_in_sc(11)
        ReDim Qd_in_pr(11)
        ReDim Qd_in(11)
        ReDim Qs_in(11)
        ReDim Qgn_out(11)


    End Sub
    Public Sub Azzero()
        ' An exception on one array, for example one set to Nothing from outside, is skipped, so
        ' the remaining arrays are still cleared.
        On Error Resume Next
        ' Clearing 12 elements from index 0 sets every slot to 0.0 without reallocating, so
        ' references already held to these arrays see the zeros.
        Array.Clear(FV_pr, 0, 12)
        Array.Clear(FC_aux_d_pr, 0, 12)
        Array.Clear(Ql_d_sc_trasmissione, 0, 12)
        Array.Clear(Ql_d_pr_trasmissione, 0, 12)
        Array.Clear(Qaux_d_pr, 0, 12)
        Array.Clear(Qaux_d_sc, 0, 12)
        Array.Clear(Qd_in_sc, 0, 12)
        Array.Clear(Qd_in_pr, 0, 12)

        Array.Clear(Qd_in, 0, 12)
        Array.Clear(Qs_in, 0, 12)
        Array.Clear(Qgn_out, 0, 12)

    End Sub

    ''' <summary>
    ''' Default indexer: obj(3) returns Qaux_d_pr(3) + Qaux_d_sc(3), e.g. 10 + 5 = 15; an index
    ''' outside 0 to 11 throws, since this property has no error handler.
    ''' </summary>
    Default Public ReadOnly Property Qaux_d(ByVal nMese As Integer) As Double
        Get
            Return Qaux_d_pr(nMese) + Qaux_d_sc(nMese)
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
        ' The wrapper name differs from the class name and must match what WriteXml writes; if the
        ' reader is on another node, nothing is consumed and the arrays keep their values.
        If reader.Name <> "cl_SistemaImpiantistico_H_OUTPUT_DistribuzioneAeraulica" Then Return
        reader.ReadStartElement("cl_SistemaImpiantistico_H_OUTPUT_DistribuzioneAeraulica")
        ' For each index the eleven name tests run in the order WriteXml writes them, and a match
        ' advances the reader so the next test sees the next element. An element that fits no test
        ' at its turn is never consumed and blocks every later match.
        For nMese As Integer = 0 To 11
            ' Val reads the period-separated text produced by Str, so " 1234.5" round-trips
            ' whatever the regional decimal separator.
            If reader.Name = "Ql_d_sc_trasmissione" & nMese Then Ql_d_sc_trasmissione(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Ql_d_pr_trasmissione" & nMese Then Ql_d_pr_trasmissione(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_d_pr" & nMese Then Qaux_d_pr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_d_sc" & nMese Then Qaux_d_sc(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qd_in_sc" & nMese Then Qd_in_sc(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qd_in_pr" & nMese Then Qd_in_pr(nMese) = Val(reader.ReadElementString(reader.Name))

            If reader.Name = "Qd_in" & nMese Then Qd_in(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qs_in" & nMese Then Qs_in(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qgn_out" & nMese Then Qgn_out(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "FC_aux_d_pr" & nMese Then FC_aux_d_pr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "FV_pr" & nMese Then FV_pr(nMese) = Val(reader.ReadElementString(reader.Name))
        Next
        If reader.Name = "cl_SistemaImpiantistico_H_OUTPUT_DistribuzioneAeraulica" Then reader.ReadEndElement()
    End Sub


    ''' <summary>Saves an XML file.
    ''' All Object fields will be saved, info won't be lost. </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("cl_SistemaImpiantistico_H_OUTPUT_DistribuzioneAeraulica")
        For nMese As Integer = 0 To 11
            ' Str writes a period as decimal separator and a leading space for positive numbers,
            ' e.g. Str(2.5) gives " 2.5".
            If Ql_d_sc_trasmissione(nMese) <> 0 Then writer.WriteElementString("Ql_d_sc_trasmissione" + nMese.ToString, Str(Ql_d_sc_trasmissione(nMese)))
            If Ql_d_pr_trasmissione(nMese) <> 0 Then writer.WriteElementString("Ql_d_pr_trasmissione" + nMese.ToString, Str(Ql_d_pr_trasmissione(nMese)))
            If Qaux_d_pr(nMese) <> 0 Then writer.WriteElementString("Qaux_d_pr" + nMese.ToString, Str(Qaux_d_pr(nMese)))
            If Qaux_d_sc(nMese) <> 0 Then writer.WriteElementString("Qaux_d_sc" + nMese.ToString, Str(Qaux_d_sc(nMese)))
            If Qd_in_sc(nMese) <> 0 Then writer.WriteElementString("Qd_in_sc" + nMese.ToString, Str(Qd_in_sc(nMese)))
            If Qd_in_pr(nMese) <> 0 Then writer.WriteElementString("Qd_in_pr" + nMese.ToString, Str(Qd_in_pr(nMese)))
            If Qd_in(nMese) <> 0 Then writer.WriteElementString("Qd_in" + nMese.ToString, Str(Qd_in(nMese)))
            If Qs_in(nMese) <> 0 Then writer.WriteElementString("Qs_in" + nMese.ToString, Str(Qs_in(nMese)))
            If Qgn_out(nMese) <> 0 Then writer.WriteElementString("Qgn_out" + nMese.ToString, Str(Qgn_out(nMese)))
            If FC_aux_d_pr(nMese) <> 0 Then writer.WriteElementString("FC_aux_d_pr" + nMese.ToString, Str(FC_aux_d_pr(nMese)))
            If FV_pr(nMese) <> 0 Then writer.WriteElementString("FV_pr" + nMese.ToString, Str(FV_pr(nMese)))
        Next
        writer.WriteEndElement()
    End Sub


#End Region
#Region " Clone ICloneable       ... . . . . . . . . . . . . . . . . . . . . . . . . . . . . . .                                                                                "

    ''' <summary>Creation of a totally new copy of this class.</summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        ' MemberwiseClone copies only the array references, so each array is then replaced by its
        ' own copy; otherwise the clone and the original would overwrite each other's values.
        Dim Obj As cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneAeraulica = CType(Me.MemberwiseClone(), cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneAeraulica)
        Obj.FC_aux_d_pr = CType(FC_aux_d_pr.Clone(), Double())
        Obj.FV_pr = CType(FV_pr.Clone(), Double())
        Obj.Ql_d_sc_trasmissione = CType(Ql_d_sc_trasmissione.Clone(), Double())
        Obj.Ql_d_pr_trasmissione = CType(Ql_d_pr_trasmissione.Clone(), Double())
        Obj.Qaux_d_pr = CType(Qaux_d_pr.Clone(), Double())
        Obj.Qaux_d_sc = CType(Qaux_d_sc.Clone(), Double())
        Obj.Qd_in_sc = CType(Qd_in_sc.Clone(), Double())
        Obj.Qd_in_pr = CType(Qd_in_pr.Clone(), Double())
        Obj.Qd_in = CType(Qd_in.Clone(), Double())
        Obj.Qs_in = CType(Qs_in.Clone(), Double())
        Obj.Qgn_out = CType(Qgn_out.Clone(), Double())
        Return Obj
    End Function

#End Region

End Class
