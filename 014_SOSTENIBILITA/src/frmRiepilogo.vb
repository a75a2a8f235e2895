''' <summary>
''' Riepilogo dei risultati del progetto: ogni valore numerico dei risultati prima (RisultatiAnte) e dopo gli
''' interventi (RisultatiPost), affiancati.
''' </summary>
Public Class frmRiepilogo
    Inherits System.Windows.Forms.Form

    Private ReadOnly grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}

    Public Sub New()
        Text = "Riepilogo"
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(600, 600)
        Controls.Add(grid)
        grid.Columns.Add("voce", "Voce")
        grid.Columns.Add("ante", "Prima")
        grid.Columns.Add("post", "Dopo")
        If frmMain.ilProgetto Is Nothing Then Exit Sub
        Dim ante As ProgettoSostenibilita.clSostenibilita_Risultati = frmMain.ilProgetto.RisultatiAnte
        Dim post As ProgettoSostenibilita.clSostenibilita_Risultati = frmMain.ilProgetto.RisultatiPost
        If ante Is Nothing OrElse post Is Nothing Then Exit Sub
        For Each f In GetType(ProgettoSostenibilita.clSostenibilita_Risultati).GetFields()
            If f.FieldType Is GetType(Single) Then
                grid.Rows.Add(f.Name, CSng(f.GetValue(ante)).ToString("N2"), CSng(f.GetValue(post)).ToString("N2"))
            ElseIf f.FieldType Is GetType(Single()) Then
                Dim a As Single() = f.GetValue(ante), p As Single() = f.GetValue(post)
                If a IsNot Nothing AndAlso p IsNot Nothing Then grid.Rows.Add(f.Name & " (anno)", a.Sum.ToString("N2"), p.Sum.ToString("N2"))
            End If
        Next
    End Sub
End Class
