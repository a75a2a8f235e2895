' Stand-in for ArcShapeFileDLL.ShapeFiles: writes an ESRI shapefile (.shp geometry, .shx index, .dbf attributes); each CreateShape appends one record to the three files.
Imports System.IO

Namespace ArcShapeFileDLL
    Public Class ShapeFiles
        Public Enum eNew
            Create_New
        End Enum
        Public Enum eShapeType
            Point = 1
            Polyline = 3
        End Enum
        Public Enum eFieldType
            Integer_Long
            Number_Flt
            StringType
            Boolean_OneChar
        End Enum

        Private pBase As String
        Private pTipo As eShapeType
        Private pNumero As Integer
        Private pBox As RectangleF
        Public Property ShapeFields As New ShapeFields
        Public Property Vertices As New Vertices

        Public Sub OpenShape(fileName As String, mode As eNew, type As eShapeType)
            pBase = Path.Combine(Path.GetDirectoryName(fileName), Path.GetFileNameWithoutExtension(fileName))
            pTipo = type
            pNumero = 0
            pBox = RectangleF.Empty
            ShapeFields = New ShapeFields
            Vertices = New Vertices
            For Each ext As String In {".shp", ".shx"}
                Using w As New BinaryWriter(File.Create(pBase & ext))
                    w.Write(New Byte(99) {})
                End Using
                Intestazione(pBase & ext)
            Next
        End Sub

        ''' <summary>Writes the dBASE header with the columns created so far.</summary>
        Public Sub AppendFieldDefs()
            Using w As New BinaryWriter(File.Create(pBase & ".dbf"))
                w.Write(CByte(3)) : w.Write(CByte(Now.Year - 1900)) : w.Write(CByte(Now.Month)) : w.Write(CByte(Now.Day))
                w.Write(0)
                w.Write(CShort(33 + 32 * ShapeFields.Count))
                w.Write(CShort(1 + ShapeFields.Sum(Function(f) f.Descrittore.Item2)))
                w.Write(New Byte(19) {})
                For Each f As ShapeField In ShapeFields
                    Dim d = f.Descrittore
                    Dim nome(10) As Byte
                    Text.Encoding.ASCII.GetBytes(f.Name, 0, Math.Min(10, f.Name.Length), nome, 0)
                    w.Write(nome) : w.Write(CByte(AscW(d.Item1))) : w.Write(0)
                    w.Write(CByte(d.Item2)) : w.Write(CByte(d.Item3)) : w.Write(New Byte(13) {})
                Next
                w.Write(CByte(&HD)) : w.Write(CByte(&H1A))
            End Using
        End Sub

        ''' <summary>Appends the shape made of Vertices with the current field values, then empties Vertices.</summary>
        Public Sub CreateShape()
            Dim contenuto As New MemoryStream
            Using w As New BinaryWriter(contenuto)
                w.Write(CInt(pTipo))
                Dim box As RectangleF = Limiti(Vertices)
                If pTipo = eShapeType.Point Then
                    w.Write(CDbl(Vertices(0).X)) : w.Write(CDbl(Vertices(0).Y))
                Else
                    w.Write(CDbl(box.Left)) : w.Write(CDbl(box.Top)) : w.Write(CDbl(box.Right)) : w.Write(CDbl(box.Bottom))
                    w.Write(1) : w.Write(Vertices.Count) : w.Write(0)
                    For Each p As PointF In Vertices
                        w.Write(CDbl(p.X)) : w.Write(CDbl(p.Y))
                    Next
                End If
                pBox = If(pNumero = 0, box, RectangleF.Union(pBox, box))
            End Using
            Dim dati As Byte() = contenuto.ToArray
            pNumero += 1
            Dim offset As Long
            Using s As New FileStream(pBase & ".shp", FileMode.Append)
                offset = s.Position
                Dim w As New BinaryWriter(s)
                BigEndian(w, pNumero) : BigEndian(w, dati.Length \ 2) : w.Write(dati)
                w.Flush()
            End Using
            Using s As New FileStream(pBase & ".shx", FileMode.Append)
                Dim w As New BinaryWriter(s)
                BigEndian(w, CInt(offset \ 2)) : BigEndian(w, dati.Length \ 2)
                w.Flush()
            End Using
            Intestazione(pBase & ".shp")
            Intestazione(pBase & ".shx")
            Using s As New FileStream(pBase & ".dbf", FileMode.Open)
                Dim w As New BinaryWriter(s)
                s.Seek(4, SeekOrigin.Begin) : w.Write(pNumero)
                s.Seek(-1, SeekOrigin.End)
                w.Write(Text.Encoding.GetEncoding(1252).GetBytes(" " & String.Concat(ShapeFields.Select(Function(f) f.Testo))))
                w.Write(CByte(&H1A))
            End Using
            Vertices = New Vertices
        End Sub

        Private Shared Function Limiti(punti As IEnumerable(Of PointF)) As RectangleF
            Return RectangleF.FromLTRB(punti.Min(Function(p) p.X), punti.Min(Function(p) p.Y), punti.Max(Function(p) p.X), punti.Max(Function(p) p.Y))
        End Function

        ''' <summary>Rewrites the 100-byte header: file code, length in 16-bit words, version, type and bounds.</summary>
        Private Sub Intestazione(fileName As String)
            Using s As New FileStream(fileName, FileMode.Open)
                Dim w As New BinaryWriter(s)
                BigEndian(w, 9994)
                s.Seek(24, SeekOrigin.Begin) : BigEndian(w, CInt(s.Length \ 2))
                w.Write(1000) : w.Write(CInt(pTipo))
                w.Write(CDbl(pBox.Left)) : w.Write(CDbl(pBox.Top)) : w.Write(CDbl(pBox.Right)) : w.Write(CDbl(pBox.Bottom))
                w.Flush()
            End Using
        End Sub

        Private Shared Sub BigEndian(w As BinaryWriter, value As Integer)
            Dim b As Byte() = BitConverter.GetBytes(value)
            Array.Reverse(b)
            w.Write(b)
        End Sub
    End Class
End Namespace
