' Holds a model's grid settings, its per-month input values, its computed flux and length results,
' and its mesh statistics, each with a hand-written XML form. Every class writes one empty element
' whose values are all attributes. Each class reads that element back only when the reader already
' sits on it, then consumes the start tag so the caller continues after it. Numbers go out through
' Str and come back through Val, both of which use '.' as decimal separator whatever the culture.
' Clone in every class is a MemberwiseClone; since all members are value types or strings, the
' copy shares no mutable state.
Imports System.Xml
Imports System.Xml.Serialization

Namespace PontiTermici

    ''' <summary>
    ''' Grid with whole-number extents L and H and a step Dx whose unit comes from UnitàMisura. The
    ''' ComponentModel attributes control how a property grid shows each member, and members marked
    ''' Browsable(False) are hidden there.
    ''' </summary>
    <Serializable()> Public Class PonteTermicoFEM_Griglia
        Implements IXmlSerializable
        Implements ICloneable

        Public Enum E_UNITA
            <System.ComponentModel.Description("millimetri")> millimetri = 0
            <System.ComponentModel.Description("centimetri")> centimetri = 1
            <System.ComponentModel.Description("metri")> metri = 2
        End Enum

        <ComponentModel.Browsable(True)> <ComponentModel.Description("Estensione della griglia in metri")> <ComponentModel.DisplayName("Larghezza [m]")> <ComponentModel.Category("Griglia")> _
        Public Property L As Integer
        <ComponentModel.Browsable(True)> <ComponentModel.Description("Estensione della griglia in metri")> <ComponentModel.DisplayName("Altezza [m]")> <ComponentModel.Category("Griglia")> _
        Public Property H As Integer
        <ComponentModel.Browsable(True)> <ComponentModel.Description("Passo della griglia")> <ComponentModel.DisplayName("Passo")> <ComponentModel.Category("Griglia")> _
        Public Property Dx As Integer
        <ComponentModel.Browsable(True)> <ComponentModel.Description("Visibilità della griglia")> <ComponentModel.DisplayName("Visibile")> <ComponentModel.Category("Griglia")> <ComponentModel.TypeConverter(GetType(BoolTypeConverter))> _
        Public Property Visibile As Boolean
        <ComponentModel.Browsable(False)> _
        Public Property DxPrimario As Integer
        <ComponentModel.Browsable(True)> <ComponentModel.Description("Unità di misura del passo")> <ComponentModel.DisplayName("Unità di misura passo")> <ComponentModel.Category("Griglia")> _
        Public Property UnitàMisura As E_UNITA


        ''' <summary>
        ''' Converts the step to metres by dividing Dx by the number of units per metre. With the
        ''' defaults (Dx = 10, centimetri) this gives 10 / 100 = 0.1. '/' is floating division, so
        ''' Dx = 5 in millimetri gives 0.005, not 0. An enum value outside the three cases leaves c
        ''' at 0.
        ''' </summary>
        <ComponentModel.Browsable(False)>
        Public ReadOnly Property Passo As Double
            Get
                Dim c As Double

                Select Case Me.UnitàMisura
                    Case E_UNITA.centimetri
                        c = Me.Dx / 100
                    Case E_UNITA.millimetri
                        c = Me.Dx / 1000
                    Case E_UNITA.metri
                        c = Me.Dx
                End Select

                Return c
            End Get
        End Property

        Public Property Selezionato As Boolean

        ''' <summary>
        ''' Defaults give a visible 5 by 5 grid with a 10 cm step, so Passo is 0.1.
        ''' </summary>
        Public Sub New()
            Me.Dx = 10
            Me.DxPrimario = 100
            Me.Visibile = True
            Me.UnitàMisura = E_UNITA.centimetri
            Me.L = 5
            Me.H = 5
        End Sub

        ''' <summary>
        ''' Returns how many of the selected unit make one metre (100, 1 or 1000), so Dx /
        ''' convertire() equals Passo. Any other enum value returns 0.
        ''' </summary>
        Public Function convertire() As Double
            Dim c As Double

            Select Case Me.UnitàMisura
                Case E_UNITA.centimetri
                    c = 100
                Case E_UNITA.metri
                    c = 1
                Case E_UNITA.millimetri
                    c = 1000
            End Select

            Return c
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' Under On Error Resume Next a failing statement is skipped and the next one runs. An
            ' unconvertible unita or Visibile therefore leaves that property at its previous value
            ' instead of aborting the read.
            On Error Resume Next
            ' Acts only when the reader is on a Griglia element; otherwise neither the object nor
            ' the reader position changes.
            If reader.Name = "Griglia" Then
                Me.Dx = Val(reader.GetAttribute("dx"))
                Me.DxPrimario = Val(reader.GetAttribute("dxp"))
                Me.L = Val(reader.GetAttribute("L"))
                Me.H = Val(reader.GetAttribute("H"))
                ' unita holds the enum's number as WriteXml wrote it, and Visibile holds True or
                ' False; both are converted implicitly.
                Me.UnitàMisura = reader.GetAttribute("unita")
                Me.Visibile = reader.GetAttribute("Visibile")
                ' Consumes the start tag; for the empty element WriteXml produces, this moves the
                ' reader past the whole element.
                reader.ReadStartElement("Griglia")
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("Griglia")
            ' Str puts a leading space before non-negative numbers, hence the Trim.
            writer.WriteAttributeString("dx", Str(Me.Dx).Trim())
            writer.WriteAttributeString("dxp", Str(Me.DxPrimario).Trim())
            writer.WriteAttributeString("L", Str(Me.L).Trim())
            writer.WriteAttributeString("H", Str(Me.H).Trim())
            ' The implicit string conversion writes the enum's number (1 for centimetri), which
            ' ReadXml converts back to the enum.
            writer.WriteAttributeString("unita", Me.UnitàMisura)
            writer.WriteAttributeString("Visibile", Me.Visibile)
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' No schema is supplied; serialization relies on ReadXml and WriteXml alone.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim kopie As PonteTermicoFEM_Griglia = DirectCast(Me.MemberwiseClone(), PonteTermicoFEM_Griglia)
            Return kopie
        End Function

    End Class

    ''' <summary>
    ''' One month's values, labelled by the free-text Mese. FieTerra is neither read nor written
    ''' here, so it is carried only by Clone.
    ''' </summary>
    <Serializable()> Public Class PonteTermicoFEM_DatiMese
        Implements IXmlSerializable
        Implements ICloneable


        Public Sub New()

        End Sub

        Public Property Mese As String
        Public Property Te As Single
        Public Property Tznr As Single
        Public Property Ti As Single
        Public Property Fie As Single
        Public Property FieTerra As Single
        Public Property Fii As Single
        Public Property n As Single

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            ' Same pattern as the grid: nothing happens unless the reader is on a mese element,
            ' and a failing attribute keeps its old value.
            If reader.Name = "mese" Then
                Me.Mese = reader.GetAttribute("m")
                Me.Te = Val(reader.GetAttribute("Te"))
                Me.Ti = Val(reader.GetAttribute("Ti"))
                Me.Fie = Val(reader.GetAttribute("Fie"))
                Me.Fii = Val(reader.GetAttribute("Fii"))
                Me.n = Val(reader.GetAttribute("n"))
                ' Tz is optional, so files without it still load, and Tznr then keeps its current
                ' value. MoveToAttribute leaves the reader on the attribute. ReadStartElement
                ' first calls MoveToContent, which returns the reader to the owning element before
                ' the start tag is read.
                If reader.MoveToAttribute("Tz") Then Me.Tznr = Val(reader.GetAttribute("Tz"))
                reader.ReadStartElement("mese")
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement("mese")
            writer.WriteAttributeString("m", Me.Mese)
            writer.WriteAttributeString("Te", Str(Me.Te).Trim())
            writer.WriteAttributeString("Ti", Str(Me.Ti).Trim())
            writer.WriteAttributeString("Fie", Str(Me.Fie).Trim())
            writer.WriteAttributeString("Fii", Str(Me.Fii).Trim())
            writer.WriteAttributeString("n", Str(Me.n).Trim())
            ' Tz is always written, even though reading treats it as optional.
            writer.WriteAttributeString("Tz", Str(Me.Tznr).Trim())
            writer.WriteEndElement()

        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim kopie As PonteTermicoFEM_DatiMese = DirectCast(Me.MemberwiseClone(), PonteTermicoFEM_DatiMese)
            Return kopie
        End Function
    End Class

    ''' <summary>
    ''' Computed flux, length and temperature results, stored as one CalcoloPSI element with
    ''' single-letter attributes.
    ''' </summary>
    <Serializable()> Public Class PonteTermicoFEM_CalcoloPSI
        Implements IXmlSerializable
        Implements ICloneable

        Public Property FlussoE As Double
        Public Property FlussoI As Double
        Public Property FlussoT As Double
        Public Property FlussoZNR As Double


        Public Property PsiI As Double
        Public Property PsiE As Double
        Public Property L2D As Double
        Public Property Lie As Double
        Public Property Lif As Double
        Public Property Lfe As Double
        Public Property Flusso1 As Double
        Public Property Flusso2 As Double
        Public Property Flusso3 As Double

        Public Property Tetai As Double
        Public Property Tetae As Double
        Public Property Tetaf As Double

        Public Sub New()

        End Sub

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim kopie As PonteTermicoFEM_CalcoloPSI = DirectCast(Me.MemberwiseClone(), PonteTermicoFEM_CalcoloPSI)
            Return kopie
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "CalcoloPSI" Then
                ' Attribute names run a to r without j or k. Each letter must map to the same
                ' property as in WriteXml; for example m, n and o hold Lie, Lif and Lfe.
                Me.FlussoE = Val(reader.GetAttribute("a"))
                Me.FlussoI = Val(reader.GetAttribute("b"))
                Me.FlussoT = Val(reader.GetAttribute("c"))
                Me.FlussoZNR = Val(reader.GetAttribute("d"))
                Me.PsiI = Val(reader.GetAttribute("e"))
                Me.PsiE = Val(reader.GetAttribute("f"))
                Me.L2D = Val(reader.GetAttribute("g"))
                Me.Flusso1 = Val(reader.GetAttribute("h"))
                Me.Flusso2 = Val(reader.GetAttribute("i"))
                Me.Flusso3 = Val(reader.GetAttribute("l"))
                Me.Lie = Val(reader.GetAttribute("m"))
                Me.Lif = Val(reader.GetAttribute("n"))
                Me.Lfe = Val(reader.GetAttribute("o"))
                Me.Tetae = Val(reader.GetAttribute("p"))
                Me.Tetaf = Val(reader.GetAttribute("q"))
                Me.Tetai = Val(reader.GetAttribute("r"))
                ' Consumes the start tag; an empty element is passed over entirely here.
                reader.ReadStartElement("CalcoloPSI")
                ' If the element had content and the reader now stands on its own end tag, that
                ' tag is consumed too, so the caller resumes after the element.
                If reader.Name = "CalcoloPSI" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("CalcoloPSI")
            ' Unlike the grid and month classes, these values are not trimmed, so each attribute
            ' can begin with a space. Val skips leading blanks, so reading is unaffected.
            writer.WriteAttributeString("a", Str(Me.FlussoE))
            writer.WriteAttributeString("b", Str(Me.FlussoI))
            writer.WriteAttributeString("c", Str(Me.FlussoT))
            writer.WriteAttributeString("d", Str(Me.FlussoZNR))
            writer.WriteAttributeString("e", Str(Me.PsiI))
            writer.WriteAttributeString("f", Str(Me.PsiE))
            writer.WriteAttributeString("g", Str(Me.L2D))
            writer.WriteAttributeString("h", Str(Me.Flusso1))
            writer.WriteAttributeString("i", Str(Me.Flusso2))
            writer.WriteAttributeString("l", Str(Me.Flusso3))
            writer.WriteAttributeString("m", Str(Me.Lie))
            writer.WriteAttributeString("n", Str(Me.Lif))
            writer.WriteAttributeString("o", Str(Me.Lfe))
            writer.WriteAttributeString("p", Str(Me.Tetae))
            writer.WriteAttributeString("q", Str(Me.Tetaf))
            writer.WriteAttributeString("r", Str(Me.Tetai))
            writer.WriteEndElement()
        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Mesh statistics (average alpha, minimum and maximum area, triangle count), stored as one
    ''' QualitaMesh element.
    ''' </summary>
    <Serializable()> Public Class PonteTermicoFEM_CalcoloQualitàMesh
        Implements IXmlSerializable
        Implements ICloneable

        Public Property AlphaAverage As Double
        Public Property AreaMinima As Double
        Public Property AreaMassima As Double
        Public Property NumeroTriangoli As Integer


        Public Sub New()

        End Sub

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim kopie As PonteTermicoFEM_CalcoloQualitàMesh = DirectCast(Me.MemberwiseClone(), PonteTermicoFEM_CalcoloQualitàMesh)
            Return kopie
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            ' The element name has no accent, and WriteXml writes it the same way.
            If reader.Name = "QualitaMesh" Then
                ' a holds AreaMassima and c holds AreaMinima, the same pairing WriteXml uses; the
                ' order differs from the property declarations.
                Me.AreaMassima = Val(reader.GetAttribute("a"))
                Me.AlphaAverage = Val(reader.GetAttribute("b"))
                Me.AreaMinima = Val(reader.GetAttribute("c"))
                ' Val returns a Double, which is converted implicitly to the Integer count.
                Me.NumeroTriangoli = Val(reader.GetAttribute("d"))
                reader.ReadStartElement("QualitaMesh")
                ' Consumes the matching end tag only when the element had content, mirroring
                ' CalcoloPSI.
                If reader.Name = "QualitaMesh" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("QualitaMesh")
            writer.WriteAttributeString("a", Str(Me.AreaMassima))
            writer.WriteAttributeString("b", Str(Me.AlphaAverage))
            writer.WriteAttributeString("c", Str(Me.AreaMinima))
            writer.WriteAttributeString("d", Str(Me.NumeroTriangoli))
            writer.WriteEndElement()

        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class

End Namespace
