' Stand-in for WW.Cad.IO.DxfReader: reads an ASCII DXF file (header units, layers, blocks, LINE, POINT, CIRCLE, ARC, LWPOLYLINE, POLYLINE, TEXT, MTEXT, INSERT, MLINE, XLINE) into a DxfModel.
Imports WW.Math
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables

Namespace WW.Cad.IO
    Public Class DxfReader
        Private ReadOnly codes As New List(Of Integer)
        Private ReadOnly values As New List(Of String)
        Private pos As Integer
        Private model As DxfModel

        Public Shared Function Read(fileName As String) As DxfModel
            Dim bytes = System.IO.File.ReadAllBytes(fileName)
            Return Read(bytes)
        End Function

        Public Shared Function Read(stream As System.IO.Stream) As DxfModel
            Using ms As New System.IO.MemoryStream()
                stream.CopyTo(ms)
                Return Read(ms.ToArray())
            End Using
        End Function

        Friend Shared Function Read(bytes As Byte()) As DxfModel
            Dim head = System.Text.Encoding.ASCII.GetString(bytes, 0, System.Math.Min(22, bytes.Length))
            If head.StartsWith("AutoCAD Binary DXF") OrElse head.StartsWith("AC10") Then Throw New NotSupportedException("Only ASCII DXF can be read.")
            Dim text As String
            Try
                text = New System.Text.UTF8Encoding(False, True).GetString(bytes)
            Catch ex As System.Text.DecoderFallbackException
                text = System.Text.Encoding.GetEncoding(1252).GetString(bytes)
            End Try
            Dim r As New DxfReader()
            Dim lines = text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10))
            For i = 0 To lines.Length - 2 Step 2
                Dim code As Integer
                If Not Integer.TryParse(lines(i).Trim(), code) Then Throw New System.IO.InvalidDataException("Not a DXF file: line " & (i + 1))
                r.codes.Add(code)
                r.values.Add(lines(i + 1).Trim())
            Next
            r.Parse()
            Return r.model
        End Function

        Private Sub Parse()
            model = New DxfModel()
            Dim section = ""
            While pos < codes.Count
                If codes(pos) = 0 AndAlso values(pos) = "SECTION" Then
                    pos += 1
                    section = If(pos < codes.Count AndAlso codes(pos) = 2, values(pos), "")
                    pos += 1
                    Select Case section
                        Case "HEADER" : ReadHeader()
                        Case "TABLES" : ReadTables()
                        Case "BLOCKS" : ReadBlocks()
                        Case "ENTITIES" : ReadEntities(model.Entities, "ENDSEC")
                    End Select
                Else
                    pos += 1
                End If
            End While
            ' INSERTs read before their BLOCK was known get it now.
            For Each ins In pendingInserts
                ins.Item1.Block = model.Blocks.FirstOrDefault(Function(b) String.Equals(b.Name, ins.Item2, StringComparison.OrdinalIgnoreCase))
            Next
        End Sub

        Private ReadOnly pendingInserts As New List(Of Tuple(Of DxfInsert, String))

        Private Sub ReadHeader()
            Dim variable = ""
            While pos < codes.Count AndAlso Not (codes(pos) = 0 AndAlso values(pos) = "ENDSEC")
                If codes(pos) = 9 Then
                    variable = values(pos)
                ElseIf variable = "$INSUNITS" AndAlso codes(pos) = 70 Then
                    model.Header.InsUnits = CType(CInt(values(pos)), DrawingUnits)
                ElseIf variable = "$ACADVER" AndAlso codes(pos) = 1 Then
                    model.Header.AcadVersion = values(pos)
                End If
                pos += 1
            End While
        End Sub

        Private Sub ReadTables()
            While pos < codes.Count AndAlso Not (codes(pos) = 0 AndAlso values(pos) = "ENDSEC")
                If codes(pos) = 0 AndAlso values(pos) = "LAYER" Then
                    Dim g = ReadGroups()
                    Dim name = GetStr(g, 2, "")
                    If name = "" Then Continue While
                    Dim layer = model.Layers.GetByName(name)
                    If layer Is Nothing Then
                        layer = New DxfLayer(name)
                        model.Layers.Add(layer)
                    End If
                    Dim aci = CInt(GetNum(g, 62, 7))
                    layer.Enabled = aci >= 0
                    layer.Color = If(g.ContainsKey(420), RgbColor(CInt(GetNum(g, 420, 0))), EntityColor.CreateFromColorIndex(CShort(System.Math.Abs(aci))))
                    layer.Frozen = (CInt(GetNum(g, 70, 0)) And 1) <> 0
                Else
                    pos += 1
                End If
            End While
        End Sub

        Private Sub ReadBlocks()
            While pos < codes.Count AndAlso Not (codes(pos) = 0 AndAlso values(pos) = "ENDSEC")
                If codes(pos) = 0 AndAlso values(pos) = "BLOCK" Then
                    Dim g = ReadGroups()
                    Dim b As New DxfBlock(GetStr(g, 2, "")) With {.BasePoint = GetPoint(g, 10)}
                    model.Blocks.Add(b)
                    ReadEntities(b.Entities, "ENDBLK")
                Else
                    pos += 1
                End If
            End While
        End Sub

        ''' <summary>Reads entities until the 0-group named endName (consumed).</summary>
        Private Sub ReadEntities(target As DxfEntityCollection, endName As String)
            While pos < codes.Count
                If codes(pos) <> 0 Then
                    pos += 1
                    Continue While
                End If
                Dim kind = values(pos)
                If kind = endName Then
                    pos += 1
                    Return
                End If
                If kind = "ENDSEC" OrElse kind = "EOF" Then Return
                Dim g = ReadGroups()
                Dim e = MakeEntity(kind, g)
                If e IsNot Nothing Then
                    e.Layer = LayerOf(GetStr(g, 8, "0"))
                    If g.ContainsKey(420) Then
                        e.Color = RgbColor(CInt(GetNum(g, 420, 0)))
                    ElseIf g.ContainsKey(62) Then
                        e.Color = EntityColor.CreateFromColorIndex(CShort(System.Math.Abs(CInt(GetNum(g, 62, 256)))))
                    End If
                    target.Add(e)
                End If
            End While
        End Sub

        ''' <summary>The groups of the record at pos (a 0-group), repeated codes kept in order; pos ends on the next 0-group.</summary>
        Private Function ReadGroups() As Dictionary(Of Integer, List(Of String))
            Dim g As New Dictionary(Of Integer, List(Of String))
            Dim order As New List(Of Integer)
            pos += 1
            While pos < codes.Count AndAlso codes(pos) <> 0
                If Not g.ContainsKey(codes(pos)) Then g(codes(pos)) = New List(Of String)
                g(codes(pos)).Add(values(pos))
                order.Add(codes(pos))
                pos += 1
            End While
            lastOrder = order
            lastValues = New List(Of String)
            For i = pos - order.Count To pos - 1
                lastValues.Add(values(i))
            Next
            Return g
        End Function

        Private lastOrder As List(Of Integer)
        Private lastValues As List(Of String)

        Private Function MakeEntity(kind As String, g As Dictionary(Of Integer, List(Of String))) As DxfEntity
            Select Case kind
                Case "LINE" : Return New DxfLine(GetPoint(g, 10), GetPoint(g, 11))
                Case "POINT" : Return New DxfPoint With {.Position = GetPoint(g, 10)}
                Case "CIRCLE" : Return New DxfCircle With {.Center = GetPoint(g, 10), .Radius = GetNum(g, 40, 0)}
                Case "ARC" : Return New DxfArc With {.Center = GetPoint(g, 10), .Radius = GetNum(g, 40, 0), .StartAngle = GetNum(g, 50, 0), .EndAngle = GetNum(g, 51, 360)}
                Case "LWPOLYLINE"
                    Dim p As New DxfLwPolyline With {.Closed = (CInt(GetNum(g, 70, 0)) And 1) <> 0, .Elevation = GetNum(g, 38, 0)}
                    Dim x As Double = 0
                    For i = 0 To lastOrder.Count - 1
                        Select Case lastOrder(i)
                            Case 10 : x = Num(lastValues(i))
                            Case 20 : p.Vertices.Add(New DxfVertex2D(New Point2D(x, Num(lastValues(i)))))
                            Case 42 : If p.Vertices.Count > 0 Then p.Vertices(p.Vertices.Count - 1).Bulge = Num(lastValues(i))
                        End Select
                    Next
                    Return p
                Case "POLYLINE"
                    Dim flags = CInt(GetNum(g, 70, 0))
                    Dim verts As New List(Of Dictionary(Of Integer, List(Of String)))
                    While pos < codes.Count AndAlso codes(pos) = 0 AndAlso values(pos) = "VERTEX"
                        verts.Add(ReadGroups())
                    End While
                    If pos < codes.Count AndAlso values(pos) = "SEQEND" Then ReadGroups()
                    If (flags And 8) <> 0 Then
                        Dim p3 As New DxfPolyline3D With {.Closed = (flags And 1) <> 0}
                        For Each v In verts
                            p3.Vertices.Add(New DxfVertex3D(GetPoint(v, 10)))
                        Next
                        Return p3
                    End If
                    Dim p2 As New DxfPolyline2D With {.Closed = (flags And 1) <> 0, .Elevation = GetPoint(g, 10).Z}
                    For Each v In verts
                        Dim q = GetPoint(v, 10)
                        p2.Vertices.Add(New DxfVertex2D(New Point2D(q.X, q.Y)) With {.Bulge = GetNum(v, 42, 0)})
                    Next
                    Return p2
                Case "TEXT"
                    Dim t As New DxfText With {.Text = GetStr(g, 1, ""), .AlignmentPoint1 = GetPoint(g, 10), .Height = GetNum(g, 40, 1), .Rotation = GetNum(g, 50, 0),
                        .HorizontalAlignment = CType(CInt(GetNum(g, 72, 0)), TextHorizontalAlignment), .VerticalAlignment = CType(CInt(GetNum(g, 73, 0)), TextVerticalAlignment)}
                    If g.ContainsKey(11) Then t.AlignmentPoint2 = GetPoint(g, 11)
                    Return t
                Case "MTEXT"
                    Dim s = String.Concat(If(g.ContainsKey(3), g(3), New List(Of String))) & GetStr(g, 1, "")
                    Return New DxfMText With {.Text = s, .InsertionPoint = GetPoint(g, 10), .Height = GetNum(g, 40, 1), .Rotation = GetNum(g, 50, 0), .AttachmentPoint = CInt(GetNum(g, 71, 1))}
                Case "INSERT"
                    Dim ins As New DxfInsert With {.InsertionPoint = GetPoint(g, 10), .Rotation = GetNum(g, 50, 0), .ScaleFactor = New Vector3D(GetNum(g, 41, 1), GetNum(g, 42, 1), GetNum(g, 43, 1))}
                    pendingInserts.Add(Tuple.Create(ins, GetStr(g, 2, "")))
                    Return ins
                Case "MLINE"
                    Dim m As New DxfMLine With {.Closed = (CInt(GetNum(g, 71, 0)) And 2) <> 0}
                    Dim xs = If(g.ContainsKey(11), g(11), New List(Of String)), ys = If(g.ContainsKey(21), g(21), New List(Of String))
                    Dim dxs = If(g.ContainsKey(12), g(12), New List(Of String)), dys = If(g.ContainsKey(22), g(22), New List(Of String))
                    For i = 0 To System.Math.Min(xs.Count, ys.Count) - 1
                        Dim seg As New DxfMLineSegment With {.Position = New Point3D(Num(xs(i)), Num(ys(i)), 0)}
                        If i < dxs.Count AndAlso i < dys.Count Then seg.Direction = New Vector3D(Num(dxs(i)), Num(dys(i)), 0)
                        m.Segments.Add(seg)
                    Next
                    ' The direction of a segment spans to the next vertex, so its length is the segment's.
                    For i = 0 To m.Segments.Count - 2
                        m.Segments(i).Direction = m.Segments(i + 1).Position - m.Segments(i).Position
                    Next
                    Return m
                Case "XLINE"
                    Return New DxfXLine With {.Start = GetPoint(g, 10), .Direction = GetPoint(g, 11) - Point3D.Zero}
                Case Else
                    Return Nothing
            End Select
        End Function

        Private Function LayerOf(name As String) As DxfLayer
            Dim l = model.Layers.GetByName(name)
            If l Is Nothing Then
                l = New DxfLayer(name)
                model.Layers.Add(l)
            End If
            Return l
        End Function

        Private Shared Function RgbColor(v As Integer) As EntityColor
            Return EntityColor.CreateFromRgb(CByte((v >> 16) And 255), CByte((v >> 8) And 255), CByte(v And 255))
        End Function

        Private Shared Function Num(s As String) As Double
            Dim d As Double
            Double.TryParse(s, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, d)
            Return d
        End Function

        Private Shared Function GetNum(g As Dictionary(Of Integer, List(Of String)), code As Integer, def As Double) As Double
            Return If(g.ContainsKey(code), Num(g(code)(0)), def)
        End Function

        Private Shared Function GetStr(g As Dictionary(Of Integer, List(Of String)), code As Integer, def As String) As String
            Return If(g.ContainsKey(code), g(code)(0), def)
        End Function

        Private Shared Function GetPoint(g As Dictionary(Of Integer, List(Of String)), code As Integer) As Point3D
            Return New Point3D(GetNum(g, code, 0), GetNum(g, code + 10, 0), GetNum(g, code + 20, 0))
        End Function
    End Class
End Namespace
