' Draws a cursor overlay on top of an Eyeshot model: a crosshair through the mouse position, a
' thick segment between two construction points, and a square marker on a snap point. Each mouse
' move records the pointer location. When no action mode is active and the pointer is off the
' viewport toolbar, the move also repaints the back buffer and swaps buffers. DrawOverlay projects
' the stored location onto the plane and then draws only the items whose public Mostra flags are
' set. The caller must set those flags and their matching points.
Imports System.Windows.Forms
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities

Partial Public Class ctrModellatore
    Inherits Model
    Dim mouseLocation As System.Drawing.Point
    ''' <summary>
    ''' Every cursor position is projected onto this plane, so the crosshair tracks points with
    ''' world Z equal to zero.
    ''' </summary>
    Dim plane As Plane = Plane.XY
    Dim currentlySnapping As Boolean = False
    ' the point where currently the mouse is pointing to.
    Dim current As Point3D
    ''' <summary>
    ''' These are the endpoints of the construction segment, and they are read only while
    ''' MostraCostruzione is true.
    ''' </summary>
    Public puntoCostruzione1 As Point3D
    Public puntoCostruzione2 As Point3D
    Public puntoSnap As Point3D
    Public puntoSnapX As Single
    Public puntoSnapY As Single
    Public MostraSnap As Boolean
    Public MostraCross As Boolean
    Public MostraCostruzione As Boolean
    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        Invalidate()
    End Sub
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
    End Sub
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        On Error Resume Next
        mouseLocation = e.Location

        ' DrawOverlay is the only code shown that sets current, so any move before the first
        ' overlay draw just falls through to the base handler.
        If current IsNot Nothing AndAlso Me.ActionMode = actionType.None AndAlso Not ActiveViewport.ToolBar.Contains(mouseLocation) Then
            PaintBackBuffer()
            SwapBuffers()
            MyBase.OnMouseMove(e)
        Else
            MyBase.OnMouseMove(e)

        End If
    End Sub
    Protected Overrides Sub DrawOverlay(ByVal myParams As devDept.Eyeshot.Environment.DrawSceneParams)
        On Error Resume Next
        ' ScreenToPlane writes the plane intersection into current, which becomes the centre of
        ' the crosshair.
        ScreenToPlane(mouseLocation, plane, current)
        currentlySnapping = False

        renderContext.SetLineSize(1, True, False)
        ' Configure the RenderContext for EnableXOR = true so the strokes are erased when they are drawn twice on top of each other.
        renderContext.EnableXOR(True)
        renderContext.SetState(CType(0L, devDept.Graphics.depthStencilStateType))
        Dim point As Point3D = WorldToScreen(current) 'punto centrale cursore
        If MostraCross Then
            ' The lines reach 3000 pixels each way from the cursor, which in practice spans the
            ' whole viewport.
            Dim spoint0 = New PointRGB(point.X - 3000, point.Y, 0, Drawing.Color.Silver)
            Dim spoint1 = New PointRGB(point.X + 3000, point.Y, 0, Drawing.Color.Silver)
            Dim spoint2 = New PointRGB(point.X, point.Y - 3000, 0, Drawing.Color.Silver)
            Dim spoint3 = New PointRGB(point.X, point.Y + 3000, 0, Drawing.Color.Silver)
            renderContext.DrawLine(spoint0, spoint1)
            renderContext.DrawLine(spoint2, spoint3)
        End If
        If MostraCostruzione Then
            Dim point2 As Point3D = WorldToScreen(puntoCostruzione2)
            point = WorldToScreen(puntoCostruzione1)
            ' The segment is drawn three pixels wide, and the width is reset to one so the snap
            ' square below stays thin.
            renderContext.SetLineSize(3, True, False)
            Dim spoint0 = New PointRGB(point.X, point.Y, 0, Drawing.Color.Black)
            Dim spoint1 = New PointRGB(point2.X, point2.Y, 0, Drawing.Color.Black)
            renderContext.DrawLine(spoint0, spoint1)
            renderContext.SetLineSize(1, True, False)
        End If
        If MostraSnap Then
            point = WorldToScreen(puntoSnap)
            ' The snap marker is a 16-pixel square centred on the snap point, so a point at screen
            ' (100, 50) gives corners (92, 42) and (108, 58).
            Dim spoint1 = New PointRGB(point.X - 8, point.Y - 8, 0, Drawing.Color.Gray)
            Dim spoint2 = New PointRGB(point.X + 8, point.Y - 8, 0, Drawing.Color.Gray)
            Dim spoint3 = New PointRGB(point.X + 8, point.Y + 8, 0, Drawing.Color.Gray)
            Dim spoint4 = New PointRGB(point.X - 8, point.Y + 8, 0, Drawing.Color.Gray)
            renderContext.DrawLine(spoint1, spoint2)
            renderContext.DrawLine(spoint2, spoint3)
            renderContext.DrawLine(spoint3, spoint4)
            renderContext.DrawLine(spoint1, spoint4)
        End If
        ' Set back EnableXOR to false otherwise the following strokes will also be overlapped.
        renderContext.EnableXOR(False)
        ' The base overlay is drawn last, after XOR has been turned off, so it is not inverted.
        MyBase.DrawOverlay(myParams)
    End Sub
End Class
