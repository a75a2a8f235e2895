' Holds the selected shapes and derives from them what the designer needs to snap, measure and
' rotate them as a group. GetMagneticPoints gathers snap points from every shape. GetRotation and
' GetCenterRotationPoint read values from the first item, and SetCenterRotationPoint writes one
' pivot into every item's LastCenterPoint. SetSelectionShape is the main path: it turns a copy of
' each shape's region points back to zero angle with RotatePoint, merges them into one bounding
' box, converts the box to virtual coordinates, lays out ten frame points and rotates them before
' handing them to the selection shape. Each method rethrows any failure as a new Exception whose
' message is prefixed with the class and method name.
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Designer

Namespace Groups
    ''' <summary>
    ''' Every loop reads items by index through MyBase.Item, so the order of the collection decides
    ''' which shape counts as first or last.
    ''' </summary>
    Public Class SelectedShapeCollection
        Inherits Entities.ShapeCollection

#Region " Proprietà  e Metodi Pubblici "

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Asks each selected shape, in collection order, to recompute its own bounds; an empty
        ''' selection does nothing.
        ''' </summary>
        Public Sub RecalculateBound()
            Try
                Dim I As Integer
                For I = 0 To MyBase.Count() - 1
                    MyBase.Item(I).RecalculateBound()
                Next
            Catch ex As Exception
                Throw New Exception("SelectedShapeCollection.RecalculateBound: " & ex.Message)
            End Try
        End Sub

        Public Function GetMagneticPoints() As MagneticPointCollection
            'Restituisce la lista dei punti magnetici per tutti gli schermi selezionati

            Try
                Dim Magnets As New MagneticPointCollection

                ' Five points are added per shape: top-left, top-right, center axis, bottom-left,
                ' bottom-right, in that order. Three selected shapes yield 15 points, and an empty
                ' selection yields an empty collection.
                Dim I As Integer = 0
                While I <= (MyBase.Count() - 1)
                    Magnets.Add(CType(MyBase.Item(I).RegionPoint.TopLeftPoint.Clone(), D2DPoint))
                    Magnets.Add(CType(MyBase.Item(I).RegionPoint.TopRightPoint.Clone(), D2DPoint))
                    Magnets.Add(CType(MyBase.Item(I).RegionPoint.CenterAxisPoint.Clone(), D2DPoint))
                    Magnets.Add(CType(MyBase.Item(I).RegionPoint.BottomLeftPoint.Clone(), D2DPoint))
                    Magnets.Add(CType(MyBase.Item(I).RegionPoint.BottomRightPoint.Clone(), D2DPoint))
                    I += 1
                End While

                Return Magnets
            Catch ex As Exception
                Throw New Exception("SelectedShapeCollection.GetMagneticPoints: " & ex.Message)
            End Try
        End Function

#End Region

