' Holds one unit's dimensions, heat-output figures and option codes, makes shallow copies of
' itself, and saves to and loads from XML as a single "spl" element whose short attribute names
' stand for the properties. WriteXml and ReadXml must use the same attribute names for a saved
' unit to load back. GetCoefficienti turns the three option codes into multipliers and returns
' their product.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.IO.IsolatedStorage

<Serializable()>
Public Class clSplit : Implements ICloneable, IXmlSerializable
    Public Property nome As String = "Split"
    Public Property generatore As String = "PEX"
    Public Property metodo As Integer
    Public Property L As Single
    Public Property H As Single
    Public Property P As Single
    Public Property Attacchi As Integer
    Public Property Protezione As Integer
    Public Property Vernice As Integer

    Public Property Nel As Decimal = 1D
    Public Property tipo As Integer
    Public Property potenza As Single = 1500
    Public Property T As Single = 80
    Public Property deltaT As Single = 55
    Public Property resa60 As Single
    Public Property resa55 As Single

    Public Property iddb As Integer
    Public Property diametro As String = "12 mm"

    Public Property Ltubo As Single = 0


    Public Property C As Single
    Public Property guidgen As String = ""


    ''' <summary>
    ''' MemberwiseClone copies every property value; since these are numbers and strings, changing
    ''' the copy does not affect the original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim dc As clSplit _
            = CType(Me.MemberwiseClone(), clSplit)
        Return dc
    End Function
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        ' An error on any line skips only that line, so one bad attribute still lets the others
        ' load.
        On Error Resume Next

        ' When the reader has not yet been positioned on a node, MoveToContent moves it to the
        ' first content node, normally the element itself.
        If reader.Name = "" Then reader.MoveToContent()
        If reader.Name = "spl" Then
            Me.nome = reader.GetAttribute("nome")
            Me.diametro = reader.GetAttribute("d")
            Me.tipo = reader.GetAttribute("t")
            Me.generatore = reader.GetAttribute("m")
            Me.metodo = reader.GetAttribute("me")
            ' Val reads '.' as the decimal point whatever the culture, matching the output of Str
            ' in WriteXml, and it ignores leading spaces.
            Me.L = Val(reader.GetAttribute("l"))
            Me.H = Val(reader.GetAttribute("h"))
            Me.P = Val(reader.GetAttribute("p"))
            Me.Nel = Val(reader.GetAttribute("nel"))
            Me.potenza = Val(reader.GetAttribute("e"))
            Me.T = Val(reader.GetAttribute("te"))
            Me.deltaT = Val(reader.GetAttribute("del"))
            Me.resa60 = Val(reader.GetAttribute("r"))
            Me.iddb = Val(reader.GetAttribute("i"))
            Me.Ltubo = Val(reader.GetAttribute("lt"))


            Me.Attacchi = reader.GetAttribute("v1")
            Me.Protezione = reader.GetAttribute("v2")
            Me.Vernice = reader.GetAttribute("v3")
            Me.guidgen = reader.GetAttribute("v4")

            ' This is read before ReadStartElement, which moves the reader. For <spl/> that call
            ' consumes the whole element; for <spl></spl> the end tag is also consumed, so the
            ' reader ends up past the element either way.
            Dim vuoto As Boolean = reader.IsEmptyElement
            reader.ReadStartElement("spl")
            If Not vuoto AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("spl")
        writer.WriteAttributeString("nome", Me.nome)
        writer.WriteAttributeString("d", Me.diametro)
        writer.WriteAttributeString("t", Me.tipo)
        writer.WriteAttributeString("m", Me.generatore)
        writer.WriteAttributeString("me", Me.metodo)
        ' Str puts a leading space before positive numbers, and Trim removes it.
        writer.WriteAttributeString("l", Str(Me.L).Trim)
        writer.WriteAttributeString("h", Str(Me.H).Trim)
        writer.WriteAttributeString("p", Str(Me.P).Trim)
        writer.WriteAttributeString("nel", Str(Me.Nel).Trim)
        writer.WriteAttributeString("e", Str(Me.potenza).Trim)
        writer.WriteAttributeString("te", Str(Me.T).Trim)
        writer.WriteAttributeString("del", Str(Me.deltaT).Trim)
        writer.WriteAttributeString("r", Str(Me.resa60))
        writer.WriteAttributeString("i", Me.iddb.ToString)
        writer.WriteAttributeString("lt", Str(Me.Ltubo).Trim)
        writer.WriteAttributeString("v1", Me.Attacchi.ToString)
        writer.WriteAttributeString("v2", Me.Protezione.ToString)
        writer.WriteAttributeString("v3", Me.Vernice.ToString)
        writer.WriteAttributeString("v4", Me.guidgen)


        writer.WriteEndElement()
    End Sub
    Public Function GetCoefficienti(ByRef coeffAttacchi As Double, ByRef coeffVernice As Double, ByRef coeffProtezione As Double, ByRef coeffAltezza As Double, ByVal altezza As Double) As Double
        On Error Resume Next
        ' Codes 0 and 1 both give 1, and any other code gives 0.67.
        If Me.Attacchi = 0 Then coeffAttacchi = 1 Else coeffAttacchi = IIf(Me.Attacchi = 1, 1, 0.67)
        ' A code with no matching Case leaves the caller's ByRef value unchanged, and that value
        ' then goes into the product.
        Select Case Me.Vernice
            Case 0
                coeffVernice = 1
            Case 1
                coeffVernice = 1
            Case 2
                coeffVernice = 0.85
        End Select

        Select Case Me.Protezione
            Case 0
                coeffProtezione = 1
            Case 1
                coeffProtezione = 0.95
            Case 2
                coeffProtezione = 0.92
            Case 3
                coeffProtezione = 0.75
            Case 4
                coeffProtezione = 0.95
        End Select
        ' The height factor is set to 1, so the result depends only on the other three. For
        ' example, Attacchi 2, Protezione 3 and Vernice 2 give 1 × 0.67 × 0.75 × 0.85 = 0.427125.
        coeffAltezza = 1
        Dim d As Double = coeffAltezza * coeffAttacchi * coeffProtezione * coeffVernice
        Return d

    End Function

End Class
