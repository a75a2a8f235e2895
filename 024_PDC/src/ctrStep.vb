''' <summary>
''' A step marker for a horizontal row of steps: it paints a 32-pixel circle showing nStep over a
''' connector line, filled green when selezionato is set and white with an outline otherwise, and
''' keeps the two caption labels centered. Setting Titolo or SottoTitolo, or resizing the control,
''' calls sistema to re-center the labels.
''' </summary>
Public Class ctrStep
    Public Property nStep As Integer = 1
    Public Property selezionato As Boolean
    Public Property primo As Boolean
    Public Property ultimo As Boolean

    Dim f As New Font("Segoe UI", 14, FontStyle.Bold, GraphicsUnit.Pixel)
    Dim ff As New StringFormat

    Property Titolo As String
        Get
            Return lblStep.Text
        End Get
        Set(value As String)
            lblStep.Text = value
            sistema()
        End Set
    End Property
    Property SottoTitolo As String
        Get
            Return lblSottoStep.Text
        End Get
        Set(value As String)
            lblSottoStep.Text = value
            sistema()
        End Set
    End Property
    Private Sub ctrStep_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        On Error Resume Next
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' Left edge of the centered circle; for Width 100, x = 34, so the circle spans 34 to 66.
        Dim x As Integer = (Me.Width - 32) / 2
        ' Vertical center of the circle, which runs from y 1 to 33.
        Dim y As Integer = 17
        Dim ytext As Integer = (Me.Height - 32) / 2
        Dim r As New Rectangle(x, 1, 32, 32)
        Dim pn As New Pen(Color.FromArgb(185, 200, 208))

        ff.LineAlignment = StringAlignment.Center
        ff.Alignment = StringAlignment.Center
        ' The first true case wins, so a step marked both primo and ultimo gets only the
        ' right-hand segment.
        Select Case True
            Case primo
                ' Width - x equals the circle's right edge (100 - 34 = 66), so the line runs only
                ' rightward from the circle.
                e.Graphics.DrawLine(pn, Me.Width - x, y, Me.Width, y)
            Case ultimo
                e.Graphics.DrawLine(pn, 0, y, x + 1, y)
            Case Else
                e.Graphics.DrawLine(pn, 0, y, Me.Width, y)
        End Select
        If selezionato = True Then
            Dim p As New SolidBrush(Color.FromArgb(90, 173, 99))
            e.Graphics.FillEllipse(p, r)
            e.Graphics.DrawString(nStep.ToString, f, Brushes.White, r, ff)
            p.Dispose()

        Else
            Dim p As New SolidBrush(Color.FromArgb(31, 41, 46))
            e.Graphics.FillEllipse(Brushes.White, r)
            e.Graphics.DrawEllipse(pn, r)
            e.Graphics.DrawString(nStep.ToString, f, p, r, ff)
            p.Dispose()
        End If
        pn.Dispose()
    End Sub
    Sub sistema()

        ' The Double result is rounded when stored into the Integer Left.
        lblStep.Left = (Me.Width - lblStep.Width) / 2
        lblSottoStep.Left = (Me.Width - lblSottoStep.Width) / 2
    End Sub

    Private Sub ctrStep_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        sistema()
    End Sub
End Class
