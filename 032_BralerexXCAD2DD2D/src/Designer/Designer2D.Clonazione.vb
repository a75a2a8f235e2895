' Finds which segment of a shape's spline lies nearest the mouse and marks it for highlighting,
' and builds or discards ghost copies of the selected shapes. SearchSplineSegment hit-tests the
' shape to find the spline under the pointer and stores that shape's id and spline index in fields
' shared with the rest of the class. It then measures the pointer's distance to each segment and
' saves the index of the nearest one. CloneSelectedShape fills mGhostShapes and mGhostBoundShape
' from the current selection, and ClearClonedShape empties both.
#Region "Imports"

Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports System.Math
Imports System.Drawing.Drawing2D

Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Painters
Imports Bralerex.XCAD2D.D2D.DesignDocument
Imports Bralerex.XCAD2D.PMDGR
Imports Bralerex.XCAD2D.D2D.EPMDGR
Imports Bralerex.Extensions
Imports WW
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
#End Region

Namespace Designer
    Partial Public Class Designer2D
        Inherits UserControl

        ''' <summary>
        ''' Dato il punto rilevato individua il segmento della spezzata più vicino e lo evidenzia
        ''' </summary>
        Private Sub SearchSplineSegment(ByVal wshape As Shape, ByVal e As MouseEventArgs)
            Try
                Dim vX1, vY1, vX2, vY2 As Single


                Dim vRiferimento As Double
                Dim vValoreTestado As Double

                Dim vVettoreMinimi As New List(Of Double)
                Dim vDistanzaPiuVicina As Double = Double.MaxValue
                Dim vBool As Boolean
                Dim i As Integer
                Dim vSelectedObjectEventArgs As SelectedObjectEventArgs

                ' The hit-test result's ObjectGuid is matched against the spline ids below to find
                ' which spline, if any, is under the pointer.
                vSelectedObjectEventArgs = wshape.GetMouseMoving(mGraphics, e.X, e.Y)

                vBool = False
                ' On a match, Exit For leaves i at that spline's index. Without a match, i ends
                ' past the last index, so the vBool check must come before Splines(i) is used.
                For i = 0 To wshape.BaseShapes.Splines.Count - 1
                    If vSelectedObjectEventArgs.ObjectGuid.Equals(wshape.BaseShapes.Splines(i).Id) Then
                        ' These fields are set as soon as a spline matches, even if no segment is
                        ' later found.
                        mCurrendDeformingShapeID = wshape.Id
                        mCurrentDeformingShapeNumber = i
                        vBool = True
                        Exit For
                    End If
                Next
                'verifico che non sia stata selezionata un'altra forma
                'controllo che vBool non sia vero ovvero che non abbia selezionato un'altra forma
                If Not vBool Then Exit Sub


                ' Entry j of vVettoreMinimi is the segment from point j to j+1. A spline with
                ' fewer than two points adds nothing, so the selected segment stays -1 and the
                ' highlight is left unchanged.
                For j As Integer = 0 To wshape.BaseShapes.Splines(i).Points.Count - 2
                    vX1 = wshape.BaseShapes.Splines(i).Points(j).X
                    vY1 = wshape.BaseShapes.Splines(i).Points(j).Y
                    vX2 = wshape.BaseShapes.Splines(i).Points(j + 1).X
                    vY2 = wshape.BaseShapes.Splines(i).Points(j + 1).Y

                    ' Distance from the mouse to the segment between points j and j+1: the mouse
                    ' is projected onto the segment and the projection is kept within its ends.
                    ' Example: segment (0,0)-(10,0) with the mouse at (5,3) gives 3.
                    vRiferimento = Math.Pow(vX2 - vX1, 2) + Math.Pow(vY2 - vY1, 2)
                    ' For a zero-length segment (repeated point) the factor stays 0, which avoids
                    ' a division by zero and measures to the point itself. A mouse at (15,0) on
                    ' (0,0)-(10,0) gives 150/100 = 1.5, clamped to 1, so the distance is 5.
                    vValoreTestado = 0
                    If vRiferimento > 0 Then vValoreTestado = Math.Max(0, Math.Min(1, ((e.X - vX1) * (vX2 - vX1) + (e.Y - vY1) * (vY2 - vY1)) / vRiferimento))
                    vVettoreMinimi.Add(Math.Sqrt(Math.Pow(e.X - (vX1 + vValoreTestado * (vX2 - vX1)), 2) + Math.Pow(e.Y - (vY1 + vValoreTestado * (vY2 - vY1)), 2)))
                Next

                For j As Integer = 0 To vVettoreMinimi.Count - 1
                    vDistanzaPiuVicina = Math.Min(vDistanzaPiuVicina, vVettoreMinimi(j))
                Next

                mCurrentSelectedPolySegment = -1
                ' On ties the lowest index wins because of Exit For. Exact equality holds because
                ' the minimum was taken from this same list.
                For j As Integer = 0 To vVettoreMinimi.Count - 1
                    If vDistanzaPiuVicina = vVettoreMinimi(j) Then
                        'trovato il segmento
                        mCurrentSelectedPolySegment = j
                        Exit For
                    End If
                Next
                If mCurrentSelectedPolySegment = -1 Then
                    Exit Sub
                Else
                    ' mCurrentDeformingShapeNumber equals i here, so the highlight goes on the
                    ' spline that was hit.
                    wshape.BaseShapes.Splines(mCurrentDeformingShapeNumber).NumSegmentoDaEvidenziare = mCurrentSelectedPolySegment
                End If

            Catch ex As Exception
                ' Errors are shown to the user and not rethrown, unlike the two methods below.
                MsgBox(ex.ToString)
            End Try
        End Sub
        ''' <summary>
        ''' è in grado di clonare la forma selezionata
        ''' </summary>
        Private Sub CloneSelectedShape()
            Try
                Dim i As Integer

                '------FORME CLONATE------------------------
                mGhostShapes.Clear()
                ' The ghost list is cleared first, so only clones of the current selection remain.
                Dim vSelezionate As ShapeCollection = GetSelectedShape()
                For i = 0 To vSelezionate.Count - 1
                    mGhostShapes.Add(vSelezionate(i).GhostClone())
                Next
                ' The ghost bound shape comes from the selection shape using mGhostBoundPattern,
                ' not from the cloned shapes.
                mGhostBoundShape = mSelectionShape.GetGhostBoundShape(mGhostBoundPattern)
            Catch ex As Exception
                Throw New Exception("Designer2D.CloneSelectedShape: " + ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' cancella la forma clonata
        ''' </summary>
        Public Sub ClearClonedShape()
            Try
                ' Both the clones and their bound shape are reset together, leaving no ghost state
                ' behind.
                mGhostShapes.Clear()
                mGhostBoundShape = Nothing
            Catch ex As Exception
                Throw New Exception("Designer2D.ClearClonedShape: " + ex.Message)
            End Try
        End Sub
    End Class

End Namespace
