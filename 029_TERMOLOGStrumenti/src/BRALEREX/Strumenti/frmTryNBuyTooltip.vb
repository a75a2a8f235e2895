' Shows a borderless popup with no taskbar entry, drawn as a rounded speech balloon with a pointer
' below its lower-left corner. The balloon is filled pale yellow, outlined in red, and shows the
' Testo text. The white back colour doubles as the transparency key, so only the painted balloon
' shows. OnPaint rebuilds the outline from the current size on every paint. The caller sets Testo
' and positions the form, since its start position is manual.
Imports TERMOLOG.Strumenti
Imports System.Threading.Thread
Imports System.Drawing.Drawing2D
Namespace Global.TERMOLOG.Strumenti
Public Class frmTryNBuyTooltip
    Property Testo As String = String.Empty


    Private FontText As New Font(fontNuovo.FontFamily, 16, FontStyle.Regular, GraphicsUnit.Pixel, 1)
    Dim ColorText As Color = Color.FromArgb(&HF4, &H16, &H16)
    Dim BrushText As New SolidBrush(ColorText)

    Dim ColorBorder As Color = Color.Red
    Dim PenBorder As New Pen(ColorBorder)

    Dim ColorBackground As Color = Color.FromArgb(255, 252, 172)
    Dim BrushBackground As New SolidBrush(ColorBackground)

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.UserPaint, True)
        BackColor = Color.White
        TransparencyKey = BackColor
        ' Add any initialization after the InitializeComponent() call.


        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        Size = New Size(328, 70)

    End Sub
    Private Function GetPath() As GraphicsPath
        On Error Resume Next

        Dim the_height As Integer = 16

        Dim X As Integer = 10
        Dim Y As Integer = 10
        Dim L As Integer = X + X
        Dim O As Integer = the_height
        ' The bottom the_height pixels are left out of the body for the pointer; at 328x70 the
        ' body spans 0..327 by 0..53.
        Dim rect As New Rectangle(0, 0, Width - 1, Height - 1 - the_height)
        Dim path As New GraphicsPath
        path.AddArc(rect.X, rect.Y, L, L, 180, 90)
        path.AddLine(rect.X + X, rect.Y, rect.Right - X, rect.Y)
        path.AddArc(rect.Right - L, rect.Y, L, L, 270, 90)
        path.AddLine(rect.Right, rect.Y + Y, rect.Right, rect.Bottom - Y)
        path.AddArc(rect.Right - L, rect.Bottom - L, L, L, 0, 90)
        ' The bottom edge runs right to left; with X=10 and O=16 it stops at x=26, dips to the tip
        ' at (18, 69) on the last pixel row, then returns to x=10.
        path.AddLine(rect.Right - X, rect.Bottom, rect.X + X + O, rect.Bottom)
        path.AddLine(rect.X + X + O, rect.Bottom, rect.X + X + CInt(O / 2), rect.Bottom + O)
        path.AddLine(rect.X + X + CInt(O / 2), rect.Bottom + O, rect.X + X, rect.Bottom)
        path.AddArc(rect.X, rect.Bottom - L, L, L, 90, 90)
        path.AddLine(rect.X, rect.Bottom - Y, rect.X, rect.Y + Y)
        path.CloseFigure()
        Return path
    End Function


    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        ' Create points that define polygon.
        Using path As GraphicsPath = GetPath()

            e.Graphics.FillPath(BrushBackground, path)
            e.Graphics.DrawPath(PenBorder, path)
        End Using

        ' The text is drawn at a fixed offset and is not wrapped to the balloon.
        e.Graphics.DrawString(Testo, FontText, BrushText, 12, 6)
        MyBase.OnPaint(e)
    End Sub

    Private Sub frmTryNBuyTooltip_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        ' Hiding instead of closing leaves the form undisposed so it can be shown again.
        Hide()
    End Sub
End Class
End Namespace
