' Stand-in for devDept.Eyeshot.Model (continued): the settings the IG's 3D view sets (kept as set), its materials,
' blocks and saved views.
Imports devDept.Geometry

Namespace devDept.Eyeshot
    Partial Public Class Model
        Public ReadOnly Property Materials As New MaterialKeyedCollection()
        Public ReadOnly Property Blocks As New List(Of Block)
        Public ReadOnly Property Wireframe As New DisplayModeSettings()
        Public ReadOnly Property HiddenLines As New DisplayModeSettings()
        Public Property ProgressBar As ProgressBar
        Public Property Renderer As rendererType = rendererType.Standard
        Public Property AccurateTransparency As Boolean
        Public Property AmbientLight As Color
        Public Property AntiAliasing As Boolean
        Public Property AskForHardwareAcceleration As Boolean
        Public Property PlanarShadowOpacity As Double

        ''' <summary>The licence of the renderer: the stand-in takes no key.</summary>
        Public Sub Unlock(key As String)
        End Sub

        Public Sub SaveView(ByRef saved As Camera)
            ActiveViewport.SaveView(saved)
        End Sub

        Public Sub RestoreView(saved As Camera)
            ActiveViewport.RestoreView(saved)
        End Sub

        Public Sub AdjustNearAndFarPlanes()
        End Sub

        Public Sub HideCursor(hide As Boolean)
            If hide Then Cursor.Hide() Else Cursor.Show()
        End Sub

        ' The entities under the cursor as drawn from above (the first only when asked).
        Public Function GetAllEntitiesUnderMouseCursor(location As System.Drawing.Point, firstOnly As Boolean) As Integer()
            Dim sotto = EntitaSotto(location)
            Return If(firstOnly, sotto.Take(1), sotto).ToArray()
        End Function

        Public Function GetEntityUnderMouseCursor(location As System.Drawing.Point, firstOnly As Boolean) As Integer
            Return GetEntityUnderMouseCursor(location)
        End Function

        ''' <summary>The point on the XY plane under a screen point, with the view fitted to the entities' box.</summary>
        Public Function ScreenToWorld(location As System.Drawing.Point) As Point3D
            Entities.UpdateBoundingBox()
            If Entities.BoxMin Is Nothing OrElse Width = 0 OrElse Height = 0 Then Return New Point3D(location.X, -location.Y, 0)
            Dim s = Math.Max(Entities.BoxSize.X / Width, Entities.BoxSize.Y / Height)
            Return New Point3D(Entities.BoxMin.X + location.X * s, Entities.BoxMax.Y - location.Y * s, 0)
        End Function

        ''' <summary>Prints what the control shows (its plain surface) on the default printer.</summary>
        Public Sub Print(Optional showDialog As Boolean = False)
            Using doc As New System.Drawing.Printing.PrintDocument()
                AddHandler doc.PrintPage, Sub(s, e)
                                              Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                                                  DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                                                  e.Graphics.DrawImage(bmp, 0, 0)
                                              End Using
                                          End Sub
                doc.Print()
            End Using
        End Sub

        ''' <summary>Saves the model: the stand-in has no file format of its own, so it writes nothing.</summary>
        Public Sub SaveFile(fileName As String, a As Object, b As Object)
        End Sub

        ''' <summary>Copies what the control shows (its plain surface) to the clipboard as an image of the given size.</summary>
        Public Sub CopyToClipboardRaster(size As Size)
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                Using scaled As New Bitmap(bmp, Math.Max(1, size.Width), Math.Max(1, size.Height))
                    Clipboard.SetImage(scaled)
                End Using
            End Using
        End Sub

        ''' <summary>Brings the camera nearer by the given percent of its distance.</summary>
        Public Sub ZoomIn(percent As Integer)
            ActiveViewport.Camera.Distance *= Math.Max(0.01, 1 - percent / 100.0)
            Invalidate()
        End Sub

        ''' <summary>Takes the camera farther by the given percent of its distance.</summary>
        Public Sub ZoomOut(percent As Integer)
            ActiveViewport.Camera.Distance /= Math.Max(0.01, 1 - percent / 100.0)
            Invalidate()
        End Sub

        ' Turns the camera by an angle about an axis: the camera's rotation becomes r * q (unit quaternions, X Y Z W).
        Private Sub RuotaCamera(axis As Vector3D, angleInDegrees As Double)
            Dim c = ActiveViewport.Camera
            Dim q = If(c.Rotation, New Quaternion(0, 0, 0, 1))
            Dim r As New Quaternion(axis, angleInDegrees)
            c.Rotation = New Quaternion(r.W * q.X + r.X * q.W + r.Y * q.Z - r.Z * q.Y,
                                        r.W * q.Y - r.X * q.Z + r.Y * q.W + r.Z * q.X,
                                        r.W * q.Z + r.X * q.Y - r.Y * q.X + r.Z * q.W,
                                        r.W * q.W - r.X * q.X - r.Y * q.Y - r.Z * q.Z)
            Invalidate()
        End Sub

        Public Sub RotateUp(angleInDegrees As Double)
            RuotaCamera(New Vector3D(1, 0, 0), angleInDegrees)
        End Sub

        Public Sub RotateDown(angleInDegrees As Double)
            RuotaCamera(New Vector3D(1, 0, 0), -angleInDegrees)
        End Sub

        Public Sub RotateLeft(angleInDegrees As Double)
            RuotaCamera(New Vector3D(0, 0, 1), angleInDegrees)
        End Sub

        Public Sub RotateRight(angleInDegrees As Double)
            RuotaCamera(New Vector3D(0, 0, 1), -angleInDegrees)
        End Sub
    End Class
End Namespace
