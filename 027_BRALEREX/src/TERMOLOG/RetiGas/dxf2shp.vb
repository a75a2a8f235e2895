' Turns a DXF drawing into two shapefiles. The constructor loads the file once and keeps only its
' line segments, texts and extent in memory. Convert then writes each segment as a polyline record
' and each text as a point record into files in the destination folder named from the prefix. Each
' record carries its colour channels, layer and style as attribute fields. Dispose clears the
' lists that Convert reads, so conversion must happen before it.
Imports ArcShapeFileDLL
Imports BRALEREX.Archivi.DXF
Imports WW.Cad.Model.Tables
Imports BRALEREX.Strumenti
Namespace TERMOLOG.RetiGas
    Public Class dxf2shp
        Implements IDisposable

        Private lLinee As List(Of TERMOLOG.Archivi.DXF.CoordinatesCollector.LineaDXF)
        Private lTesti As List(Of TERMOLOG.Archivi.DXF.CoordinatesCollector.TestoDXF)
        Private pBounds As RectangleF
        Private pFolderDest As String
        Private pShpPrefix As String
        ReadOnly Property GetDxfBounds As RectangleF
            Get
                Return pBounds
            End Get
        End Property

        ''' <summary>
        ''' When the file does not exist, the constructor returns early and leaves lLinee, lTesti
        ''' and the bounds unset. Convert reads lLinee.Count, so it needs a file that loaded.
        ''' </summary>
        Public Sub New(CompleteFilePath As String, shp_file_prefix As String, folder_dest As String, Optional ExcludedLayerDictionary As Dictionary(Of String, DxfLayer) = Nothing)
            pFolderDest = folder_dest
            pShpPrefix = shp_file_prefix
            Dim _dxf As New DXF.dxf
            If Not IO.File.Exists(CompleteFilePath) Then Exit Sub
            _dxf.ImportaDXF(CompleteFilePath, 0, 0, New frmStatus)
            lLinee = _dxf.CaricaShapes(New frmStatus, lTesti, ExcludedLayerDictionary, 1, True)
            pBounds = _dxf.GetBounds
            ' The DXF model is released and a collection is forced, so only the extracted lists
            ' stay alive for Convert.
            _dxf = Nothing
            GC.Collect()
        End Sub

