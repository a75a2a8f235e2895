Imports PDC.Archivio

Public Class frmFoto_Aggiungi
    ''' <summary>
    ''' Set this before showing the form, because Load hands it to the picture control.
    ''' </summary>
    Public foto As clDocumentazioneFotograficaFoto
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmFoto_Aggiungi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CtrFoto_Foto1.foto = foto
        Me.CtrFoto_Foto1.New_Load()
        Me.CtrFoto_Foto1.Navigazione = False
    End Sub

    Private Sub frmFoto_Aggiungi_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview lets Escape close the form while a child control has focus.
        If e.KeyCode = Keys.Escape Then

            Me.Close()

        End If
    End Sub
End Class
