' Holds the geometry of one shading obstruction or overhang and derives from it the angle shown
' next to its description. The numeric measures mean different things depending on tipo_Apporto.
' For external obstructions and trees, x_1 is taken directly as the angle. For horizontal and
' vertical overhangs, Angolo reads two measures through Profondita_Aggetto_H_e_V and
' Distanza_Aggetto_H_e_V and turns their ratio into degrees, and ToString joins the description,
' Prefisso and that angle into one label. The object is persisted either by XmlSerializer under
' the short names on each property, or by the paired WriteXml and ReadXml, which must keep the
' same element order.
Imports System.Xml.Serialization
Imports System.Xml

Imports System.Drawing
Imports System.Math

Imports TERMOLOG.Strumenti.ControlliStringhe


Namespace ElementiGrafici

    ''' <summary>
    ''' XmlSerializer maps each public read/write property to the short attribute or element name
    ''' given on it; Angolo and Prefisso are read-only, so they are not stored and are recomputed
    ''' from the stored fields.
    ''' </summary>
    <Serializable, XmlRoot("Aggetto")> _
    Public Class Aggetto

        Implements ICloneable

        ''' <summary>
        ''' Backing fields of the properties below; of the measures, only x_1, a_2, b_2, c_2, b_3,
        ''' c_3 and d_3 feed the angle calculation in this class, the others are only stored, cloned
        ''' and persisted.
        ''' </summary>
        Private _descrizione As String
        Private _tipo_Apporto As e_TIPOAPPORTO
        Private _datiGeo As Boolean
        Private _x_1 As Double
        Private _x_2 As Double
        Private _x_3 As Double
        Private _a_1 As Double
        Private _b_1 As Double
        Private _c_1 As Double
        Private _d_1 As Double
        Private _a_2 As Double
        Private _b_2 As Double
        Private _c_2 As Double
        Private _d_2 As Double
        Private _a_3 As Double
        Private _b_3 As Double
        Private _c_3 As Double
        Private _d_3 As Double
        Private _id As Integer
        Private _Automatico As Boolean

        ''' <summary>
        ''' Identity string set by the constructor; Clone copies it, so a clone and its source carry
        ''' the same GUID.
        ''' </summary>
        <XmlAttribute("x1")> _
        Public Property GUID() As String

        ''' <summary>
        ''' Angle in degrees for the label: obstructions and trees return x_1 unchanged, the three
        ''' overhang types compute it from their geometry, and any other enum member matches no case
        ''' and falls off the end of the getter, so it returns 0.
        ''' </summary>
        Public ReadOnly Property Angolo As Double
            Get
                Select Case tipo_Apporto
                    Case e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, e_TIPOAPPORTO.ALBERO
                        Return x_1
                    Case e_TIPOAPPORTO.AGGETTO_ORIZZONTALE, e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                        Return CalcolaAngolo_Aggetto_H_e_V()
                End Select
            End Get
        End Property

        <XmlAttribute("x2")> _
        Public Property descrizione() As String
            Get
                Return _descrizione
            End Get
            Set(ByVal Value As String)
                _descrizione = Value
            End Set
        End Property

        <XmlAttribute("x3")> _
        Public Property tipo_Apporto() As e_TIPOAPPORTO
            Get
                Return _tipo_Apporto
            End Get
            Set(ByVal Value As e_TIPOAPPORTO)
                _tipo_Apporto = Value
            End Set
        End Property

        <XmlAttribute("x4")> _
        Public Property datiGeo() As Boolean
            Get
                Return _datiGeo
            End Get
            Set(ByVal Value As Boolean)
                _datiGeo = Value
            End Set
        End Property

        <XmlAttribute("x5")> _
        Public Property x_1() As Double
            Get
                Return _x_1
            End Get
            Set(ByVal Value As Double)
                _x_1 = Value
            End Set
        End Property

        <XmlAttribute("x6")> _
        Public Property x_2() As Double
            Get
                Return _x_2
            End Get
            Set(ByVal Value As Double)
                _x_2 = Value
            End Set
        End Property

        <XmlAttribute("x7")> _
        Public Property x_3() As Double
            Get
                Return _x_3
            End Get
            Set(ByVal Value As Double)
                _x_3 = Value
            End Set
        End Property

        <XmlAttribute("x8")> _
        Public Property a_1() As Double
            Get
                Return _a_1
            End Get
            Set(ByVal Value As Double)
                _a_1 = Value
            End Set
        End Property

        <XmlAttribute("x9")> _
        Public Property b_1() As Double
            Get
                Return _b_1
            End Get
            Set(ByVal Value As Double)
                _b_1 = Value
            End Set
        End Property

        <XmlAttribute("x10")> _
        Public Property c_1() As Double
            Get
                Return _c_1
            End Get
            Set(ByVal Value As Double)
                _c_1 = Value
            End Set
        End Property

        <XmlAttribute("x11")> _
        Public Property d_1() As Double
            Get
                Return _d_1
            End Get
            Set(ByVal Value As Double)
                _d_1 = Value
            End Set
        End Property

        <XmlAttribute("x12")> _
        Public Property a_2() As Double
            Get
                Return _a_2
            End Get
            Set(ByVal Value As Double)
                _a_2 = Value
            End Set
        End Property

        <XmlAttribute("x13")> _
        Public Property b_2() As Double
            Get
                Return _b_2
            End Get
            Set(ByVal Value As Double)
                _b_2 = Value
            End Set
        End Property

        <XmlAttribute("x14")> _
        Public Property c_2() As Double
            Get
                Return _c_2
            End Get
            Set(ByVal Value As Double)
                _c_2 = Value
            End Set
        End Property

        <XmlAttribute("x15")> _
        Public Property d_2() As Double
            Get
                Return _d_2
            End Get
            Set(ByVal Value As Double)
                _d_2 = Value
            End Set
        End Property

        <XmlAttribute("x16")> _
        Public Property a_3() As Double
            Get
                Return _a_3
            End Get
            Set(ByVal Value As Double)
                _a_3 = Value
            End Set
        End Property

        <XmlAttribute("x17")> _
        Public Property b_3() As Double
            Get
                Return _b_3
            End Get
            Set(ByVal Value As Double)
                _b_3 = Value
            End Set
        End Property

        <XmlAttribute("x18")> _
        Public Property c_3() As Double
            Get
                Return _c_3
            End Get
            Set(ByVal Value As Double)
                _c_3 = Value
            End Set
        End Property

        <XmlAttribute("x19")> _
        Public Property d_3() As Double
            Get
                Return _d_3
            End Get
            Set(ByVal Value As Double)
                _d_3 = Value
            End Set
        End Property

        <XmlAttribute("x20")> _
        Public Property id() As Integer
            Get
                Return _id
            End Get
            Set(ByVal Value As Integer)
                _id = Value
            End Set
        End Property

        <XmlAttribute("x21")> _
        Public Property Automatico() As Boolean
            Get
                Return _Automatico
            End Get
            Set(ByVal Value As Boolean)
                _Automatico = Value
            End Set
        End Property
        ''' <summary>
        ''' PointF is a structure with X and Y, so these are stored as child elements rather than
        ''' attributes.
        ''' </summary>
        <XmlElement("x22")> _
        Public Property puntoE As PointF
        <XmlElement("x23")> _
        Public Property puntoF1 As PointF
        <XmlElement("x24")> _
        Public Property puntoF2 As PointF

        <XmlAttribute("x25")> _
        Public Property indexConsideraOstacolo As Byte
        <XmlAttribute("x26")> _
        Public Property consideraOstacolo As Integer

        ''' <summary>
        ''' Gives every new instance a fresh GUID; XmlSerializer, Clone and ReadXml also go through
        ''' this constructor and then overwrite GUID with the stored or copied value.
        ''' </summary>
        Sub New()
            GUID = System.Guid.NewGuid.ToString
        End Sub

#Region "calcolo angolo orizzontale e verticale aggetto"

        ''' <summary>
        ''' Returns atan(depth / distance) in degrees. Both zero gives 0, avoiding 0/0; depth 0 with
        ''' a nonzero distance also gives 0; distance 0 with a positive depth makes the Double
        ''' division yield infinity, whose arctangent is PI/2, so the result is 90. Example: a
        ''' horizontal overhang with b_2 = 1, a_2 = 0.5, c_2 = 1 gives distance 0.5 + 1/2 = 1,
        ''' atan(1) = PI/4, that is 45 degrees.
        ''' </summary>
        Private Function CalcolaAngolo_Aggetto_H_e_V() As Double
            ' Any error in the body is skipped, and the function then returns whatever has been
            ' assigned so far, 0 by default.
            On Error Resume Next
            If Profondita_Aggetto_H_e_V = 0 And Distanza_Aggetto_H_e_V = 0 Then
                CalcolaAngolo_Aggetto_H_e_V = 0
            Else
                CalcolaAngolo_Aggetto_H_e_V = Atan(Profondita_Aggetto_H_e_V / Distanza_Aggetto_H_e_V) * 180 / PI
            End If
        End Function

        ''' <summary>
        ''' Numerator of the ratio: b_2 for horizontal overhangs, d_3 for vertical overhangs on
        ''' either side; obstructions, trees and unlisted types give 0.
        ''' </summary>
        Private ReadOnly Property Profondita_Aggetto_H_e_V As Double
            Get
                Select Case tipo_Apporto
                    Case e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, e_TIPOAPPORTO.ALBERO
                        Return 0
                    Case e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                        Return b_2
                    Case e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                        Return Me.d_3
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Denominator of the ratio, one measure plus half of another: a_2 + c_2 / 2 for
        ''' horizontal, c_3 + b_3 / 2 for vertical; e.g. c_3 = 0.2 and b_3 = 1.2 give 0.2 + 0.6 =
        ''' 0.8. Unlisted types give 0.
        ''' </summary>
        Private ReadOnly Property Distanza_Aggetto_H_e_V As Double
            Get
                Select Case tipo_Apporto
                    Case e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, e_TIPOAPPORTO.ALBERO
                        Return 0
                    Case e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                        Return a_2 + c_2 / 2
                    Case e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                        Return Me.c_3 + Me.b_3 / 2
                End Select
            End Get
        End Property

#End Region

#Region " ICloneable Members "

        ''' <summary>
        ''' Field-by-field copy into a new instance; the constructor's freshly generated GUID is
        ''' replaced by this one, so the copy keeps the same identity. With On Error Resume Next a
        ''' failing assignment is skipped and the remaining ones are still made.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next
            Dim a As New Aggetto
            With a
                .a_1 = Me.a_1
                .a_2 = Me.a_2
                .a_3 = Me.a_3
                .Automatico = Me.Automatico
                .b_1 = Me.b_1
                .b_2 = Me.b_2
                .b_3 = Me.b_3
                .c_1 = Me.c_1
                .c_2 = Me.c_2
                .c_3 = Me.c_3
                .d_1 = Me.d_1
                .d_2 = Me.d_2
                .d_3 = Me.d_3
                .datiGeo = Me.datiGeo
                .descrizione = Me.descrizione
                .GUID = Me.GUID
                .tipo_Apporto = Me.tipo_Apporto
                .id = Me.id
                .x_1 = Me.x_1
                .x_2 = Me.x_2
                .x_3 = Me.x_3
                ' PointF is a structure, so rebuilding it from X and Y yields an independent
                ' value, just as a plain assignment would.
                .puntoE = New PointF(Me.puntoE.X, Me.puntoE.Y)
                .puntoF1 = New PointF(Me.puntoF1.X, Me.puntoF1.Y)
                .puntoF2 = New PointF(Me.puntoF2.X, Me.puntoF2.Y)
                .indexConsideraOstacolo = Me.indexConsideraOstacolo
                .consideraOstacolo = Me.consideraOstacolo
            End With
            Return a
        End Function

#End Region

        ''' <summary>
        ''' Label prefix chosen by type: Teta for obstructions and trees, Alfa for horizontal
        ''' overhangs, Beta for vertical ones; any other enum member returns Nothing.
        ''' </summary>
        Public ReadOnly Property Prefisso As String
            Get
                Select Case tipo_Apporto
                    Case e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, e_TIPOAPPORTO.ALBERO
                        Return Teta
                    Case e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                        Return Alfa
                    Case e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                        Return Beta
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Builds "description prefix=angle°" with the angle formatted to one decimal under the
        ''' current culture; e.g. description "Balcone" and an angle of 45 give "Balcone
        ''' &lt;prefix&gt;=45.0°" where the culture uses a point.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim mystringa As String = Prefisso
            Dim frmt As String = "{0} {1}={2}" & ChrW(176)
            frmt = String.Format(frmt, descrizione, mystringa, Angolo.ToString("N1"))
            Return frmt
        End Function

#Region "public enum TipoApporto"

        ''' <summary>
        ''' The first five members take 0 to 4 implicitly. WriteXml stores the numeric value and
        ''' ReadXml casts it back, so existing numbers must not change. Only these first five are
        ''' handled by Angolo, Prefisso and the depth and distance getters.
        ''' </summary>
        Public Enum e_TIPOAPPORTO
            OSTRUZIONE_ESTERNA
            AGGETTO_ORIZZONTALE
            AGGETTO_VERTICALE_SINISTRO
            AGGETTO_VERTICALE_DESTRO
            ALBERO
            ' named by part 016 (IG)
            ARETTA = 5
            ASOLA = 6
            CONTATTO_EQUATORIALE = 7
            CORPO_NERO = 8
            FINESTRA_ALA_TIPO_1 = 9
            FINESTRA_ALA_TIPO_2 = 10
            FINESTRA_ALA_TIPO_3 = 11
            FISSO = 12
            MARCATO = 13
            RAGGIO_DIRETTO = 14
        End Enum

