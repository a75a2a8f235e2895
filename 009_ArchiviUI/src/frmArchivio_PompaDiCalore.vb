Imports TERMOLOG.Archivi

''' <summary>
''' Archive editor of one heat pump: 008's ctrPompaDiCalore on the heat pump kept as XML in the archive generator
''' (Caldaie.pompacalore). OK registers the control and writes the generator; idGen is then its archive id.
''' </summary>
Public Class frmArchivio_PompaDiCalore
    Inherits Form

    Public idGen As Integer
    Private ReadOnly ctr As New ctrPompaDiCalore With {.Dock = DockStyle.Fill}
    Private ReadOnly pdc As clPompaDiCalore
    Private ReadOnly gen As New Elementi.Generatore

    Public Sub New(folderTemp As String, id As Integer, servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, esterna As Boolean, Optional fonte As clPompaDiCalore.E_FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaEsterna)
        idGen = id
        pdc = New clPompaDiCalore(folderTemp, "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, servizio)
        If id > 0 Then
            gen.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_db, id)
            If gen.PompaCalore <> "" Then pdc.FromXMLNew(gen.PompaCalore)
        Else
            pdc.FonteEnergia = fonte
            pdc.Ubicazione = If(esterna, clGeneratoreBase_XML.E_UBICAZIONE_GENERATORE.ESTERNO, clGeneratoreBase_XML.E_UBICAZIONE_GENERATORE.INTERNO)
        End If
        Text = "Pompa di calore"
        Size = New Size(1000, 700)
        StartPosition = FormStartPosition.CenterParent
        Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
        AddHandler ok.Click, AddressOf OK_Click
        Controls.Add(ctr)
        Controls.Add(ok)
        ctr.Init(pdc)
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs)
        Dim errori As String = ""
        If Not ctr.Registra(errori) Then
            If errori <> "" Then MsgBox(errori, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        gen.Marca = pdc.Marca
        gen.Nome = pdc.Modello
        gen.Descrizione = pdc.Descrizione
        gen.PompaCalore = pdc.GetXMLNew
        gen.Visibile = True
        idGen = gen.WriteOnDB(TERMOLOG.Strumenti.Programma.Nome_db, idGen)
        If idGen > 0 Then DialogResult = DialogResult.OK
    End Sub
End Class
