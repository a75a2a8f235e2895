Namespace TERMOLOG.Solare
    ''' <summary>
    ''' Edits one storage battery record of the archive (the part names the dialog but ships no file for it; written from
    ''' its callers and from frmArchivioPannelloFotovoltaico, its twin for panels). An id of 0 opens an empty record;
    ''' OK saves it and idStruttura gives its id.
    ''' </summary>
    Public Class frmArchivio_Batteria
        Inherits Form

        Dim istanza As TERMOLOG.Archivi.Elementi.clBatteriaAccumulo
        Dim p_Id As Long

        Friend WithEvents txtMArca As New TextBox
        Friend WithEvents txtModello As New TextBox
        Friend WithEvents txtCapacita As New TextBox
        Friend WithEvents txtPotenza As New TextBox
        Friend WithEvents txtEfficienza As New TextBox
        Friend WithEvents txtCicli As New TextBox
        Friend WithEvents txtCosto As New TextBox
        Friend WithEvents txtNote As New TextBox
        Friend WithEvents OK_Button As New Button
        Friend WithEvents Cancel_Button As New Button

        Public Sub New()
            Me.New(0)
        End Sub

        Public Sub New(ByVal _id As Long)
            Text = "Archivio batterie di accumulo"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(360, 300)
            Dim righe As New List(Of KeyValuePair(Of String, TextBox)) From {
                New KeyValuePair(Of String, TextBox)("Marca", txtMArca), New KeyValuePair(Of String, TextBox)("Modello", txtModello),
                New KeyValuePair(Of String, TextBox)("Capacità [kWh]", txtCapacita), New KeyValuePair(Of String, TextBox)("Potenza [kW]", txtPotenza),
                New KeyValuePair(Of String, TextBox)("Efficienza [%]", txtEfficienza), New KeyValuePair(Of String, TextBox)("Cicli", txtCicli),
                New KeyValuePair(Of String, TextBox)("Costo [€]", txtCosto), New KeyValuePair(Of String, TextBox)("Note", txtNote)}
            For i As Integer = 0 To righe.Count - 1
                Controls.Add(New Label With {.Text = righe(i).Key, .Bounds = New Rectangle(10, 12 + i * 30, 120, 20)})
                righe(i).Value.Bounds = New Rectangle(135, 10 + i * 30, 210, 21)
                Controls.Add(righe(i).Value)
            Next
            OK_Button.SetBounds(189, 262, 75, 25) : OK_Button.Text = "OK"
            Cancel_Button.SetBounds(270, 262, 75, 25) : Cancel_Button.Text = "Annulla" : Cancel_Button.DialogResult = DialogResult.Cancel
            Controls.AddRange(New Control() {OK_Button, Cancel_Button})
            AcceptButton = OK_Button
            CancelButton = Cancel_Button

            p_Id = _id
            Mostra()
        End Sub

        Public Function idStruttura() As Integer
            Return CInt(p_Id)
        End Function

        Private Sub Mostra()
            If p_Id <= 0 Then Exit Sub
            istanza = New TERMOLOG.Archivi.Elementi.clBatteriaAccumulo
            istanza.readFromDB(CInt(p_Id))
            txtMArca.Text = istanza.Marca
            txtModello.Text = istanza.Modello
            txtCapacita.Text = istanza.Capacita.ToString
            txtPotenza.Text = istanza.Potenza.ToString
            txtEfficienza.Text = istanza.Efficienza.ToString
            txtCicli.Text = istanza.Cicli.ToString
            txtCosto.Text = istanza.Costo.ToString
            txtNote.Text = istanza.Note
        End Sub

        Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
            If txtMArca.Text.Trim = "" Then
                MsgBox("Inserire la marca", MsgBoxStyle.Information)
                txtMArca.Focus()
                Exit Sub
            End If
            If istanza Is Nothing Then istanza = New TERMOLOG.Archivi.Elementi.clBatteriaAccumulo
            istanza.Marca = txtMArca.Text
            istanza.Modello = txtModello.Text
            istanza.Capacita = CSng(Val(txtCapacita.Text))
            istanza.Potenza = CSng(Val(txtPotenza.Text))
            istanza.Efficienza = CSng(Val(txtEfficienza.Text))
            istanza.Cicli = CSng(Val(txtCicli.Text))
            istanza.Costo = CSng(Val(txtCosto.Text))
            istanza.Note = txtNote.Text
            istanza.Programma = "TERMOLOG_EPIX_5"
            istanza.Visibile = True
            If istanza.GUID = "" Then istanza.GUID = System.Guid.NewGuid.ToString
            p_Id = istanza.writeOnDB(Nothing, False, False)
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
