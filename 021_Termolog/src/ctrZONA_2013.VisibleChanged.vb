' Each time this control becomes visible, MostraNascondi_ExpandablePanel runs again, so its
' expandable panels are re-evaluated on every showing.
Partial Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

    Public WithEvents txtVNetto_Locale As RensaTra.Controlli.LogicalHighlighted
    Public WithEvents _Label1_7 As System.Windows.Forms.Label
    Public WithEvents txtHMediaNetta_Locale As RensaTra.Controlli.LogicalHighlighted

    Private Sub ctrZONA_2013_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        ' Any error raised during the panel update is ignored, so showing the control never throws
        ' from this handler.
        On Error Resume Next


        ' VisibleChanged also fires when the control is hidden, and this check skips that case.
        If Me.Visible = True Then
            MostraNascondi_ExpandablePanel()
        End If

    End Sub



    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents lblEffScambiatore As System.Windows.Forms.Label

End Class
