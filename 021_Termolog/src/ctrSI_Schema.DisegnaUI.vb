' Draws one building unit, picked by index i, on Diagram1 as a rounded box centred at (ox, oy)
' with its name and heated-zone count, then adds a short connector line from its right edge, plus
' one from its left edge when doppio is true. The box's name keys a new list in pDizionarioUI, and
' each line's child index is added to that list. The box is returned through unita and the last
' line drawn through linea. Because of On Error Resume Next, a failing step is skipped and drawing
' goes on.
Imports TERMOLOG.Archivi

Partial Public Class ctrSI_Schema
    Inherits System.Windows.Forms.UserControl

    Private Sub disegnaUI(ox As Single, oy As Single, rCurva As Single, wur As Single, hur As Single, doppio As Boolean, ByRef linea As Syncfusion.Windows.Forms.Diagram.Line, i As Integer, ByRef unita As Syncfusion.Windows.Forms.Diagram.RoundRect)
        On Error Resume Next
        ' RoundRect takes its top-left corner, so half the width and height are subtracted to
        ' centre it: ox=100 and wur=80 give left=60.
        unita = New Syncfusion.Windows.Forms.Diagram.RoundRect(ox - wur / 2, oy - hur / 2, wur, hur, rCurva)
        unita.EnableCentralPort = True
        unita.LineStyle.LineColor = grigio112
        unita.FillStyle.Color = grigio230
        unita.FillStyle.ForeColor = grigio112
        unita.Name = "U|" & TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID
        unita.Labels.Add(New Syncfusion.Windows.Forms.Diagram.Label)
        Dim zonerisc As Integer = ClGlobal.prog.IstanzaProprieta.Conta_ZoneRiscaldate(ClGlobal.edificio.UnitàImmobiliari(i).GUID)
        ' Name, a line break, then the count with singular or plural wording, e.g. "[1 zona]" or
        ' "[3 zone]".
        unita.Labels(0).Text = ClGlobal.edificio.UnitàImmobiliari(i).Nome & Chr(13) & Chr(10) & String.Format("[{0} {1}]", zonerisc.ToString, IIf(zonerisc = 1, "zona", "zone"))
        unita.Labels(0).FontStyle.Family = "Segoe UI"
        unita.Labels(0).FontStyle.Size = 9
        unita.Labels(0).Position = Syncfusion.Windows.Forms.Diagram.Position.Center
        unita.Labels(0).HorizontalAlignment = StringAlignment.Center
        unita.Labels(0).UpdatePosition = True
        ' With these edit permissions off, the user cannot delete, resize, move or rotate the box.
        unita.EditStyle.AllowDelete = False
        unita.EditStyle.AllowChangeHeight = False
        unita.EditStyle.AllowChangeWidth = False
        unita.EditStyle.AllowMoveX = False
        unita.EditStyle.AllowMoveY = False
        unita.EditStyle.AllowRotate = False
        unita.ShadowStyle.OffsetX = 4.0F
        unita.ShadowStyle.OffsetY = 4.0F
        unita.ShadowStyle.Color = Color.Black
        unita.ShadowStyle.ColorAlphaFactor = 16
        unita.ShadowStyle.Visible = True
        unita.Layers.Add(Diagram1.Model.Layers(3))
        Diagram1.Model.AppendChild(unita)
        pDizionarioUI.Add(unita.Name, New List(Of Integer))
        ' Starts at the right edge and extends by 10% of the width: wur=80 runs from ox+40 to
        ' ox+48.
        linea = New Syncfusion.Windows.Forms.Diagram.Line(New PointF(ox + wur / 2, oy), New PointF(ox + wur / 2 + wur * 0.1, oy))
        linea.LineStyle.LineWidth = 1
        linea.LineStyle.LineColor = grigio77
        linea.Name = "U1|" & TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID
        Dim con As New Syncfusion.Windows.Forms.Diagram.ConnectionPoint
        con.Position = Syncfusion.Windows.Forms.Diagram.Position.MiddleRight
        con.VisualType = Syncfusion.Windows.Forms.Diagram.PortVisualType.SquarePort
        con.ConnectionPointSize = Syncfusion.Windows.Forms.Diagram.ConnectionPointSize.XXSmall
        con.Visible = False
        linea.Ports.Add(con)
        Diagram1.Model.AppendChild(linea)
        ' ChildCount - 1 is read right after AppendChild, as the index of the last child.
        pDizionarioUI(unita.Name).Add(Diagram1.Model.ChildCount - 1)
        If doppio Then
            ' Mirrors the first line on the left edge; reassigning linea means the caller receives
            ' this left line.
            linea = New Syncfusion.Windows.Forms.Diagram.Line(New PointF(ox - wur / 2, oy), New PointF(ox - wur / 2 - wur * 0.1, oy))
            linea.LineStyle.LineWidth = 1
            linea.LineStyle.LineColor = grigio77
            linea.Name = "U2|" & TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID
            con = New Syncfusion.Windows.Forms.Diagram.ConnectionPoint
            con.Position = Syncfusion.Windows.Forms.Diagram.Position.MiddleRight
            con.VisualType = Syncfusion.Windows.Forms.Diagram.PortVisualType.SquarePort
            con.Visible = False
            linea.Ports.Add(con)
            Diagram1.Model.AppendChild(linea)
            pDizionarioUI(unita.Name).Add(Diagram1.Model.ChildCount - 1)
        End If
    End Sub
End Class
