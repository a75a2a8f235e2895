' Dialog for editing a meter (tContatore). On load it fills the gas combo from the gas archive and
' copies speed limit, delivery pressure and name into text boxes. On OK it writes them back and
' builds a c_gas from the archive row chosen in the combo. Combo items are added in row order, so
' the selected index addresses the matching row of argas.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Namespace TERMOLOG.RetiGas
Public Class frmContatore
    Inherits RensaTra.LogicalForm
    Public _contatore As tElemento
    ''' <summary>
    ''' Gas archive table; the combo's selected index is used directly as a row index here.
    ''' </summary>
    Dim argas As DataTable

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Under On Error Resume Next, a text that fails to convert skips only that assignment,
        ' leaving the property unchanged.
        CType(_contatore, tContatore).pressioneErogazione = txtPressione.Text
        ' P2 is kept equal to the delivery pressure just entered.
        CType(_contatore, tContatore).P2 = CType(_contatore, tContatore).pressioneErogazione
        CType(_contatore, tContatore).vlim = txtVmax.Text
        CType(_contatore, tContatore).Nome = txtNome.Text

        If cmbGas.SelectedIndex >= 0 Then
            Dim rowgas As DataRow = argas.Rows(cmbGas.SelectedIndex)

            Dim ngas1 As New c_gas
            With ngas1
                ' Archive viscosity is scaled by 1e-6, so a stored 15 becomes 0.000015.
                .nu = rowgas("Viscosita") * 0.000001
                .Hi = rowgas("PotCalorificoInf")
                .Hs = rowgas("PotCalorificoSup")
                .ro = rowgas("Massa")
                .famiglia = rowgas("Famiglia")
                .nome = rowgas("Nome")
            End With
            CType(_contatore, tContatore).gas = ngas1
            DefaultGas = ngas1.Clone
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Sub New(ByVal contatore As tContatore)
        InitializeComponent()
        Me._contatore = contatore
    End Sub

    Private Sub frmUtilizzatore_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        On Error Resume Next


        argas = Archivi.ArchivioGenerale.DAGas.GetAllGas(Programma.Nome_db)
        cmbGas.Items.Clear()

        For Each row As DataRow In argas.Rows
            cmbGas.Items.Add(row("Nome"))
        Next

        ' Selects the current gas by matching its name to a combo item.
        cmbGas.Text = CType(_contatore, tContatore).gas.nome


        ' A zero speed limit is replaced by 5 on the meter itself, not just in the box.
        If CType(_contatore, tContatore).vlim = 0 Then
            CType(_contatore, tContatore).vlim = 5
        End If
        txtVmax.Text = CType(_contatore, tContatore).vlim
        txtPressione.Text = CType(_contatore, tContatore).pressioneErogazione
        txtNome.Text = CType(_contatore, tContatore).Nome
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        Using freg As New RensaTra.SearchAndEdit.FormSearchAndEdit("Archivio Gas", New Archivi.UcRicercaGas, New Archivi.UcEditGas)

            freg.ShowDialog()
            ' Reloading after the editor closes shows added or removed gases; the selection resets
            ' to the first entry.
            aggiornaGas()

        End Using
    End Sub

    Private Sub aggiornaGas()
        On Error Resume Next
        argas = Archivi.ArchivioGenerale.DAGas.GetAllGas(Programma.Nome_db)
        cmbGas.Items.Clear()

        For Each row As DataRow In argas.Rows
            cmbGas.Items.Add(row("Nome"))
        Next
        cmbGas.SelectedIndex = 0
    End Sub

    Private Sub rb7129_CheckedChanged(sender As Object, e As EventArgs) Handles rb7129.CheckedChanged
        If rb7129.Checked = True Then
            chkregpres.Enabled = True
        Else
            chkregpres.Enabled = False
        End If
    End Sub

    Private Sub frmContatore_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Codes 46 and 44 are period and comma; either becomes the program's decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub
End Class

End Namespace
