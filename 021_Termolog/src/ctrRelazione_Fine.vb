' Written from the report wizard's calls (ctrRelazione_Wizard adds it, docked, as its last page):
' a plain closing page.
Public Class ctrRelazione_Fine
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Fill, .TextAlign = System.Drawing.ContentAlignment.MiddleCenter, .Text = "Fine"})
    End Sub
End Class
