Imports Bralerex.XCAD2D.D2D.DrawingTools
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports Bralerex.XCAD2D.D2D.IO
Imports Bralerex.XCAD2D.D2D.Commands._2D
Imports Bralerex.XCAD2D.D2D.Commands._2D.CommandExecuters
Imports Bralerex.XCAD2D.D2D.DrawingTools.Boards
Imports Bralerex.XCAD2D.D2D.Groups
Imports System.Math


Namespace Designer
    Partial Public Class Designer2D
        Inherits UserControl

#Region "Private Variables"
#Region "Layers"

#End Region
#Region "Group Shapes"
        'Contiene lo shape che crea i Ghosts
        'Gli BaseShape delle RegionPoint e quelli singoli dei Ghosts 
        '(tranne il GhostBoundShape e CenterPointShape)
        'vengono dichiarati come temporanei, cioè appartenenti ad un  
        'shape che però facevano riferimento allo shape originale 
        'da aggiungere nei DrawingAction sulle variazioni di trasformazioni:
        'Rotating, Scaling, Mirroring, Moved 
        'Poiche aggiungevo anche lo shape originale nei DrawingAction
        'e quindi al seguente click dell'utente mi veniva ricreato 
        'l'oggetto anche se poi non piu ricercabile poiche non piu
        'dichiarato nel layers (attraverso i Ghosts), ho provveduto 
        'con queste modifiche a tale inconveniente, togliendo la 
        'gestione diretta delle trasformazioni con i DrawingAction sullo 
        'shape originale ed inserendo queste solo tramite i Ghosts
        'degli shape temporanei.

        'Resta comunque il dubbio su che tipo di riferimento dovremmo
        'tenere per eventuali modifiche di trasformazioni sullo stato
        'del Backup ????

        'Proprieta che permette di resettare nuovamente il Center di GroupBound nel caso di selezione dopo trovo uno
        'Shape (resetCenter della mGroupBoundShape)
        'Funzione che restitusce la dimesione in pixel 
        'Input: Unita di misura espressa in classe di dimensioni
        'Funzione che restitusce la dimesione espressa in classe di dimensioni 
        'Input: Unita di misura definita in pixel
#End Region
#End Region

#Region "Private Methods"
        ''' <summary>
        ''' Recomputes the selection frame from the currently selected shapes. Any failure is
        ''' rethrown as a plain Exception whose message is prefixed with the method name.
        ''' </summary>
        Public Sub CheckSelection()
            Try
                Dim selectedShapes As SelectedShapeCollection = Me.GetSelectedShape
                Dim bndSum As New D2DBounds
                If selectedShapes.Count > 0 Then
                    'Calcola il bound unione di tutte gli Shape selezionati
                    For i As Integer = 0 To selectedShapes.Count - 1
                        ' Bounds are recalculated before they are read, so the union reflects each
                        ' shape's current geometry.
                        selectedShapes(i).CalculateBound()
                        If i = 0 Then
                            ' The first shape's bounds replace the empty default instead of being
                            ' joined to it. Cloning keeps the later Union calls from altering that
                            ' shape's own Bounds.
                            bndSum = CType(selectedShapes(i).Bounds.Clone, D2DBounds)
                        Else
                            bndSum.Union(CType(selectedShapes(i).Bounds.Clone, D2DBounds))
                        End If
                    Next

                    'Se la selezione è fatta da più di uno shape application il bound
                    'del gruppo e setta il centro di quest'ultimo al baricentro dell'unione
                    'dei bound di tutti gli shape selezionati altrimenti setta il GroupBound
                    'al bound dell'unico shape selezionato, vado a settare il GroupBound di
                    'selezione 
                    mSelectionShape.Visible = True
                    mSelectionShape.GroupMode = Me.GetCurrentGroupMode

                    ' With several shapes selected, the centre is reset unless the last action was
                    ' moving the centre, moving, rotating or stretching east. After those four,
                    ' the flag keeps whatever value it already had, so a centre placed by the user
                    ' survives.
                    If selectedShapes.Count > 1 Then 'Selezione multipla
                        If Me.mLastStatus <> nmDesigner2DStatus.MovingCenter And _
                            Me.mLastStatus <> nmDesigner2DStatus.Moving And _
                            Me.mLastStatus <> nmDesigner2DStatus.Rotating And _
                            Me.mLastStatus <> nmDesigner2DStatus.StretchingEst Then Me.mFlagResetCenterSelection = True
                    Else
                        ' With one shape selected, a paste, a drag, a deform or any stretch
                        ' direction forces the centre to be reset.
                        If Me.mFlagPasted Or _
                           Me.mFlagDragged Or _
                           mLastStatus = nmDesigner2DStatus.Deforming Or _
                           mLastStatus = nmDesigner2DStatus.StretchingEst Or _
                           mLastStatus = nmDesigner2DStatus.StretchingOvest Or _
                           mLastStatus = nmDesigner2DStatus.StretchingSud Or _
                           mLastStatus = nmDesigner2DStatus.StretchingNord Or _
                           mLastStatus = nmDesigner2DStatus.StretchingSudEst Or _
                           mLastStatus = nmDesigner2DStatus.StretchingSudOvest Or _
                           mLastStatus = nmDesigner2DStatus.StretchingNordEst Or _
                           mLastStatus = nmDesigner2DStatus.StretchingNordOvest Then
                            ' The paste and drag flags are cleared here, so each of them forces
                            ' only one reset.
                            Me.mFlagPasted = False
                            Me.mFlagDragged = False
                            Me.mFlagResetCenterSelection = True
                        Else
                            ' In every other single-shape case the existing centre of the group
                            ' bound is kept.
                            Me.mFlagResetCenterSelection = False
                        End If
                    End If

                    ' The reset flag and the first-selected marker go with the rulers' start
                    ' points. The group mode must already be set on the frame by this point.
                    selectedShapes.SetSelectionShape(Me.mSelectionShape, _
                                                     mDlGetVirtualDimension, _
                                                     mDLGetRealDimension, _
                                                     Me.rbHorizontal.StartPoint, _
                                                     Me.rbVertical.StartPoint, _
                                                     mFlagResetCenterSelection, _
                                                     mFlagFirstSelectedShape)
                Else
                    ' With nothing selected, the frame is first collapsed to zero size in CanGroup
                    ' mode and then hidden. Setting the reset flag means the next selection starts
                    ' from a freshly computed centre.
                    Me.mSelectionShape.AdjustSelection(0, 0, 0, 0, nmGroupMode.CanGroup, True)
                    Me.mSelectionShape.Visible = False
                    Me.mFlagResetCenterSelection = True
                End If
            Catch ex As Exception
                Throw New Exception("Designer2D.CheckSelection: " + ex.Message)
            End Try
        End Sub

