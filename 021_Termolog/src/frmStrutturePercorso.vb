''' <summary>
''' Asks for the folder path (parts joined by "\") under which ctrSELEZIONE_Strutture groups the selected
''' structures ("Raggruppa"). Percorso comes in as the current path of the selection and goes back as typed.
''' </summary>
Public Class frmStrutturePercorso
    Inherits System.Windows.Forms.Form

    Private WithEvents txtPercorso As New TextBox With {.Left = 12, .Top = 30, .Width = 360, .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top}
    Private WithEvents btnOK As New Button With {.Text = "OK", .Left = 216, .Top = 64, .DialogResult = DialogResult.OK}
    Private WithEvents btnAnnulla As New Button With {.Text = "Annulla", .Left = 297, .Top = 64, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Raggruppa strutture"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(384, 100)
        Controls.Add(New Label With {.Text = "Percorso (cartelle separate da \):", .Left = 12, .Top = 10, .AutoSize = True})
        Controls.Add(txtPercorso)
        Controls.Add(btnOK)
        Controls.Add(btnAnnulla)
        AcceptButton = btnOK
        CancelButton = btnAnnulla
    End Sub

    ''' <summary>The path, without leading or trailing "\".</summary>
    Public Property Percorso As String
        Get
            Return txtPercorso.Text.Trim().Trim("\"c)
        End Get
        Set(value As String)
            txtPercorso.Text = If(value, "")
        End Set
    End Property
End Class
