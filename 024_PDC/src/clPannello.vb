' Holds one radiant panel's dimensions, option codes, rated power and temperatures, with the same
' property set and defaults as the fan-coil class except for the name, the "PEX" material and a
' default power of 80. It serializes to a single "pan" XML element. Each attribute key that
' WriteXml emits is read back into the same property by ReadXml, with Str and Val keeping a period
' as the decimal separator. GetCoefficienti derives the output factors from the Attacchi, Vernice
' and Protezione codes and multiplies them.
Imports System.Xml.Serialization
Imports System.Xml

<Serializable()> Public Class clPannello
    Implements ICloneable
    Implements System.Xml.Serialization.IXmlSerializable

    Public Property nome As String = "pannello"
    Public Property materiale As String = "PEX"

    Public Property metodo As Integer

    Public Property L As Single
    Public Property H As Single
    Public Property P As Single
    Public Property Attacchi As Integer
    Public Property Protezione As Integer
    Public Property Vernice As Integer
    Public Property Nel As Decimal = 1

    Public Property tipo As Integer
    Public Property potenza As Single = 80
    Public Property T As Single = 80
    Public Property deltaT As Single = 55

    Public Property resa60 As Single
    ''' <summary>
    ''' resa55 and C are left out of the XML attributes, so after deserialization both hold zero.
    ''' </summary>
    Public Property resa55 As Single

    Public Property iddb As Integer

    Public Property diametro As String = "12 mm"
    Public Property Ltubo As Single = 0
    Public Property C As Single
    Public Property guidgen As String = ""

    Public Function Clone() As Object Implements ICloneable.Clone
        ' The shallow copy is independent of the original because every property is either a value
        ' type or an immutable string.
        Dim clFC As clPannello = DirectCast(Me.MemberwiseClone(), clPannello)

        Return clFC
    End Function

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        ' An empty Name means the reader has not yet reached an element; MoveToContent skips the
        ' declaration and whitespace to get there.
        If reader.Name = "" Then reader.MoveToContent()
        ' Only a "pan" element is read; for any other node the method returns without moving the
        ' reader or changing any property.
        If reader.Name = "pan" Then
            nome = reader.GetAttribute("nome")
            diametro = reader.GetAttribute("d")
            ' The Integer properties take the attribute string by implicit conversion; if that
            ' conversion throws, On Error Resume Next moves on and the old value stays.
            tipo = reader.GetAttribute("t")
            materiale = reader.GetAttribute("m")
            metodo = reader.GetAttribute("me")
            ' Val parses culture-independently, so " 600" or "600" both give 600, matching what
            ' WriteXml produces.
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

            ' The empty-element flag is captured first because ReadStartElement moves the reader
            ' to the next node. A self-closing <pan/> is fully consumed by that call, while a
            ' non-empty element also needs its end tag read, so the reader ends just past the
            ' element in both cases.
            Dim vuoto As Boolean = reader.IsEmptyElement
            reader.ReadStartElement("pan")
            If Not vuoto AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("pan")
        writer.WriteAttributeString("nome", nome)
        writer.WriteAttributeString("d", diametro)
        writer.WriteAttributeString("t", tipo)
        writer.WriteAttributeString("m", materiale)
        writer.WriteAttributeString("me", metodo)
        ' Trim strips the space that Str places before a non-negative number, so a width of 1200
        ' is stored as "1200".
        writer.WriteAttributeString("l", Str(L).Trim)
        writer.WriteAttributeString("h", Str(H).Trim)
        writer.WriteAttributeString("p", Str(P).Trim)
        writer.WriteAttributeString("nel", Str(Nel).Trim)
        writer.WriteAttributeString("e", Str(potenza).Trim)
        writer.WriteAttributeString("te", Str(T).Trim)
        writer.WriteAttributeString("del", Str(deltaT).Trim)
        ' Str(resa60) is not trimmed, but Val ignores leading blanks when ReadXml parses it.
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
    ''' Writes each factor to its ByRef argument and returns their product. A Vernice or Protezione
    ''' code with no matching case leaves that argument as the caller passed it, so the product uses
    ''' the incoming value. For example, Attacchi 1, Vernice 0 and Protezione 1 give 1 × 1 × 0.95 ×
    ''' 1 = 0.95.
    ''' </summary>
    Public Function GetCoefficienti(ByRef coeffAttacchi As Double, ByRef coeffVernice As Double, ByRef coeffProtezione As Double, ByRef coeffAltezza As Double, ByVal altezza As Double) As Double

        '''''''''''''''''''   coeffAttacchi    ''''''''''''''''''''

        On Error Resume Next

        If Attacchi = 0 Then
            coeffAttacchi = 1
        Else
            ' Codes 0 and 1 both yield 1, and any other code yields 0.67.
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
        ' coeffAltezza is always 1 here, so the result depends only on the three codes and not on
        ' altezza.
        Return coeff_resa
    End Function
End Class
