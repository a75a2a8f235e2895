Imports System.Drawing.Imaging

Namespace ScreenShot
''' <summary>
''' Pictures of the screen or of one window (by handle) for the support tickets.
''' </summary>
Public Class ScreenCapture

    ''' <summary>The whole primary screen.</summary>
    Public Function CaptureScreen() As Image
        Return Capture(Screen.PrimaryScreen.Bounds)
    End Function

    ''' <summary>The window of the handle (the whole screen for a handle of no window), saved in the given format.</summary>
    Public Sub CaptureWindowToFile(ByVal handle As IntPtr, ByVal filename As String, ByVal format As ImageFormat)
        Dim c As Control = Control.FromHandle(handle)
        Dim area As Rectangle = If(c Is Nothing, Screen.PrimaryScreen.Bounds, c.RectangleToScreen(c.ClientRectangle))
        Using img As Image = Capture(area)
            img.Save(filename, format)
        End Using
    End Sub

    Private Shared Function Capture(ByVal area As Rectangle) As Image
        Dim bmp As New Bitmap(Math.Max(1, area.Width), Math.Max(1, area.Height))
        Using g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(area.Location, Point.Empty, area.Size)
        End Using
        Return bmp
    End Function

End Class
End Namespace
