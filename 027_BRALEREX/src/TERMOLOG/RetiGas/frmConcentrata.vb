Namespace TERMOLOG.RetiGas
''' <summary> Dati di un pezzo speciale (curva, T, croce, valvola, giunto, presa, riduttore) </summary>
Public Class frmConcentrata
    Inherits RensaTra.LogicalForm
    Public _elemento As tElemento
    Friend txtNome, txtK As TextBox

    Public Sub New(ByVal elemento As tElemento)
        _elemento = elemento
        Text = "Pezzo speciale"
        txtNome = AggiungiCampo(Of TextBox)(Me, "Nome", elemento.Nome)
        txtK = AggiungiCampo(Of TextBox)(Me, "Coefficiente k", Format(elemento.k, "0.00"))
        Dim btnK As Button = AggiungiCampo(Of Button)(Me, "Perdite concentrate", "Imposta...")
        AddHandler btnK.Click, AddressOf btnK_Click
        AggiungiOkAnnulla(Me, AddressOf OK_Button_Click)
    End Sub

    Private Sub btnK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If New frmPerditeConcentrate(_elemento.concentrate).ShowDialog = DialogResult.OK Then txtK.Text = Format(_elemento.concentrate.k, "0.00")
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        _elemento.Nome = txtNome.Text
        _elemento.k = txtK.Text
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