#Region "For DrawingAction"
        ''' <summary>
        ''' Walks every layer in order. For each selected shape, its region points are added before
        ''' its base shapes, so the action lists parts in layer, then shape, then part order.
        ''' </summary>
        Private Sub AddSelectedShapeToAction(ByRef piAction As DrawingAction)
            Try
                For l As Integer = 0 To Me.mLayers.Count - 1
                    For s As Integer = 0 To Me.mLayers.Item(l).Shapes.Count - 1
                        If Me.mLayers(l).Shapes(s).Selected Then
                            For r As Integer = 0 To mLayers(l).Shapes(s).RegionPoint.Count - 1
                                piAction.BaseShapes.Add(mLayers(l).Shapes(s).RegionPoint(r))
                            Next
                            For b As Integer = 0 To mLayers(l).Shapes(s).BaseShapes.Count - 1
                                piAction.BaseShapes.Add(mLayers(l).Shapes(s).BaseShapes(b))
                            Next
                        End If
                    Next
                Next
            Catch ex As Exception
                Throw New Exception("Designer2D.AddSelectedShapeToAction: " + ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' The scaling action takes whole shapes rather than their parts, and uses the same order
        ''' as GetSelectedShape.
        ''' </summary>
        Private Sub AddSelectedShapeToAction(ByRef piAction As IsometricScaling)
            Try
                Dim tmpCollection As SelectedShapeCollection = GetSelectedShape()
                For i As Integer = 0 To tmpCollection.Count - 1
                    piAction.Shapes.Add(tmpCollection.Item(i))
                Next
            Catch ex As Exception
                Throw New Exception("Designer2D.AddSelectedShapeToAction: " + ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Only ghost parts whose Id equals IDText followed by "_CLONED" are added. Every match is
        ''' included, base shapes before region points. If nothing matches, the action is left
        ''' unchanged.
        ''' </summary>
        Private Sub AddOnlySelectedTextToAction(ByRef piAction As DrawingAction, ByVal IDText As String)
            Try
                For s As Integer = 0 To mGhostShapes.Count - 1
                    For b As Integer = 0 To mGhostShapes(s).BaseShapes.Count - 1
                        If mGhostShapes(s).BaseShapes(b).Id = IDText + "_CLONED" Then
                            piAction.BaseShapes.Add(mGhostShapes(s).BaseShapes(b))
                        End If
                    Next
                    For r As Integer = 0 To mGhostShapes(s).RegionPoint.Count - 1
                        If mGhostShapes(s).RegionPoint(r).Id = IDText + "_CLONED" Then
                            piAction.BaseShapes.Add(mGhostShapes(s).RegionPoint(r))
                        End If
                    Next
                Next
            Catch ex As Exception
                Throw New Exception("Designer2D.AddClonedShapeToAction: " + ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Transformations are recorded on the ghost parts and not on the original shapes. Here
        ''' base shapes come before region points, which is the reverse of the order used for
        ''' selected shapes.
        ''' </summary>
        Private Sub AddClonedShapeToAction(ByRef piAction As DrawingAction)
            Try
                For i As Integer = 0 To mGhostShapes.Count - 1
                    For b As Integer = 0 To mGhostShapes(i).BaseShapes.Count - 1
                        piAction.BaseShapes.Add(mGhostShapes(i).BaseShapes(b))
                    Next
                    For r As Integer = 0 To mGhostShapes(i).RegionPoint.Count - 1
                        piAction.BaseShapes.Add(mGhostShapes(i).RegionPoint(r))
                    Next
                Next
            Catch ex As Exception
                Throw New Exception("Designer2D.AddClonedShapeToAction: " + ex.Message)
            End Try
        End Sub

        Private Sub AddClonedShapeToAction(ByRef piAction As IsometricScaling)
            Try
                For i As Integer = 0 To mGhostShapes.Count - 1
                    piAction.Shapes.Add(mGhostShapes(i))
                Next
            Catch ex As Exception
                Throw New Exception("Designer2D.AddClonedShapeToAction: " + ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' If there is no ghost bound, the action is left unchanged. Otherwise each of its
        ''' collection points is added in order.
        ''' </summary>
        Private Sub AddGhostBoundToAction(ByRef piAction As DrawingAction)
            Try
                If Not mGhostBoundShape Is Nothing Then
                    For p As Integer = 0 To mGhostBoundShape.CollectionPoint.Count - 1
                        piAction.BaseShapes.Add(mGhostBoundShape.CollectionPoint(p))
                    Next
                End If
            Catch ex As Exception
                Throw New Exception("Designer2D.AddGhostBoundToAction: " + ex.Message)
            End Try
        End Sub
#End Region


#End Region
    End Class
End Namespace
