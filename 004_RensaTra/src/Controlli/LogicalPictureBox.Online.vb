Namespace Controlli
''' <summary>
''' The "search online" button of the picture's bar: it raises SearchOnline, for the panel to look for a picture on the web.
''' </summary>
Partial Public Class LogicalPictureBox

    Public Event SearchOnline As EventHandler

    Private Sub AggiungiRicercaOnline() Handles Me.HandleCreated
        If ToolStrip.Items.ContainsKey("btnImmagine_Online") Then Exit Sub
        Dim b As New ToolStripButton("Cerca online") With {.Name = "btnImmagine_Online", .ToolTipText = "Cerca un'immagine su internet"}
        AddHandler b.Click, Sub() RaiseEvent SearchOnline(Me, EventArgs.Empty)
        ToolStrip.Items.Add(b)
    End Sub

End Class
End Namespace
