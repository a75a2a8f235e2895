' A rotated rectangle guide that the mouse never picks. The constructor lays out 17 reference
' points on a rectangle and its centre and rotates them by piAngle. When Visible is set, Paint
' draws a small cross at the centre from five of those points. Transformations are forwarded to
' every point so the guide keeps its shape, and GetMouseMoving always returns Nothing.
Imports System.Drawing
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Operations.Transformation

Namespace Entities
Public Class GhostBoundShape
    Inherits D2DShapeBase

#Region "Proprietà"

    ''' <summary>
    ''' Index layout: 0-3 are the corners, 4 is the centre, 5-12 are two points per edge near the
    ''' corners, and 13-16 lie above, below, left and right of the centre. Paint requires at least
    ''' 17 entries.
    ''' </summary>
    Public Property CollectionPoint As New List(Of D2DPoint)
    ''' <summary>
    ''' False by default, so Paint draws nothing until a caller sets it.
    ''' </summary>
    Public Property Visible As Boolean

#End Region

#Region "Costruttori"

    Public Sub New(piX As Single, _
                   piY As Single, _
                   piWidth As Single, _
                   piHeight As Single, _
                   piAngle As Single, _
                   piPattern As DesignPattern)
        ' The centre defaults to the rectangle's midpoint. For example, x 10, y 20, width 100 and
        ' height 50 give a centre of (60, 45).
        Me.New(piX:=piX, piY:=piY, piWidth:=piWidth, piHeight:=piHeight, piCenterX:=piX + piWidth / 2, piCenterY:=piY + piHeight / 2, piAngle:=piAngle, piPattern:=piPattern)
    End Sub

    Public Sub New(piX As Single, _
                   piY As Single, _
                   piWidth As Single, _
                   piHeight As Single, _
                   piCenterX As Single, _
                   piCenterY As Single, _
                   piAngle As Single, _
                   piPattern As DesignPattern)
        Try
            mPattern = piPattern
            Dim lpOffset As Single
            ' The offset is the shorter side times K_Segmento. Equal sides take the width branch,
            ' which gives the same value.
            If piWidth > piHeight Then
                lpOffset = piHeight * K_Segmento
            Else : lpOffset = piWidth * K_Segmento
            End If
            CollectionPoint.Add(New D2DPoint(piX, piY, piPattern))
            CollectionPoint.Add(New D2DPoint(piX + piWidth, piY, piPattern))
            CollectionPoint.Add(New D2DPoint(piX + piWidth, piY + piHeight, piPattern))
            CollectionPoint.Add(New D2DPoint(piX, piY + piHeight, piPattern))
            CollectionPoint.Add(New D2DPoint(piCenterX, piCenterY, piPattern))
            CollectionPoint.Add(New D2DPoint(piX + lpOffset, piY, piPattern))
            CollectionPoint.Add(New D2DPoint(piX + piWidth - lpOffset, piY, piPattern))
            CollectionPoint.Add(New D2DPoint(piX + piWidth, piY + lpOffset, piPattern))
            CollectionPoint.Add(New D2DPoint(piX + piWidth, piY + piHeight - lpOffset, piPattern))
            CollectionPoint.Add(New D2DPoint(piX + piWidth - lpOffset, piY + piHeight, piPattern))
            CollectionPoint.Add(New D2DPoint(piX + lpOffset, piY + piHeight, piPattern))
            CollectionPoint.Add(New D2DPoint(piX, piY + piHeight - lpOffset, piPattern))
            CollectionPoint.Add(New D2DPoint(piX, piY + lpOffset, piPattern))
            ' The four centre marks read point 4 once it is in the list, each lying lpOffset away
            ' along one axis before rotation.
            CollectionPoint.Add(New D2DPoint(CollectionPoint(4).X, CollectionPoint(4).Y - lpOffset, piPattern))
            CollectionPoint.Add(New D2DPoint(CollectionPoint(4).X, CollectionPoint(4).Y + lpOffset, piPattern))
            CollectionPoint.Add(New D2DPoint(CollectionPoint(4).X - lpOffset, CollectionPoint(4).Y, piPattern))
            CollectionPoint.Add(New D2DPoint(CollectionPoint(4).X + lpOffset, CollectionPoint(4).Y, piPattern))
            Dim lpBT As New BaseTransformation(New PointF(-CollectionPoint(4).X, -CollectionPoint(4).Y), _
                                               New PointF(CollectionPoint(4).X, CollectionPoint(4).Y), _
                                               CByte(Common.nmDesigner2DStatus.Scaling))
            Dim lpSnapArgs As New SnapArgs
            lpSnapArgs.HorizontalSnap = -1
            lpSnapArgs.VerticalSnap = -1
            Dim lpT As New Translation(lpBT, Common.nmDesigner2DStatus.Moving, True, lpSnapArgs)
            Dim lpRFP As New RotationFromPoint(piAngle, 0, 0, Common.nmDesigner2DStatus.Rotating, -1)
            ' Each point has the translation applied, then the rotation by piAngle about (0, 0),
            ' then the translation reverted. The rotation therefore acts in the translated frame,
            ' and the shift is undone afterwards.
            For i As Integer = 0 To CollectionPoint.Count - 1
                CollectionPoint.Item(i).ApplyTransformation(CType(lpT, BaseTransformation))
                CollectionPoint.Item(i).ApplyTransformation(CType(lpRFP, BaseTransformation))
                CollectionPoint.Item(i).RevertTransformation(CType(lpT, BaseTransformation))

                CollectionPoint.Item(i).Visible = False
            Next
        Catch ex As Exception
            Throw New Exception("GhostBoundShape.New: " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Metodi"

    ''' <summary>
    ''' Applies the transformation to every stored point in list order; RevertTransformation below
    ''' does the same with Revert.
    ''' </summary>
    Public Overrides Sub ApplyTransformation(ByVal piTransformation As BaseTransformation)
        Try
            Dim i As Integer
            For i = 0 To Me.CollectionPoint.Count - 1
                piTransformation.Apply(Me.CollectionPoint(i))
            Next
        Catch ex As Exception
            Throw New Exception("GhostBoundShape.ApplyTransformation: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Always returns Nothing, so the guide never reports itself under the cursor.
    ''' </summary>
    Public Overrides Function GetMouseMoving(ByVal piGraphics As System.Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs
        Return Nothing
    End Function

    Public Overloads Overrides ReadOnly Property IsInRegion(ByVal piRegion As System.Drawing.Region, _
                                                            ByVal piGraphics As System.Drawing.Graphics) As Boolean
        Get
        End Get
    End Property

    Public Overloads Overrides ReadOnly Property IsMouseMoving(ByVal piGraphics As System.Drawing.Graphics, _
                                                               ByVal CoordinateX As Single, _
                                                               ByVal CoordinateY As Single) As Boolean
        Get
        End Get
    End Property

    Public Overrides Sub Paint(ByVal e As PaintEventArgs, ByVal d As Bralerex.XCAD2D.D2D.Designer.Designer2D.DelegateGetVirtualDimension)
        Try
            If Me.Visible = True Then
                Dim lpX, lpY As Single
                Dim collectionPoint1 As New List(Of PointF)
                collectionPoint1.Clear()
                ' Points are mapped through d plus the event offset, as in other shapes. Only the
                ' centre and the four centre marks are drawn, as four lines meeting at the centre,
                ' so the cross turns with piAngle.
                For i As Integer = 0 To Me.CollectionPoint.Count - 1
                    lpX = d(CollectionPoint(i).X) + e.X
                    lpY = d(CollectionPoint(i).Y) + e.Y
                    collectionPoint1.Add(New PointF(lpX, lpY))
                Next
                e.Graphics.DrawLine(Me.mPattern.NormalPen, collectionPoint1(13), collectionPoint1(4))
                e.Graphics.DrawLine(Me.mPattern.NormalPen, collectionPoint1(14), collectionPoint1(4))
                e.Graphics.DrawLine(Me.mPattern.NormalPen, collectionPoint1(15), collectionPoint1(4))
                e.Graphics.DrawLine(Me.mPattern.NormalPen, collectionPoint1(16), collectionPoint1(4))
            End If
        Catch ex As Exception
            Throw New Exception("GhostBoundShape.Paint: " & ex.Message)
        End Try
    End Sub

    Public Overrides Sub RevertTransformation(ByVal piTransformation As BaseTransformation)
        Try
            Dim i As Integer
            For i = 0 To Me.CollectionPoint.Count - 1
                piTransformation.Revert(Me.CollectionPoint(i))
            Next
        Catch ex As Exception
            Throw New Exception("GhostBoundShape.RevertTransformation: " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Proprietà base"

    ''' <summary>
    ''' Selection is only stored; nothing in this class's painting reads it.
    ''' </summary>
    Public Overrides Property Selected() As Boolean
        Get
            Return mSelected
        End Get
        Set(ByVal Value As Boolean)
            mSelected = Value
        End Set
    End Property

#End Region

End Class
End Namespace
