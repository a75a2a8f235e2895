Imports TERMOLOG.Archivi

''' <summary>
''' Archive editor of one cogenerator: 008's ctrCogeneratore on the unit kept as XML in the archive generator
''' (Caldaie.cogeneratore). OK registers the control and writes the generator; idGen is then its archive id.
''' </summary>
Public Class frmArchivio_Coge
    Inherits Form

    Public idGen As Integer
    Private ReadOnly ctr As New ctrCogeneratore With {.Dock = DockStyle.Fill}
    Private ReadOnly coge As clSingoloCogeneratore
    Private ReadOnly gen As New Elementi.Generatore

    Public Sub New(folderTemp As String, id As Integer)
        idGen = id
        coge = New clSingoloCogeneratore(folderTemp, "", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        If id > 0 Then
            gen.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_db, id)
            If gen.Cogeneratore <> "" Then coge.FromXMLNew(gen.Cogeneratore)
        End If
        Text = "Cogeneratore"
        Size = New Size(900, 600)
        StartPosition = FormStartPosition.CenterParent
        Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
        AddHandler ok.Click, AddressOf OK_Click
        Controls.Add(ctr)
        Controls.Add(ok)
        ctr.Init(ClGlobal.edificio, folderTemp, ClGlobal.prog, coge)
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs)
        If Not ctr.Registra() Then Exit Sub
        If gen.Nome = "" Then gen.Nome = "Cogeneratore"
        gen.Cogeneratore = coge.GetXMLNew
        gen.Visibile = True
        idGen = gen.WriteOnDB(TERMOLOG.Strumenti.Programma.Nome_db, idGen)
        If idGen > 0 Then DialogResult = DialogResult.OK
    End Sub
End Class
