' Stand-in for LibraryEvidenzia.ctrSpotLight: a layer over the owner's client area that dims it (Opacity, 0-100)
' below the caption band, but for the spot areas; Chiudi takes it away.
Namespace LibraryEvidenzia
    Public Class ctrSpotLight
        Inherits System.Windows.Forms.Control

        Private ReadOnly _owner As System.Windows.Forms.Control
        Private _spots As New SpotLights

        Public Property Opacity As Integer = 50
        Public Property BorderWidth As Single
        Public Property CaptionHeight As Integer

        Public Sub New(owner As System.Windows.Forms.Control)
            _owner = owner
            SetStyle(System.Windows.Forms.ControlStyles.SupportsTransparentBackColor, True)
            BackColor = System.Drawing.Color.Transparent
        End Sub

        Public Sub New_Load(spots As SpotLights)
            _spots = spots
            Dock = System.Windows.Forms.DockStyle.Fill
            If Parent Is Nothing Then _owner.Controls.Add(Me)
            BringToFront()
            Visible = True
            Invalidate()
        End Sub

        Public Sub Chiudi()
            Visible = False
            If Parent IsNot Nothing Then Parent.Controls.Remove(Me)
            RaiseEvent Closed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            Using r As New System.Drawing.Region(New System.Drawing.Rectangle(0, CaptionHeight, Width, Height))
                For Each s In _spots
                    r.Exclude(s.Area(Me))
                Next
                Using b As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(Opacity * 255 \ 100, System.Drawing.Color.Black))
                    e.Graphics.FillRegion(b, r)
                End Using
                For Each s In _spots
                    If String.IsNullOrEmpty(s.Titolo) Then Continue For
                    Dim p = s.LocationTitolo
                    Dim f = If(s.FontTitolo, Font)
                    System.Windows.Forms.TextRenderer.DrawText(e.Graphics, s.Titolo, f, p, System.Drawing.Color.White)
                    If Not String.IsNullOrEmpty(s.Descrizione) Then
                        Dim h = System.Windows.Forms.TextRenderer.MeasureText(s.Titolo, f).Height
                        System.Windows.Forms.TextRenderer.DrawText(e.Graphics, s.Descrizione, If(s.FontDescrizione, Font), New System.Drawing.Point(p.X, p.Y + h), System.Drawing.Color.White)
                    End If
                Next
            End Using
        End Sub

        ' Raised when Chiudi takes the layer away.
        Public Event Closed As EventHandler

        ' The spot areas given one by one, shown by New_Load().
        Public Sub Add(spot As SpotLight)
            _spots.Add(spot)
        End Sub

        Public Sub New_Load()
            New_Load(_spots)
        End Sub
    End Class
End Namespace
