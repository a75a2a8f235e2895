' Stand-in for DevComponents.DotNetBar.Controls.TextBoxX: a Windows Forms TextBox; an empty box shows its watermark text
' (grey, drawn inside the box) until it gets the focus.
Namespace DevComponents.DotNetBar.Controls
    Public Class TextBoxX
        Inherits System.Windows.Forms.TextBox

        Public Property WatermarkBehavior As eWatermarkBehavior
        ' The watermark is drawn (WndProc below), not a child control: 004's DataChangeListener hooks only boxes without
        ' children, so a box with a child label lost its changes.
        Public Property WatermarkText As String
            Get
                Return _watermarkText
            End Get
            Set(value As String)
                _watermarkText = If(value, "")
                Invalidate()
            End Set
        End Property
        Private _watermarkText As String = ""

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            MyBase.OnLeave(e)
            Invalidate()
        End Sub
        Public Property WatermarkColor As System.Drawing.Color

        Public Event ButtonCustomClick As EventHandler
        Public Event ButtonCustom2Click As EventHandler

        Public ReadOnly Property Border As New ElementStyle
        Public ReadOnly Property ButtonCustom As InputButtonSettings = NewCustomButton(0)
        Public ReadOnly Property ButtonCustom2 As InputButtonSettings = NewCustomButton(1)
        Public Property DisabledBackColor As System.Drawing.Color
        Public Property WatermarkFont As System.Drawing.Font
        Public Property PreventEnterBeep As Boolean
        Public Property WatermarkImage As System.Drawing.Image
        ''' <summary>When set, entering the box selects all its text.</summary>
        Public Property AutoSelectAll As Boolean
        Public Property WatermarkEnabled As Boolean = True

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            Invalidate()
            If AutoSelectAll Then SelectAll()
        End Sub

        ' The custom buttons stand in the box's frame at its right end, as in the real control: the text keeps clear of them
        ' (WM_NCCALCSIZE), each is drawn there with its image and its caption (its text, else its tooltip, in the place of the
        ' image the stand-in has only blank; a button with an image is as wide as the image or the box is high, a caption
        ' alone as wide as it needs) and a click on the first raises ButtonCustomClick, on the second ButtonCustom2Click.
        Private Function NewCustomButton(index As Integer) As InputButtonSettings
            Return New InputButtonSettings(Me, New System.Windows.Forms.Button With {.Visible = False})
        End Function

        Private Function Pulsanti() As List(Of KeyValuePair(Of InputButtonSettings, System.Drawing.Rectangle))
            Dim elenco As New List(Of KeyValuePair(Of InputButtonSettings, System.Drawing.Rectangle))
            Dim bordo As Integer = If(BorderStyle = System.Windows.Forms.BorderStyle.None, 0, 2)
            Dim destra As Integer = Width - bordo
            For Each p In {ButtonCustom2, ButtonCustom}
                If p Is Nothing OrElse Not p.Visible Then Continue For
                Dim testo As String = Didascalia(p)
                Dim larghezza As Integer = Math.Max(20, Height - 2 * bordo)
                If p.Image IsNot Nothing Then larghezza = Math.Max(larghezza, p.Image.Width) Else If testo <> "" Then larghezza = Math.Max(larghezza, System.Windows.Forms.TextRenderer.MeasureText(testo, FontPulsanti).Width + 6)
                larghezza = Math.Min(larghezza, Width \ 2)
                destra -= larghezza
                elenco.Add(New KeyValuePair(Of InputButtonSettings, System.Drawing.Rectangle)(p, New System.Drawing.Rectangle(destra, bordo, larghezza, Height - 2 * bordo)))
            Next
            Return elenco
        End Function

        Private Shared Function Didascalia(p As InputButtonSettings) As String
            Return If(Not String.IsNullOrEmpty(p.Text), p.Text, If(p.Tooltip, ""))
        End Function

        Private ReadOnly Property FontPulsanti As System.Drawing.Font
            Get
                Return System.Drawing.SystemFonts.DefaultFont
            End Get
        End Property

        ' A button shown, hidden or changed: the frame is measured again, then the text laid out in what is left.
        Friend Sub AggiornaPulsanti()
            If Not IsHandleCreated Then Return
            UpdateStyles()
            BeginInvoke(New Action(Sub() OnSizeChanged(EventArgs.Empty)))
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If Pulsanti().Count > 0 Then AggiornaPulsanti()
        End Sub

        ' The watermark: drawn greyed over the empty box while it has no focus.
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            If m.Msg = &H83 Then
                ' WM_NCCALCSIZE: the client area (its first rectangle) ends where the buttons begin
                MyBase.WndProc(m)
                Dim larghezza As Integer = Pulsanti().Sum(Function(p) p.Value.Width)
                If larghezza > 0 Then System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, 8, System.Runtime.InteropServices.Marshal.ReadInt32(m.LParam, 8) - larghezza)
                Return
            End If
            MyBase.WndProc(m)
            If m.Msg = &H85 Then DisegnaPulsanti(m)
            If m.Msg = &HA2 Then
                ' WM_NCLBUTTONUP, at a point of the screen
                Dim punto As System.Drawing.Point = PointToClient(New System.Drawing.Point(CInt(m.LParam.ToInt64() And &HFFFF), CInt((m.LParam.ToInt64() >> 16) And &HFFFF)))
                Dim bordo As Integer = If(BorderStyle = System.Windows.Forms.BorderStyle.None, 0, 2)
                punto.Offset(bordo, bordo)
                For Each p In Pulsanti()
                    If Not p.Value.Contains(punto) OrElse Not Enabled Then Continue For
                    If p.Key Is ButtonCustom Then RaiseEvent ButtonCustomClick(Me, EventArgs.Empty) Else RaiseEvent ButtonCustom2Click(Me, EventArgs.Empty)
                Next
            End If
            If m.Msg = &HF AndAlso WatermarkEnabled AndAlso WatermarkText <> "" AndAlso Text = "" AndAlso Not Focused Then
                Using g As System.Drawing.Graphics = CreateGraphics()
                    System.Windows.Forms.TextRenderer.DrawText(g, WatermarkText, If(WatermarkFont, Font), ClientRectangle, System.Drawing.SystemColors.GrayText, System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.Left)
                End Using
            End If
        End Sub

        ' WM_NCPAINT: the frame is drawn through Mono's own painting of non-client areas (XplatUI, not public).
        Private Sub DisegnaPulsanti(m As System.Windows.Forms.Message)
            Dim pulsanti = Me.Pulsanti()
            If pulsanti.Count = 0 Then Return
            Dim xplat As Type = GetType(System.Windows.Forms.Control).Assembly.GetType("System.Windows.Forms.XplatUI")
            Dim inizio = xplat?.GetMethod("PaintEventStart", System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.NonPublic)
            Dim fine = xplat?.GetMethod("PaintEventEnd", System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.NonPublic)
            If inizio Is Nothing OrElse fine Is Nothing Then Return
            Dim argomenti As Object() = {m, Handle, False}
            Dim pe = TryCast(inizio.Invoke(Nothing, argomenti), System.Windows.Forms.PaintEventArgs)
            If pe Is Nothing Then Return
            For Each p In pulsanti
                System.Windows.Forms.ControlPaint.DrawButton(pe.Graphics, p.Value, If(Enabled, System.Windows.Forms.ButtonState.Normal, System.Windows.Forms.ButtonState.Inactive))
                If p.Key.Image IsNot Nothing Then pe.Graphics.DrawImage(p.Key.Image, p.Value.X + (p.Value.Width - p.Key.Image.Width) \ 2, p.Value.Y + (p.Value.Height - p.Key.Image.Height) \ 2)
                System.Windows.Forms.TextRenderer.DrawText(pe.Graphics, Didascalia(p.Key), FontPulsanti, p.Value, If(Enabled, System.Drawing.SystemColors.ControlText, System.Drawing.SystemColors.GrayText),
                    System.Windows.Forms.TextFormatFlags.HorizontalCenter Or System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.EndEllipsis)
            Next
            fine.Invoke(Nothing, {argomenti(0), Handle, False, pe})
        End Sub

        ' named by part 028 (solar)
        Public Property WatermarkImageAlignment As System.Drawing.ContentAlignment
    End Class
End Namespace