#Region " Metodi per la Rotazione "

        ''' <summary>
        ''' Rotates the points of the collection in place by piAngle degrees about (piX, piY). The
        ''' coordinates are copied into a PointF array, shifted so the pivot sits at the origin,
        ''' rotated, shifted back, and then written into the same point objects.
        ''' </summary>
        Private Sub RotatePoint(ByRef poPoints As Entities.RegionPointCollection, ByVal piX As Single, ByVal piY As Single, ByVal piAngle As Single)
            Try
                Dim I As Integer

                Dim lpPoints(poPoints.Count() - 1) As PointF
                For I = 0 To poPoints.Count() - 1
                    lpPoints(I) = New PointF(poPoints.Item(I).X, poPoints.Item(I).Y)
                Next

                Dim laMatrix As New Drawing2D.Matrix

                'Trasla tutti i punti in modo da portare il centro in 0,0
                laMatrix.Reset()
                ' Resetting before each stage means the three transforms are applied to the points
                ' one after another rather than combined in the matrix.
                laMatrix.Translate(-piX, -piY)
                laMatrix.TransformPoints(lpPoints)

                'Ruoto i punti
                laMatrix.Reset()
                ' Matrix.Rotate takes degrees; with y pointing down, a point at (10, 0) relative
                ' to the pivot, rotated by 90, ends at (0, 10).
                laMatrix.Rotate(piAngle)
                laMatrix.TransformPoints(lpPoints)

                'Trasla tutti i punti nella loro posizione originale 
                laMatrix.Reset()
                laMatrix.Translate(piX, piY)
                laMatrix.TransformPoints(lpPoints)
                laMatrix.Dispose()

                'Setto la posizione dei punti relativi a questa operazione
                For I = 0 To poPoints.Count() - 1
                    poPoints.Item(I).X = lpPoints(I).X
                    poPoints.Item(I).Y = lpPoints(I).Y
                Next

            Catch ex As Exception
                Throw New Exception("SelectedShapeCollection.RotatePoint: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' The group rotation is taken from the first item only, and an empty selection reports 0.
        ''' </summary>
        Public Function GetRotation() As Single
            Try
                Select Case Count
                    Case 0
                        Return 0
                    Case Else
                        Return MyBase.Item(0).Rotation()
                End Select
            Catch ex As Exception
                Throw New Exception("SelectedShapeCollection.GetRotation: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Stores the same pivot in every selected shape's LastCenterPoint, which
        ''' GetCenterRotationPoint later reads back.
        ''' </summary>
        Public Sub SetCenterRotationPoint(ByVal piX As Single, ByVal piY As Single)
            Try
                Dim I As Integer = 0
                While I <= (MyBase.Count() - 1)
                    MyBase.Item(I).RegionPoint.LastCenterPoint.X = piX
                    MyBase.Item(I).RegionPoint.LastCenterPoint.Y = piY
                    I += 1
                End While
            Catch ex As Exception
                Throw New Exception("SelectedShapeCollection.SetCenterRotationPoint: " & ex.Message)
            End Try
        End Sub

        Public Sub GetCenterRotationPoint(ByRef poPoint As Entities.D2DPoint, ByVal piFirstSelectedShape As String)
            Try
                ' Only a selection of exactly one shape copies that shape's stored pivot into
                ' poPoint; for zero or several shapes, poPoint is left as the caller passed it.
                Select Case Count
                    Case 1
                        poPoint.CopyCoordinate(MyBase.Item(0).RegionPoint.LastCenterPoint)
                    Case Else
                End Select

            Catch ex As Exception
                Throw New Exception("SelectedShapeCollection.GetCenterRotationPoint: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Fits the selection frame around all selected shapes as if they had no rotation, then
        ''' turns the frame by the angle of the shape whose Id matches piFirstShapeSelected.
        ''' </summary>
        Public Sub SetSelectionShape(ByRef poSelectionShape As Entities.SelectionShape, _
                                     ByVal piDLVirtualDimension As Designer2D.DelegateGetVirtualDimension, _
                                     ByVal piDLRealDimension As Designer2D.DelegateGetRealDimension, _
                                     ByVal piStartX As Single, ByVal piStartY As Single, ByVal piFlagCenter As Boolean, ByVal piFirstShapeSelected As String)
            'Sequenza di setting

            Const sgcMargine As Single = 20

            Try

                If Me.Count() > 0 Then

                    Dim lfRotation As Single = 0
                    Dim lfAngle As Single = 0
                    Dim laBounds As New Entities.D2DBounds
                    Dim loRegionPointTemp As Entities.RegionPointCollection
                    Dim I As Integer = 0
                    Dim lbFounded As Boolean = False

                    While I <= (MyBase.Count - 1)

                        lfAngle = MyBase.Item(I).Rotation()
                        loRegionPointTemp = MyBase.Item(I).CloneRegionPoint()

                        ' Shapes with no region points are skipped. For the others, the cloned
                        ' points are turned back by the shape's own angle about point 5, so the
                        ' box below is measured axis-aligned.
                        If loRegionPointTemp.Count > 0 Then

                            'Ruoto lo schermo in modo da farlo tornare parallelo alla pagina
                            RotatePoint(loRegionPointTemp, loRegionPointTemp.Item(5).X, loRegionPointTemp.Item(5).Y, -lfAngle)

                            'Vedo se è selezionato il primo schermo
                            If piFirstShapeSelected.ToUpper() = MyBase.Item(I).Id().ToUpper() Then
                                ' The Id match ignores case; if several shapes match, the last one
                                ' wins because the loop keeps going.
                                lfRotation = lfAngle
                                lbFounded = True
                            End If

                            ' The first item seeds the box from its points 0 and 3; later items
                            ' can only widen it, using TopLeftPoint and BottomRightPoint.
                            If I = 0 Then
                                laBounds.TopX = loRegionPointTemp.Item(0).X
                                laBounds.TopY = loRegionPointTemp.Item(0).Y
                                laBounds.BottomX = loRegionPointTemp.Item(3).X
                                laBounds.BottomY = loRegionPointTemp.Item(3).Y
                            Else
                                If loRegionPointTemp.TopLeftPoint.X < laBounds.TopX Then laBounds.TopX = loRegionPointTemp.TopLeftPoint.X
                                If loRegionPointTemp.TopLeftPoint.Y < laBounds.TopY Then laBounds.TopY = loRegionPointTemp.TopLeftPoint.Y
                                If loRegionPointTemp.BottomRightPoint.X > laBounds.BottomX Then laBounds.BottomX = loRegionPointTemp.BottomRightPoint.X
                                If loRegionPointTemp.BottomRightPoint.Y > laBounds.BottomY Then laBounds.BottomY = loRegionPointTemp.BottomRightPoint.Y
                            End If
                        End If

                        I = I + 1
                    End While

                    'Nel caso non sia selezionato nessuno schermo, metto la rotazione dell'ultimo selezionato
                    If Me.Count <> (MyBase.Count - 1) AndAlso piFirstShapeSelected = "" Then
                        ' When no first-shape Id is given, the rotation of the last item is used;
                        ' an Id that matches no shape falls back to that same last item just
                        ' below.
                        lfRotation = MyBase.Item(Me.Count - 1).Rotation
                        lbFounded = True
                    End If

                    'Nel caso di uno schermo ruotato noi ci mettiamo nella sua posizione, altrimenti mai lo setiamo
                    If lbFounded = False Then lfRotation = MyBase.Item(MyBase.Count - 1).Rotation

                    'Ritorno alla dimensione del DB
                    Dim lfTopX As Single = piDLVirtualDimension.Invoke(laBounds.TopX) + piStartX - sgcMargine
                    ' Bounds pass through the virtual-dimension delegate, are offset by the start
                    ' point and are padded by the 20 margin on each side. For example, virtual
                    ' TopX 100 and BottomX 200 with piStartX 10 give lfTopX 90 and lfBottomX 230,
                    ' so the width is 140 and the center X is 160.
                    Dim lfTopY As Single = piDLVirtualDimension.Invoke(laBounds.TopY) + piStartY - sgcMargine
                    Dim lfBottomX As Single = piDLVirtualDimension.Invoke(laBounds.BottomX) + piStartX + sgcMargine
                    Dim lfBottomY As Single = piDLVirtualDimension.Invoke(laBounds.BottomY) + piStartY + sgcMargine

                    Dim lfWidth As Single = lfBottomX - lfTopX
                    Dim lfHeight As Single = lfBottomY - lfTopY
                    Dim lfCenterX As Single = lfTopX + (lfWidth / 2)
                    Dim lfCenterY As Single = lfTopY + (lfHeight / 2)

                    ' Points 0 to 7 walk clockwise round the box from the top-left, alternating
                    ' corners and edge midpoints; point 8 is the center, and point 9 sits 40 units
                    ' above the top midpoint.
                    Dim lpPoints(9) As PointF

                    lpPoints(0) = New PointF(lfTopX, lfTopY)
                    lpPoints(1) = New PointF(lfTopX + (lfWidth / 2), lfTopY)
                    lpPoints(2) = New PointF(lfTopX + lfWidth, lfTopY)
                    lpPoints(3) = New PointF(lfTopX + lfWidth, lfTopY + (lfHeight / 2))
                    lpPoints(4) = New PointF(lfTopX + lfWidth, lfTopY + lfHeight)
                    lpPoints(5) = New PointF(lfTopX + (lfWidth / 2), lfTopY + lfHeight)
                    lpPoints(6) = New PointF(lfTopX, lfTopY + lfHeight)
                    lpPoints(7) = New PointF(lfTopX, lfTopY + (lfHeight / 2))
                    lpPoints(8) = New PointF(lfTopX + (lfWidth / 2), lfTopY + (lfHeight / 2))
                    lpPoints(9) = New PointF(lfTopX + (lfWidth / 2), lfTopY - 40)

                    Dim lfCenterPointX As Single = lfCenterX
                    Dim lfCenterPointY As Single = lfCenterY


                    Dim laMatrix As New Drawing2D.Matrix

                    'Traslo tutti i punti in modo da portare il centro in 0,0
                    laMatrix.Reset()
                    laMatrix.Translate(-lfCenterPointX, -lfCenterPointY)
                    laMatrix.TransformPoints(lpPoints)

                    'ruoto i punti
                    laMatrix.Reset()
                    laMatrix.Rotate(lfRotation)
                    laMatrix.TransformPoints(lpPoints)

                    'Porto nuovamente il colore nella posizione originale
                    laMatrix.Reset()
                    ' After the rotation, point 8 is at the origin, so shifting by center minus
                    ' point 8 puts the frame back on its unrotated center, with point 8 exactly on
                    ' it.
                    laMatrix.Translate(lfCenterPointX - lpPoints(8).X, lfCenterPointY - lpPoints(8).Y)
                    laMatrix.TransformPoints(lpPoints)
                    laMatrix.Dispose()

                    Dim loList As New List(Of Entities.D2DPoint)
                    For I = 0 To lpPoints.Length() - 1
                        ' Each point is rebuilt as a D2DPoint with the default pattern, the
                        ' real-dimension delegate and the same start offsets used in the
                        ' conversion above.
                        loList.Add(New Entities.D2DPoint(lpPoints(I).X, lpPoints(I).Y, Entities.DesignPattern.GetDefaultPattern(), piDLRealDimension, piStartX, piStartY))
                    Next

                    poSelectionShape.SetPosition(loList, piFlagCenter)

                Else
                    ' With nothing selected, the frame is reset to zero size and hidden.
                    poSelectionShape.AdjustSelection(0, 0, 0, 0, Entities.Common.nmGroupMode.CanGroup, True)
                    poSelectionShape.Visible() = False
                End If

            Catch ex As Exception
                Throw New Exception("SelectedShapeCollection.SetSelectionShape: " & ex.Message)
            End Try
        End Sub

#End Region

    End Class

End Namespace
