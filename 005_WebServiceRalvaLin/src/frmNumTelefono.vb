''' <summary>Chiede il numero di telefono per essere richiamati; l'ultimo numero dato resta in My.Settings (GetTelefono).</summary>
Public Class frmNumTelefono
    Inherits Form

    Private ReadOnly lblTesto As New Label With {.Location = New Point(12, 12), .Size = New Size(300, 34)}
    Private ReadOnly txtTelefono As New TextBox With {.Name = "txtTelefono", .Location = New Point(15, 50), .Width = 295, .Text = GetTelefono()}
    Public NumeroTelefono As String = ""

    Public WriteOnly Property Commerciale As Boolean
        Set(ByVal value As Boolean)
            lblTesto.Text = "Lascia il tuo numero: ti richiamerà " & If(value, "un commerciale.", "un tecnico dell'assistenza.")
        End Set
    End Property

    Public Shared Function GetTelefono() As String
        Return My.Settings.Telefono
    End Function

    Public Sub New()
        Text = "Richiamami"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(325, 115)
        Dim ok As New Button With {.Text = "OK", .Location = New Point(155, 80)}
        Dim annulla As New Button With {.Text = "Annulla", .Location = New Point(235, 80), .DialogResult = DialogResult.Cancel}
        AddHandler ok.Click, Sub()
                                 If txtTelefono.Text.Trim = "" Then txtTelefono.Focus() : Exit Sub
                                 NumeroTelefono = txtTelefono.Text.Trim
                                 My.Settings.Telefono = NumeroTelefono
                                 My.Settings.Save()
                                 DialogResult = DialogResult.OK
                             End Sub
        Controls.AddRange({lblTesto, txtTelefono, ok, annulla})
        AcceptButton = ok
        CancelButton = annulla
    End Sub
End Class
