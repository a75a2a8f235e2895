Namespace TERMOLOG.RetiGas
''' <summary> Dati di un apparecchio utilizzatore (caldaia, cucina, scaldabagno, stufa) </summary>
Public Class frmUtilizzatore
    Inherits RensaTra.LogicalForm
    Public _utilizzatore As tCaldaia
    Friend txtNome, txtPotenza, txtPortata, txtMinPres, txtdPMax As TextBox
    Friend chkAutoPortata As CheckBox

    Public Sub New(ByVal utilizzatore As tCaldaia)
        _utilizzatore = utilizzatore
        Text = "Apparecchio utilizzatore"
        txtNome = AggiungiCampo(Of TextBox)(Me, "Nome", utilizzatore.Nome)
        txtPotenza = AggiungiCampo(Of TextBox)(Me, "Potenza [kW]", utilizzatore.potenza_utilizzatore)
        chkAutoPortata = AggiungiCampo(Of CheckBox)(Me, "Portata dalla potenza", "")
        chkAutoPortata.Checked = utilizzatore.autoPortata
        txtPortata = AggiungiCampo(Of TextBox)(Me, "Portata [m³/h]", Format(utilizzatore.portata_utilizzatore, "0.000"))
        txtMinPres = AggiungiCampo(Of TextBox)(Me, "Pressione minima [mbar]", utilizzatore.minPres)
        txtdPMax = AggiungiCampo(Of TextBox)(Me, "Perdita massima [mbar]", utilizzatore.dPMax)
        AggiungiOkAnnulla(Me, AddressOf OK_Button_Click)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        _utilizzatore.Nome = txtNome.Text
        _utilizzatore.potenza_utilizzatore = txtPotenza.Text
        _utilizzatore.autoPortata = chkAutoPortata.Checked
        If Not chkAutoPortata.Checked Then _utilizzatore.portata_utilizzatore = txtPortata.Text
        _utilizzatore.minPres = txtMinPres.Text
        _utilizzatore.dPMax = txtdPMax.Text
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
