' Written from the report wizard's calls (ctrRelazione_Wizard adds it, docked, as the page between
' the selection and the structures): a plain page that says what comes next.
Public Class ctrRelazione_Intermezzo1
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Fill, .TextAlign = System.Drawing.ContentAlignment.MiddleCenter, .Text = "Strutture disperdenti"})
    End Sub
End Class
