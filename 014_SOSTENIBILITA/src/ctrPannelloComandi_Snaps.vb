''' <summary>
''' Pannello degli snap del disegno: accende e spegne gli snap dell'edificio del disegno (ig1).
''' </summary>
Public Class ctrPannelloComandi_Snaps
    Inherits System.Windows.Forms.UserControl

    Public ig1 As TERMOLOG.IG.IG

    Private WithEvents chkGriglia As New CheckBox With {.Text = "Griglia", .AutoSize = True}
    Private WithEvents chkOggetti As New CheckBox With {.Text = "Oggetti", .AutoSize = True}
    Private WithEvents chkOrto As New CheckBox With {.Text = "Orto", .AutoSize = True}
    Private WithEvents chkGuide As New CheckBox With {.Text = "Guide", .AutoSize = True}
    Private WithEvents chkMagnete As New CheckBox With {.Text = "Magnete", .AutoSize = True}
    Private pCaricamento As Boolean

    Public Sub New()
        Dim flp As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Location = New Point(0, 0)}
        flp.Controls.AddRange(New Control() {chkGriglia, chkOggetti, chkOrto, chkGuide, chkMagnete})
        Me.Controls.Add(flp)
        Me.BackColor = Color.White
        Me.Size = flp.PreferredSize
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        pCaricamento = True
        With ig1.pEdificio
            chkGriglia.Checked = .SnapGriglia
            chkOggetti.Checked = .SnapOGGETTI
            chkOrto.Checked = .SnapORTHO
            chkGuide.Checked = .SnapGUIDE
            chkMagnete.Checked = .SnapMagnete
        End With
        pCaricamento = False
    End Sub

    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs) Handles chkGriglia.CheckedChanged, chkOggetti.CheckedChanged, chkOrto.CheckedChanged, chkGuide.CheckedChanged, chkMagnete.CheckedChanged
        On Error Resume Next
        If pCaricamento Then Exit Sub
        With ig1.pEdificio
            .SnapGriglia = chkGriglia.Checked
            .GridON = chkGriglia.Checked
            .SnapOGGETTI = chkOggetti.Checked
            .SnapORTHO = chkOrto.Checked
            .SnapGUIDE = chkGuide.Checked
            .SnapMagnete = chkMagnete.Checked
        End With
        ig1.Refresh()
    End Sub
End Class
