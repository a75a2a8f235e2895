Namespace TERMOLOG.RetiGas
''' <summary> Dettaglio di una perdita concentrata: curva/gomito o restringimento di sezione </summary>
Public Class frmDettagioConcentrata
    Inherits RensaTra.LogicalForm
    Public Enum E_Tipo
        e_curva
        e_riduzione
    End Enum
    Public Concentrata As cl_concentrata
    Friend cmbTipo As ComboBox
    Friend chkLiscia, chkFilettata As CheckBox
    Friend txtD1r, txtD2 As TextBox

    Public Sub New(ByVal tipo As E_Tipo, ByVal conc As cl_concentrata)
        Concentrata = conc
        Text = "Perdita concentrata"
        If tipo = E_Tipo.e_curva Then
            cmbTipo = AggiungiCampo(Of ComboBox)(Me, "Tipo", "")
            cmbTipo.DropDownStyle = ComboBoxStyle.DropDownList
            cmbTipo.Items.AddRange({cl_concentrata.E_Tipo.gomito, cl_concentrata.E_Tipo.curva45, cl_concentrata.E_Tipo.curva60, cl_concentrata.E_Tipo.curva90})
            cmbTipo.SelectedItem = If(conc.tipo <= cl_concentrata.E_Tipo.curva90, conc.tipo, cl_concentrata.E_Tipo.gomito)
            chkLiscia = AggiungiCampo(Of CheckBox)(Me, "Liscia", "")
            chkLiscia.Checked = conc.liscia
            chkFilettata = AggiungiCampo(Of CheckBox)(Me, "Filettata", "")
            chkFilettata.Checked = conc.filettata
        End If
        txtD1r = AggiungiCampo(Of TextBox)(Me, If(tipo = E_Tipo.e_curva, "Raggio di curvatura [mm]", "Diametro a monte [mm]"), conc.D1r)
        txtD2 = AggiungiCampo(Of TextBox)(Me, If(tipo = E_Tipo.e_curva, "Diametro [mm]", "Diametro a valle [mm]"), conc.D2)
        AggiungiOkAnnulla(Me, AddressOf OK_Button_Click)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        If cmbTipo Is Nothing Then
            Concentrata.tipo = cl_concentrata.E_Tipo.restringimento
        Else
            Concentrata.tipo = cmbTipo.SelectedItem
            Concentrata.liscia = chkLiscia.Checked
            Concentrata.filettata = chkFilettata.Checked
        End If
        Concentrata.D1r = txtD1r.Text
        Concentrata.D2 = txtD2.Text
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
