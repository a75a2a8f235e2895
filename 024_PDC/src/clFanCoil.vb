' Holds one fan-coil unit's dimensions, fitting codes, rated power and temperatures, and
' round-trips it through a single "fan" XML element whose attributes use short keys. WriteXml and
' ReadXml must stay in step, because each key written is read back into the same property. Numbers
' are written with Str and parsed with Val, so a period is the decimal separator whatever the
' culture. GetCoefficienti turns the Attacchi, Vernice and Protezione codes into output factors
' and returns their product.
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports System.Xml

<Serializable()> Public Class clFanCoil
    Implements ICloneable
    Implements System.Xml.Serialization.IXmlSerializable

    Public Property nome As String = "fancoil"
    Public Property materiale As String = "Acciaio"

    Public Property metodo As Integer
    Public Property L As Single
    Public Property H As Single
    Public Property P As Single
    Public Property Attacchi As Integer
    Public Property Protezione As Integer
    Public Property Vernice As Integer
    Public Property Nel As Decimal = 1

    Public Property tipo As Integer


    Public Property potenza As Single = 1500
    Public Property T As Single = 80
    Public Property deltaT As Single = 55

    Public Property resa60 As Single
    ''' <summary>
    ''' resa55, like C, is not written by WriteXml or read by ReadXml, so a deserialized copy leaves
    ''' it at zero.
    ''' </summary>
    Public Property resa55 As Single

    Public Property iddb As Integer

    Public Property diametro As String = "12 mm"
    Public Property Ltubo As Single = 0
    Public Property C As Single
    Public Property guidgen As String = ""

    Public Function Clone() As Object Implements ICloneable.Clone
        ' MemberwiseClone copies every property's backing field; all of them are value types or
        ' immutable strings, so the copy shares no changeable state with the original.
        Dim clFC As clFanCoil = DirectCast(Me.MemberwiseClone(), clFanCoil)
        Return clFC
    End Function

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        ' At the start of a document the reader sits on no node and Name is empty; MoveToContent
        ' advances it to the first element so the name test can match.
        If reader.Name = "" Then reader.MoveToContent()
        ' Any other element is left unread, and every property keeps its current value.
        If reader.Name = "fan" Then
            nome = reader.GetAttribute("nome")
            diametro = reader.GetAttribute("d")
            ' tipo, metodo and the v1 to v3 codes are converted implicitly from the attribute
            ' string; under On Error Resume Next a value that cannot convert skips only that
            ' assignment, and the property keeps its previous value.
            tipo = reader.GetAttribute("t")
            materiale = reader.GetAttribute("m")
            metodo = reader.GetAttribute("me")
            ' Val reads the leading number with a period as the decimal point, so "12.5" gives
            ' 12.5, and it stops at the first character that is not numeric.
            L = Val(reader.GetAttribute("l"))
            H = Val(reader.GetAttribute("h"))
            P = Val(reader.GetAttribute("p"))
            Nel = Val(reader.GetAttribute("nel"))
            potenza = Val(reader.GetAttribute("e"))
            T = Val(reader.GetAttribute("te"))
            deltaT = Val(reader.GetAttribute("del"))
            resa60 = Val(reader.GetAttribute("r"))
            iddb = Val(reader.GetAttribute("i"))
            Ltubo = Val(reader.GetAttribute("lt"))
            Attacchi = reader.GetAttribute("v1")
            Protezione = reader.GetAttribute("v2")
            Vernice = reader.GetAttribute("v3")
            guidgen = reader.GetAttribute("v4")

            ' IsEmptyElement must be read before ReadStartElement moves off the element. For <fan
            ' .../> the start call consumes the whole element; for a non-empty one the closing tag
            ' is consumed as well, which leaves the reader just past the element as the serializer
            ' expects.
            Dim vuoto As Boolean = reader.IsEmptyElement
            reader.ReadStartElement("fan")
            If Not vuoto AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("fan")
        writer.WriteAttributeString("nome", nome)
        writer.WriteAttributeString("d", diametro)
        writer.WriteAttributeString("t", tipo)
        writer.WriteAttributeString("m", materiale)
        writer.WriteAttributeString("me", metodo)
        ' Str puts a leading space before non-negative numbers, so Str(600) is " 600" and Trim
        ' removes the space; Str also always uses a period, matching Val in ReadXml.
        writer.WriteAttributeString("l", Str(L).Trim)
        writer.WriteAttributeString("h", Str(H).Trim)
        writer.WriteAttributeString("p", Str(P).Trim)
        writer.WriteAttributeString("nel", Str(Nel).Trim)
        writer.WriteAttributeString("e", Str(potenza).Trim)
        writer.WriteAttributeString("te", Str(T).Trim)
        writer.WriteAttributeString("del", Str(deltaT).Trim)
        ' This value keeps Str's leading space; Val skips leading blanks, so ReadXml still gets
        ' the number back.
        writer.WriteAttributeString("r", Str(resa60))
        writer.WriteAttributeString("i", iddb.ToString)
        writer.WriteAttributeString("lt", Str(Ltubo).Trim)
        writer.WriteAttributeString("v1", Attacchi.ToString)
        writer.WriteAttributeString("v2", Protezione.ToString)
        writer.WriteAttributeString("v3", Vernice.ToString)
        writer.WriteAttributeString("v4", guidgen)
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Fills the three ByRef factors for connections, paint and cover, plus the height factor, and
    ''' returns their product as the multiplier on rated output. A code outside the handled cases
    ''' leaves the caller's existing value in that argument. For example, Attacchi 2, Vernice 2 and
    ''' Protezione 3 give 1 × 0.67 × 0.75 × 0.85 = 0.427125.
    ''' </summary>
    Public Function GetCoefficienti(ByRef coeffAttacchi As Double, ByRef coeffVernice As Double, ByRef coeffProtezione As Double, ByRef coeffAltezza As Double, ByVal altezza As Double) As Double

        '''''''''''''''''''   coeffAttacchi    ''''''''''''''''''''
        On Error Resume Next

        If Attacchi = 0 Then
            coeffAttacchi = 1
        Else
            ' Code 1 keeps full output just like 0, and every other non-zero code reduces it to
            ' 0.67.
            coeffAttacchi = IIf(Attacchi = 1, 1, 0.67)
        End If

        '''''''''''''''''''   coeffVernice    ''''''''''''''''''''
        Select Case Vernice
            Case 0 ' non considerare la vernice
                coeffVernice = 1
            Case 1 ' bianco
                coeffVernice = 1
            Case 2 ' metallizzata
                coeffVernice = 0.85
        End Select

        '''''''''''''''''''   coeffProtezione    ''''''''''''''''''''

        Select Case Protezione
            Case 0
                coeffProtezione = 1 'cortina di PVC
            Case 1
                coeffProtezione = 0.95 'griglia metallo
            Case 2
                coeffProtezione = 0.92 'halprotec
            Case 3
                coeffProtezione = 0.75 'zoccolo massiccio
            Case 4
                coeffProtezione = 0.95 'atlas
        End Select

        '''''''''''''''''''   coeffAltezza    ''''''''''''''''''''

        coeffAltezza = 1

        '''''''''  coeff Totale
        Dim coeff_resa As Double = coeffAltezza * coeffAttacchi * coeffProtezione * coeffVernice
        ' coeffAltezza is fixed at 1, so the altezza argument does not change the returned value.
        Return coeff_resa
    End Function

End Class