#End Region

#Region "letto/scrittura XML"

        ''' <summary>
        ''' Reads the element written by WriteXml, also accepting the long child names and the root
        ''' name Aggetto. The first three children are read by position (GUID, description, type)
        ''' whatever they are called; each later one is read only if the reader sits on its name, so
        ''' these checks must follow WriteXml's order. Absent measures from x_1 to d_3 keep their
        ''' current value, while Automatico, datiGeo, x_2, x_3 and the two ostacolo fields are reset
        ''' to their defaults.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            ' Any failing read or conversion is skipped and parsing continues at the next
            ' statement, so a malformed element leaves the affected property unchanged instead of
            ' stopping the load.
            On Error Resume Next
            If reader.Name = "h" OrElse reader.Name = "Aggetto" Then
                reader.ReadStartElement()
                Me.GUID = reader.ReadElementString
                Me.descrizione = reader.ReadElementString()
                ' The type is stored as its integer value; CInt turns the text back into that
                ' number before it is assigned to the enum property.
                Me.tipo_Apporto = CInt(reader.ReadElementString())
                If reader.Name = "id" Then
                    Me.id = CInt(reader.ReadElementString)
                End If
                ' Measures are converted from text by VB's implicit String-to-Double conversion,
                ' which follows the current culture, as did the implicit conversion to text in
                ' WriteXml.
                If reader.Name = "x1" OrElse reader.Name = "x_1" Then
                    Me.x_1 = reader.ReadElementString()
                End If
                If reader.Name = "a1" OrElse reader.Name = "a_1" Then
                    Me.a_1 = reader.ReadElementString()
                End If
                If reader.Name = "b1" OrElse reader.Name = "b_1" Then
                    Me.b_1 = reader.ReadElementString()
                End If
                If reader.Name = "c1" OrElse reader.Name = "c_1" Then
                    Me.c_1 = reader.ReadElementString()
                End If
                If reader.Name = "d1" OrElse reader.Name = "d_1" Then
                    Me.d_1 = reader.ReadElementString()
                End If

                If reader.Name = "a2" OrElse reader.Name = "a_2" Then
                    Me.a_2 = reader.ReadElementString()
                End If
                If reader.Name = "b2" OrElse reader.Name = "b_2" Then
                    Me.b_2 = reader.ReadElementString()
                End If
                If reader.Name = "c2" OrElse reader.Name = "c_2" Then
                    Me.c_2 = reader.ReadElementString()
                End If
                If reader.Name = "d2" OrElse reader.Name = "d_2" Then
                    Me.d_2 = reader.ReadElementString()
                End If

                If reader.Name = "a3" OrElse reader.Name = "a_3" Then
                    Me.a_3 = reader.ReadElementString()
                End If
                If reader.Name = "b3" OrElse reader.Name = "b_3" Then
                    Me.b_3 = reader.ReadElementString()
                End If
                If reader.Name = "c3" OrElse reader.Name = "c_3" Then
                    Me.c_3 = reader.ReadElementString()
                End If
                If reader.Name = "d3" OrElse reader.Name = "d_3" Then
                    Me.d_3 = reader.ReadElementString()
                End If

                ' Automatico is written only when true, so its absence at this position means it
                ' was false.
                If reader.Name = "a" OrElse reader.Name = "Automatico" Then
                    Me.Automatico = reader.ReadElementString()
                Else
                    Me.Automatico = False
                End If
                If reader.Name = "g" OrElse reader.Name = "datiGeo" Then
                    Me.datiGeo = reader.ReadElementString()
                Else
                    Me.datiGeo = False
                End If

                If reader.Name = "x2" OrElse reader.Name = "x_2" Then
                    Me.x_2 = reader.ReadElementString()
                Else
                    Me.x_2 = 0
                End If
                If reader.Name = "x3" OrElse reader.Name = "x_3" Then
                    Me.x_3 = reader.ReadElementString()
                Else
                    Me.x_3 = 0
                End If
                ' WriteXml always writes the six coordinates consecutively as ex, ey, F1x, F1y,
                ' F2x, F2y, so once ex is seen the next five are read by position. Val parses them
                ' with a point as decimal separator regardless of culture, pairing with Str in
                ' WriteXml; if ex is absent the points keep their current values.
                If reader.Name = "ex" OrElse reader.Name = "puntoE_x" Then
                    Me.puntoE = New PointF(Val(reader.ReadElementString), Val(reader.ReadElementString))
                    Me.puntoF1 = New PointF(Val(reader.ReadElementString), Val(reader.ReadElementString))
                    Me.puntoF2 = New PointF(Val(reader.ReadElementString), Val(reader.ReadElementString))
                End If

                If reader.Name = "icost" OrElse reader.Name = "icost" Then
                    Me.indexConsideraOstacolo = reader.ReadElementString()
                Else
                    Me.indexConsideraOstacolo = 0
                End If
                If reader.Name = "cost" OrElse reader.Name = "cost" Then
                    Me.consideraOstacolo = reader.ReadElementString()
                Else
                    Me.consideraOstacolo = 0
                End If

                ' Consumes the closing tag; the reader must stand on it, which needs every child
                ' to have been read, otherwise the error raised is skipped by On Error Resume
                ' Next.
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes the whole object as element h with short child names. GUID, description, type and
        ''' the six point coordinates are always written; every other value only when non-zero or
        ''' true, which is why ReadXml tests the current name before each of them. GUID and datiGeo
        ''' both use the name g, and ReadXml tells them apart only by position.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("h")
            writer.WriteElementString("g", Me.GUID)
            writer.WriteElementString("d", Me.descrizione)
            ' The enum is written as its integer value, converted to text implicitly.
            writer.WriteElementString("t", CInt(Me.tipo_Apporto))

            If Me.id <> 0 Then writer.WriteElementString("id", Me.id)

            ' Zero measures are omitted; read into a freshly constructed instance they come back
            ' as the Double default 0.
            If Me.x_1 <> 0 Then writer.WriteElementString("x1", Me.x_1)
            If Me.a_1 <> 0 Then writer.WriteElementString("a1", Me.a_1)
            If Me.b_1 <> 0 Then writer.WriteElementString("b1", Me.b_1)
            If Me.c_1 <> 0 Then writer.WriteElementString("c1", Me.c_1)
            If Me.d_1 <> 0 Then writer.WriteElementString("d1", Me.d_1)

            If Me.a_2 <> 0 Then writer.WriteElementString("a2", Me.a_2)
            If Me.b_2 <> 0 Then writer.WriteElementString("b2", Me.b_2)
            If Me.c_2 <> 0 Then writer.WriteElementString("c2", Me.c_2)
            If Me.d_2 <> 0 Then writer.WriteElementString("d2", Me.d_2)

            If Me.a_3 <> 0 Then writer.WriteElementString("a3", Me.a_3)
            If Me.b_3 <> 0 Then writer.WriteElementString("b3", Me.b_3)
            If Me.c_3 <> 0 Then writer.WriteElementString("c3", Me.c_3)
            If Me.d_3 <> 0 Then writer.WriteElementString("d3", Me.d_3)

            If Me.Automatico = True Then writer.WriteElementString("a", Me.Automatico)

            If Me.datiGeo = True Then writer.WriteElementString("g", Me.datiGeo)

            If Me.x_2 <> 0 Then writer.WriteElementString("x2", x_2)
            If Me.x_3 <> 0 Then writer.WriteElementString("x3", x_3)

            ' Str formats with a point as decimal separator whatever the culture and puts a
            ' leading space before non-negative numbers, hence Trim; Val in ReadXml reads this
            ' form back.
            writer.WriteElementString("ex", Str(Me.puntoE.X).Trim)
            writer.WriteElementString("ey", Str(Me.puntoE.Y).Trim)
            writer.WriteElementString("F1x", Str(Me.puntoF1.X).Trim)
            writer.WriteElementString("F1y", Str(Me.puntoF1.Y).Trim)
            writer.WriteElementString("F2x", Str(Me.puntoF2.X).Trim)
            writer.WriteElementString("F2y", Str(Me.puntoF2.Y).Trim)

            ' These two are written last, so ReadXml looks for them just before the closing tag.
            If Me.indexConsideraOstacolo <> 0 Then
                writer.WriteElementString("icost", Me.indexConsideraOstacolo)
            End If
            If Me.consideraOstacolo <> 0 Then
                writer.WriteElementString("cost", Me.consideraOstacolo)
            End If

            writer.WriteEndElement()
        End Sub

#End Region

    End Class


End Namespace