#Region "IDisposable Support"
        Private disposedValue As Boolean ' Per rilevare chiamate ridondanti

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If

                ' Dispose only drops references, so the lists can be collected. Any later use of
                ' the instance finds them Nothing.
                lTesti = Nothing
                lLinee = Nothing
                pFolderDest = Nothing
                pShpPrefix = Nothing
                pBounds = Nothing
            End If
            Me.disposedValue = True
        End Sub

        ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il tipo Disposable.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(disposing As Boolean).
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
        ''' <summary>
        ''' Passing Color.Empty keeps each entity's own colour. The label is written and refreshed
        ''' directly on each progress step, so it must belong to the calling thread.
        ''' </summary>
        Public Sub Convert(Color As Color, lbl As Label)
            Dim oShape As New ShapeFiles
            Dim currentprogress As Integer
            Dim reportprogress As Integer

            ' ShapeFields is indexed from 1 in CreateField order, so the loop's indices 1 to 7
            ' rely on this exact sequence. Adding or reordering a field means shifting every index
            ' below.
            oShape.OpenShape(System.IO.Path.Combine(pFolderDest, pShpPrefix & "_polyline.shp"), ShapeFiles.eNew.Create_New, ShapeFiles.eShapeType.Polyline)
            With oShape.ShapeFields
                .CreateField("ColoreA", ShapeFiles.eFieldType.Integer_Long)
                .CreateField("ColoreR", ShapeFiles.eFieldType.Integer_Long)
                .CreateField("ColoreG", ShapeFiles.eFieldType.Integer_Long)
                .CreateField("ColoreB", ShapeFiles.eFieldType.Integer_Long)
                .CreateField("Layer", ShapeFiles.eFieldType.StringType, 255)
                .CreateField("Spessore", ShapeFiles.eFieldType.Number_Flt)
                .CreateField("TipoLinea", ShapeFiles.eFieldType.Integer_Long)
            End With

            oShape.AppendFieldDefs()

            ' The first progress update comes after Count/40 lines and later ones after every
            ' Count/20 lines, with the division rounded into an Integer. For 1000 lines the label
            ' updates after 25 lines, then at 75, 125 and so on. Fewer than 20 lines are forced to
            ' update after the first line.
            reportprogress = lLinee.Count / 40
            If reportprogress = 0 Then reportprogress = 1

            For Each l As TERMOLOG.Archivi.DXF.CoordinatesCollector.LineaDXF In lLinee
                With oShape.Vertices
                    .AddVertice(l.p1.X, l.p1.Y)
                    .AddVertice(l.p2.X, l.p2.Y)
                End With

                ' A non-empty colour replaces every entity's colour in the written record.
                If Not Color.Equals(Drawing.Color.Empty) Then l.Colore = Color

                oShape.ShapeFields(1).Value = l.Colore.A
                oShape.ShapeFields(2).Value = l.Colore.R
                oShape.ShapeFields(3).Value = l.Colore.G
                oShape.ShapeFields(4).Value = l.Colore.B
                oShape.ShapeFields(5).Value = l.Layer
                oShape.ShapeFields(6).Value = l.Spessore
                oShape.ShapeFields(7).Value = l.TipoLinea

                oShape.CreateShape()
                currentprogress += 1

                reportprogress -= 1
                ' DoEvents lets the form repaint during a long import, but it also lets other UI
                ' events run before the conversion ends.
                If reportprogress = 0 Then
                    lbl.Text = $"Importazione linee: {CInt(100 * currentprogress / lLinee.Count).ToString} %"
                    lbl.Refresh()
                    Application.DoEvents()
                    reportprogress = lLinee.Count / 20
                End If
            Next

            ' Reusing oShape with Create_New starts a separate point file. Its fields are again
            ' numbered from 1, so indices 1 to 13 follow the CreateField order below.
            oShape.OpenShape(System.IO.Path.Combine(pFolderDest, pShpPrefix & "_text.shp"), ShapeFiles.eNew.Create_New, ShapeFiles.eShapeType.Point)

            With oShape.ShapeFields
                .CreateField("ColoreA", ShapeFiles.eFieldType.Integer_Long)
                .CreateField("ColoreR", ShapeFiles.eFieldType.Integer_Long)
                .CreateField("ColoreG", ShapeFiles.eFieldType.Integer_Long)
                .CreateField("ColoreB", ShapeFiles.eFieldType.Integer_Long)
                .CreateField("Layer", ShapeFiles.eFieldType.StringType, 255)

                .CreateField("Testo", ShapeFiles.eFieldType.StringType, 255)
                .CreateField("FontName", ShapeFiles.eFieldType.StringType, 255)
                .CreateField("FontSize", ShapeFiles.eFieldType.Number_Flt)
                .CreateField("FontBold", ShapeFiles.eFieldType.Boolean_OneChar)
                .CreateField("FontItalic", ShapeFiles.eFieldType.Boolean_OneChar)
                .CreateField("FontUnderline", ShapeFiles.eFieldType.Boolean_OneChar)

                .CreateField("AllineaH", ShapeFiles.eFieldType.Integer_Long)
                .CreateField("AllineaV", ShapeFiles.eFieldType.Integer_Long)
            End With
            oShape.AppendFieldDefs()

            For Each t As TERMOLOG.Archivi.DXF.CoordinatesCollector.TestoDXF In lTesti
                oShape.Vertices.AddVertice(t.p.X, t.p.Y)

                If Not Color.Equals(Drawing.Color.Empty) Then t.Colore = Color

                oShape.ShapeFields(1).Value = t.Colore.A
                oShape.ShapeFields(2).Value = t.Colore.R
                oShape.ShapeFields(3).Value = t.Colore.G
                oShape.ShapeFields(4).Value = t.Colore.B
                oShape.ShapeFields(5).Value = t.Layer

                oShape.ShapeFields(6).Value = t.Testo
                oShape.ShapeFields(7).Value = t.Font.Name
                oShape.ShapeFields(8).Value = t.Font.Size
                oShape.ShapeFields(9).Value = t.Font.Bold
                oShape.ShapeFields(10).Value = t.Font.Italic
                oShape.ShapeFields(11).Value = t.Font.Underline

                oShape.ShapeFields(12).Value = t.AllineaH
                oShape.ShapeFields(13).Value = t.AllineaV

                oShape.CreateShape()
            Next
        End Sub
    End Class
End Namespace
