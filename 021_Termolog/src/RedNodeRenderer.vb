' Paints a DevComponents tree as a diagram. Each node gets a shape, an outline color and an icon
' chosen from the first character of its Name. Connectors are straight lines that join nodes side
' to side. The tree control calls these overrides while it paints. Each background call creates
' and disposes its own pen and brush, so no state carries over between calls.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports WW
Imports WW.Math
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Web
Imports System.Security.Cryptography
Imports TERMOLOG.Computi

Public Class RedNodeRenderer
    Inherits DevComponents.Tree.Display.NodeSystemRenderer

    Sub New()

    End Sub

    ''' <summary>
    ''' The line runs from the middle of the parent's right edge to the middle of the child's left
    ''' edge. For a parent at Left 10 and Width 40 and a child at Left 80, it goes from X 50 to X
    ''' 80. Pens.DarkGray is a shared system pen, so it is not disposed here.
    ''' </summary>
    Public Overrides Sub DrawConnector(ByVal e As DevComponents.Tree.Display.ConnectorRendererEventArgs)
        Dim startX As Single = e.FromNode.Bounds.Left + e.FromNode.Bounds.Width
        Dim startY As Single = e.FromNode.Bounds.Top + e.FromNode.Bounds.Height / 2
        Dim endX As Single = e.ToNode.Bounds.Left
        Dim endY As Single = e.ToNode.Bounds.Top + e.ToNode.Bounds.Height / 2
        e.Graphics.DrawLine(Pens.DarkGray, startX, startY, endX, endY)
    End Sub


    ''' <summary>
    ''' Text drawing is left to the base renderer unchanged.
    ''' </summary>
    Public Overrides Sub DrawCellText(ByVal e As DevComponents.Tree.Display.NodeCellRendererEventArgs)

        MyBase.DrawCellText(e)
    End Sub

    Public Overrides Sub DrawNodeBackground(ByVal e As DevComponents.Tree.Display.NodeRendererEventArgs)
        ' The fill for the rectangular shapes comes from the style's background path, while the
        ' ellipse shapes fill the bounds directly.
        Dim path As System.Drawing.Drawing2D.GraphicsPath = DevComponents.Tree.ElementStyleDisplay.GetBackgroundPath(e.Style, e.NodeBounds)
        Dim p_Color As System.Drawing.Color
        Dim p_Img As System.Drawing.Image
        ' n picks the shape. Names starting with Z, E or S, and unmatched names, keep the default
        ' of 1.
        Dim n As Integer = 1

        ' StartsWith is case-sensitive and the first matching branch wins, so only the first
        ' character decides color, icon and shape.
        If (e.Node.Name.StartsWith("U")) Then
            p_Color = Color.FromArgb(&HA4, &HC1, &H97)
            p_Img = Global.Termolog.My.Resources.Resources.edificio_16
            n = 5

        ElseIf e.Node.Name.StartsWith("Z") Then
            p_Color = Color.FromArgb(&H99, &H99, &H99)
            p_Img = Global.Termolog.My.Resources.Resources.riscaldato_16
        ElseIf e.Node.Name.StartsWith("E") Then
            p_Color = Color.FromArgb(&HCC, &H99, 0)
            p_Img = Global.Termolog.My.Resources.Resources.RADIATORE_
        ElseIf e.Node.Name.StartsWith("1") Then
            p_Color = Color.FromArgb(0, &H9A, &HCC)
            n = 2
            p_Img = My.Resources.Resources.TUBO
        ElseIf e.Node.Name.StartsWith("2") Then
            p_Color = Color.FromArgb(0, &H9A, &HCC)
            n = 2
            p_Img = My.Resources.Resources.TUBO
        ElseIf e.Node.Name.StartsWith("3") Then
            p_Color = Color.FromArgb(0, &H9A, &HCC)
            n = 2
            p_Img = My.Resources.Resources.TUBO
        ElseIf e.Node.Name.StartsWith("A") Then
            p_Color = Color.FromArgb(&HFF, &H66, 0)
            n = 4
            p_Img = Global.Termolog.My.Resources.Resources.accumulo_16

        ElseIf e.Node.Name.StartsWith("G") Then
            p_Color = Color.FromArgb(&H99, 0, 0)
            n = 3
            p_Img = Global.Termolog.My.Resources.Resources.centrale_termica_16
        ElseIf e.Node.Name.StartsWith("S") Then
            p_Color = Color.FromArgb(&HFF, &HCC, 0)
            p_Img = Global.Termolog.My.Resources.Resources.pannello_solare_fotovoltaico_16
        Else
            p_Color = Color.FromArgb(&H99, &H99, &H99)
            p_Img = Global.Termolog.My.Resources.Resources.pannello_solare_fotovoltaico_16
        End If

        ' The pale brush is shared by every shape except shape 5, which swaps in a lighter fill.
        Dim p As System.Drawing.Pen = New Pen(p_Color, 1)
        Dim b As New SolidBrush(Color.FromArgb(&HED, &HF3, &HEA))

        With e.NodeBounds
            Select Case n

                Case 1

                    e.Graphics.FillPath(b, path)
                    e.Graphics.DrawRectangle(p, .Left, .Top, .Width, .Height)

                Case 2
                    e.Graphics.FillEllipse(b, .Left, .Top, .Width, .Height)
                    e.Graphics.DrawEllipse(p, .Left, .Top, .Width, .Height)

                Case 3
                    e.Graphics.FillEllipse(b, .Left, .Top, .Width, .Height)
                    e.Graphics.DrawEllipse(p, .Left, .Top, .Width, .Height)

                Case 4
                    e.Graphics.FillPath(b, path)

                    e.Graphics.DrawLine(p, .Left, .Top,
                                       .Left, .Bottom)
                    e.Graphics.DrawLine(p, .Right, .Top,
                                       .Right, .Bottom)
                    ' The two arcs are 10 pixels tall and centered on the top and bottom edges.
                    ' The top one sweeps 180 to 360 degrees and the bottom one 0 to 180, so the
                    ' outline bulges 5 pixels beyond the node at both ends.
                    e.Graphics.DrawArc(p, .Left, .Top - 5, .Width, 10, 180, 180)
                    e.Graphics.DrawArc(p, .Left, .Top + .Height - 5,
                                              .Width, 10, 0, 180)

                Case 5

                    ' The default brush is disposed before it is replaced, so the single Dispose
                    ' at the end frees the brush actually in use.
                    b.Dispose()
                    b = New SolidBrush(Color.FromArgb(&HF5, &HF5, &HF5))
                    e.Graphics.FillPath(b, path)
                    e.Graphics.DrawRectangle(p, .Left, .Top, .Width, .Height)

                Case Else
                    e.Graphics.FillPath(b, path)
                    e.Graphics.DrawRectangle(p, .Left, .Top, .Width, .Height)

            End Select

            If p_Img IsNot Nothing Then
                ' The icon is centered horizontally, with its bottom 5 pixels above the vertical
                ' center. For Top 100, Height 60 and a 16-pixel icon, Y = 100 + 30 - 16 - 5 = 109.
                e.Graphics.DrawImage(p_Img, CInt(.Left + .Width / 2 - p_Img.Width / 2), CInt(.Top + .Height / 2 - p_Img.Height - 5), p_Img.Width, p_Img.Height)
                p_Img.Dispose()
            End If
        End With

        b.Dispose()
        p.Dispose()
    End Sub

End Class
