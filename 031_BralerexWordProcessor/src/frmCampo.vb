''' <summary>
''' Asks for the name and text of a field. TextBox1 holds the name, TextBox2 the text (lines
''' separated by CR LF); Button1 (Elimina) closes with Abort and shows only for an existing field.
''' </summary>
Public Class frmCampo
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(70, 12), .Width = 290}
    Friend WithEvents TextBox2 As New TextBox With {.Location = New Point(70, 40), .Size = New Size(290, 100), .Multiline = True, .AcceptsReturn = True}
    Friend WithEvents Button1 As New Button With {.Text = "Elimina", .DialogResult = DialogResult.Abort, .Location = New Point(12, 150)}
    Friend WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(200, 150)}
    Friend WithEvents btnAnnulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel, .Location = New Point(285, 150)}

    Public Sub New()
        Text = "Campo"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(372, 185)
        Controls.AddRange(New Control() {New Label With {.Text = "Nome", .Location = New Point(12, 14), .Width = 55}, TextBox1,
                                         New Label With {.Text = "Testo", .Location = New Point(12, 42), .Width = 55}, TextBox2, Button1, btnOK, btnAnnulla})
        CancelButton = btnAnnulla
    End Sub

    Public ReadOnly Property NomeCampo As String
        Get
            Return TextBox1.Text
        End Get
    End Property

    ''' <summary>The text with lines separated by LF alone, as a field keeps it.</summary>
    Public ReadOnly Property TestoCampo As String
        Get
            Return Replace(TextBox2.Text, vbCrLf, vbLf)
        End Get
    End Property

    Private Sub frmCampo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Button1.Visible = TextBox1.Text <> ""
    End Sub
End Class
