Imports TERMOLOG.Archivi

''' <summary>
''' Archive editor of one solar collector (the plant wizard's solar page opens it; 028's full form of the same
''' name sits in a higher part): its fields in a property grid, written to the archive by OK. idStruttura is then its id.
''' </summary>
Public Class frmArchivioPannelloSolare
    Inherits Form

    Private p_Id As Integer
    Private ReadOnly istanza As New Elementi.clPannelloSolare
    Private ReadOnly griglia As New PropertyGrid With {.Dock = DockStyle.Fill}

    Public Sub New(ByVal _id As Long)
        p_Id = CInt(_id)
        If p_Id > 0 Then istanza.readFromDB(p_Id, Nothing)
        Text = "Archivio collettori solari"
        Size = New Size(500, 600)
        StartPosition = FormStartPosition.CenterParent
        Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
        AddHandler ok.Click, Sub()
                                 istanza.Visibile = True
                                 If istanza.GUID = "" Then istanza.GUID = System.Guid.NewGuid.ToString
                                 p_Id = istanza.writeOnDB(Nothing, False, False)
                                 If p_Id > 0 Then DialogResult = DialogResult.OK
                             End Sub
        griglia.SelectedObject = istanza
        Controls.Add(griglia)
        Controls.Add(ok)
    End Sub

    Public Function idStruttura() As Integer
        Return p_Id
    End Function
End Class
