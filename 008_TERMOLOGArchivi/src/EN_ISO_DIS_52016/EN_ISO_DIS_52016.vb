' Defines four small records that can copy themselves and save or load themselves as one XML
' element, with every value held in an attribute. Three of them hold three Double values each,
' under the tags ovh, sfi and obs. The fourth, tagged ztu, holds a per-step Double array and two
' factors, and its Calcola fills one step of that array from two temperatures. WriteXml turns each
' value into invariant text with Str$, and ReadXml reads the same attribute names back with Val.
' ReadXml only acts when the reader already sits on the element with the matching name.
Option Explicit On

Namespace EN_ISO_DIS_52016

    'OVERHANG
    <Serializable>
    Public Class clEN_ISO_DIS_52016_OverHang
        Implements ICloneable
        Implements System.Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' These are written as the attributes d, l and h, and read back from those same names.
        ''' </summary>
        Public Property Dk As Double
        Public Property Lk As Double
        Public Property Hk As Double

        '     CALL READ XML
        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml

            ' Any error, such as a reader problem, is passed to the caller. The properties are
            ' set only after the element has been read, so a failed read keeps the old values.
            On Error GoTo 0

            ' If the reader is not on an ovh element, nothing is read, the reader is not moved and
            ' the properties keep their values.
            If (reader.Name = "ovh") Then
                ' Val reads the leading number with a period as the decimal sign, whatever the
                ' culture, so "1.5m" gives 1.5, and text that does not start with a number gives
                ' 0.
                Dim dVal As Double = Val(reader.GetAttribute("d"))
                Dim lVal As Double = Val(reader.GetAttribute("l"))
                Dim hVal As Double = Val(reader.GetAttribute("h"))
                ' For a self-closing <ovh .../>, as WriteXml produces, this alone moves past the
                ' element. For <ovh ...></ovh>, the check below also consumes the end tag. Any
                ' other content inside the element is left unread.
                reader.ReadStartElement("ovh")
                If (reader.Name = "ovh") And (reader.NodeType = Xml.XmlNodeType.EndElement) Then
                    reader.ReadEndElement() 'mette avanti il reader
                End If
                With Me
                    .Dk = dVal
                    .Lk = lVal
                    .Hk = hVal
                End With
            End If

        End Sub

        '     CALL WRITE XML
        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml

            ' A failing writer call is skipped and the next one still runs, so the caller gets no
            ' error but may get an element with some attributes missing.
            On Error Resume Next

            With Me
                writer.WriteStartElement("ovh")
                ' Str$ always uses a period and puts a leading space before non-negative numbers,
                ' so 2.5 becomes " 2.5" and then "2.5" after Trim, which Val in ReadXml reads back
                ' unchanged.
                writer.WriteAttributeString("d", Str$(.Dk).Trim)
                writer.WriteAttributeString("l", Str$(.Lk).Trim)
                writer.WriteAttributeString("h", Str$(.Hk).Trim)
                writer.WriteEndElement()
            End With

        End Sub

        '     CALL CLONE
        Public Function Clone() As Object Implements ICloneable.Clone
            ' The three Doubles are copied into a new instance, so the copy and the original can
            ' then change independently.
            Dim tmp As New clEN_ISO_DIS_52016_OverHang
            With tmp
                .Dk = Me.Dk
                .Lk = Me.Lk
                .Hk = Me.Hk
            End With
            Return tmp
        End Function

        '     CALL GET SCHEMA
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            ' No schema is given, so serialization relies only on ReadXml and WriteXml.
            Return Nothing
        End Function

    End Class

    'SIDE FINS
    <Serializable>
    Public Class clEN_ISO_DIS_52016_SideFin
        Implements ICloneable
        Implements System.Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' These are written as the attributes d, l and w.
        ''' </summary>
        Public Property Dk As Double
        Public Property Lk As Double
        Public Property Wk As Double

        '     CALL READ XML
        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml

            On Error GoTo 0

            If (reader.Name = "sfi") Then
                With Me
                    ' Here the properties are set before the element is consumed, so if
                    ' ReadStartElement throws, they already hold the new attribute values.
                    .Dk = Val(reader.GetAttribute("d"))
                    .Lk = Val(reader.GetAttribute("l"))
                    .Wk = Val(reader.GetAttribute("w"))
                End With
                reader.ReadStartElement("sfi")
                If (reader.Name = "sfi") And (reader.NodeType = Xml.XmlNodeType.EndElement) Then
                    reader.ReadEndElement() 'mette avanti il reader
                End If
            End If

        End Sub

        '     CALL WRITE XML
        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml

            On Error Resume Next

            With Me
                writer.WriteStartElement("sfi")
                writer.WriteAttributeString("d", Str$(.Dk).Trim)
                writer.WriteAttributeString("l", Str$(.Lk).Trim)
                writer.WriteAttributeString("w", Str$(.Wk).Trim)
                writer.WriteEndElement()
            End With

        End Sub

        '     CALL CLONE
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim tmp As New clEN_ISO_DIS_52016_SideFin
            With tmp
                .Dk = Me.Dk
                .Lk = Me.Lk
                .Wk = Me.Wk
            End With
            Return tmp
        End Function

        '     CALL GET SCHEMA
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

    End Class

    'OBSTACLES
    <Serializable>
    Public Class clEN_ISO_DIS_52016_Obstacle
        Implements ICloneable
        Implements System.Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' H0k goes to the attribute h0, kept apart from Hk, which goes to h.
        ''' </summary>
        Public Property H0k As Double
        Public Property Lk As Double
        Public Property Hk As Double

        '     CALL READ XML
        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml

            On Error GoTo 0

            If (reader.Name = "obs") Then
                With Me
                    ' As in the side fin, the values are assigned before ReadStartElement, so an
                    ' error there leaves them already changed.
                    .H0k = Val(reader.GetAttribute("h0"))
                    .Lk = Val(reader.GetAttribute("l"))
                    .Hk = Val(reader.GetAttribute("h"))
                End With
                reader.ReadStartElement("obs")
                If (reader.Name = "obs") And (reader.NodeType = Xml.XmlNodeType.EndElement) Then
                    reader.ReadEndElement() 'mette avanti il reader
                End If
            End If

        End Sub

        '     CALL WRITE XML
        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml

            On Error Resume Next

            With Me
                writer.WriteStartElement("obs")
                writer.WriteAttributeString("h0", Str$(.H0k).Trim)
                writer.WriteAttributeString("l", Str$(.Lk).Trim)
                writer.WriteAttributeString("h", Str$(.Hk).Trim)
                writer.WriteEndElement()
            End With

        End Sub

        '     CALL CLONE
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim tmp As New clEN_ISO_DIS_52016_Obstacle
            With tmp
                .H0k = Me.H0k
                .Lk = Me.Lk
                .Hk = Me.Hk
            End With
            Return tmp
        End Function

        '     CALL GET SCHEMA
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

    End Class

    'ZTU
    <Serializable>
    Public Class clEN_ISO_DIS_52016_ZTU
        Implements ICloneable
        Implements System.Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' It starts with one element (index 0), so until ReadXml or an assignment resizes it,
        ''' Calcola can only fill step 0.
        ''' </summary>
        Public Property Theta_ZTU() As Double() = New Double(0) {}
        Public Property btrx As Double
        Public Property fztc As Double

        '     CALL CALCOLA
        Public Sub Calcola(nstep As Integer, theta_op As Double, theta_e As Double)

            On Error Resume Next

            ' A step at or past the array length is ignored. A negative step raises an error,
            ' which Resume Next swallows, so nothing is stored.
            If nstep >= Theta_ZTU.Length Then Return
            Dim t_op As Double = theta_op
            With Me
                ' The result moves from t_op toward theta_e by the fraction btrx. For example,
                ' t_op = 20, theta_e = 0 and btrx = 0.6 give 20 − 0.6·20 = 8. btrx = 0 gives t_op,
                ' and btrx = 1 gives theta_e.
                .Theta_ZTU(nstep) = (t_op - btrx * (t_op - theta_e))
            End With

        End Sub

        '     CALL READ XML
        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml

            On Error GoTo 0

            If (reader.Name = "ztu") Then

                Dim n_t_ZTU As Integer
                With Me
                    ' The Double from Val is converted to Integer without an explicit cast. If tl
                    ' is 0 or missing, the array becomes empty and no t_ attributes are read.
                    n_t_ZTU = Val(reader.GetAttribute("tl"))
                    ' ReDim without Preserve replaces the array, so earlier steps are lost and the
                    ' new values come only from the attributes.
                    ReDim .Theta_ZTU(0 To n_t_ZTU - 1)
                    For i As Integer = 0 To n_t_ZTU - 1
                        ' The step values are read from the attributes t_0, t_1, and so on. With
                        ' tl = "3", that means t_0, t_1 and t_2.
                        .Theta_ZTU(i) = Val(reader.GetAttribute("t_" & i))
                    Next
                    .btrx = Val(reader.GetAttribute("b"))
                    .fztc = Val(reader.GetAttribute("f"))
                End With
                reader.ReadStartElement("ztu")
                If (reader.Name = "ztu") And (reader.NodeType = Xml.XmlNodeType.EndElement) Then
                    reader.ReadEndElement() 'mette avanti il reader
                End If

            End If

        End Sub

        '     CALL WRITE XML
        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml

            On Error Resume Next

            With Me
                writer.WriteStartElement("ztu")
                ' tl is written first so that ReadXml can size the array before it reads the t_i
                ' values.
                writer.WriteAttributeString("tl", Str$(.Theta_ZTU.Length).Trim)
                For i As Integer = 0 To .Theta_ZTU.Length - 1
                    writer.WriteAttributeString("t_" & i, Str$(.Theta_ZTU(i)).Trim)
                Next
                writer.WriteAttributeString("b", Str$(.btrx).Trim)
                writer.WriteAttributeString("f", Str$(.fztc).Trim)
                writer.WriteEndElement()
            End With

        End Sub

        '     CALL CLONE
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim tmp As New clEN_ISO_DIS_52016_ZTU
            With tmp
                ' The array is copied rather than shared, and since its elements are Doubles,
                ' later Calcola calls on either object do not affect the other.
                .Theta_ZTU = Me.Theta_ZTU.Clone
                .btrx = Me.btrx
                .fztc = Me.fztc
            End With
            Return tmp
        End Function

        '     CALL GET SCHEMA
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

    End Class


End Namespace
