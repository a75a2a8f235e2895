' A dialog that edits a pipe-run object handed to its constructor. Load copies the object's fields
' into the controls, fills the material-family combos and then the two diameter combos from
' DiametriAmmessi. OK writes the controls back into the same object. Ticking a material or picking
' a family writes straight into the object and rebuilds the diameter lists. The inizializzato flag
' keeps those handlers idle until Load has read the stored values, and the archive buttons reload
' every combo after their windows close.
Imports TERMOLOG.RetiGas.tElemento
Imports TERMOLOG.Archivi
Imports RensaTra.SearchAndEdit
Imports TERMOLOG
Imports TERMOLOG.Strumenti
Imports TERMOLOG.RetiGas

Namespace TERMOLOG.RetiGas
Public Class frmVerso
    ''' <summary>
    ''' The edited object, held by reference (it is compared with Is Nothing), so the caller sees
    ''' every change made here, including those made by the change handlers before OK or Cancel.
    ''' </summary>
    Public _verso As tVerso
    ''' <summary>
    ''' Stays False while Load sets the checkboxes, so those CheckedChanged events return early. It
    ''' turns True just before riempiCombo, so the family-combo events raised there do run.
    ''' </summary>
    Dim inizializzato As Boolean = False
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The numeric texts and both diameter choices are checked before any field of _verso is
        ' written; the dialog closes with OK only after all of them are saved.
        If chkAcciaio.Checked = False And chkPVC.Checked = False And chkRame.Checked = False Then
            MsgBox("Seleziona almeno un materiale")
            Exit Sub
        End If
        ' A negative SelectedIndex happens when DiametriAmmessi returned nothing and
        ' riempicombodia left both diameter combos empty.
        If Not IsNumeric(txtLunghezza.Text) OrElse Not IsNumeric(txtK.Text) OrElse Not IsNumeric(txtdZ.Text) _
            OrElse cmbDiamMax.SelectedIndex < 0 OrElse cmbDiamMin.SelectedIndex < 0 Then
            MsgBox("Inserisci valori numerici validi e seleziona i diametri")
            Exit Sub
        End If
        _verso.Lunghezza = CDbl(txtLunghezza.Text)
        _verso.k = CDbl(txtK.Text)
        _verso.Nome = txtNome.Text
        _verso.acciaio = chkAcciaio.Checked
        _verso.rame = chkRame.Checked
        _verso.polietilene = chkPVC.Checked
        _verso.dZ = CDbl(txtdZ.Text)
        _verso.famAcciaio = cmbFamAcciaio.SelectedItem
        _verso.famPolietilene = cmbFamPolietilene.SelectedItem
        _verso.famRame = cmbFamRame.SelectedItem
        ' The list is rebuilt from the same material and family fields that riempicombodia used,
        ' so the combo indices line up with list positions. For a list of three diameters with the
        ' default selection, max index 2 gives the third entry and min index 0 gives the first.
        _verso.diametriPossibili = DiametriAmmessi(_verso)
        _verso.d_max = _verso.diametriPossibili(cmbDiamMax.SelectedIndex)
        _verso.d_min = _verso.diametriPossibili(cmbDiamMin.SelectedIndex)
        _verso.tipoPosa = txtTipoPosa.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fields already written into _verso by the change handlers are not undone here.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmTubo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtLunghezza.Text = _verso.Lunghezza
        txtK.Text = _verso.k
        chkAcciaio.Checked = _verso.acciaio
        chkRame.Checked = _verso.rame
        chkPVC.Checked = _verso.polietilene
        ' Kept in locals because riempiCombo selects index 0 in each family combo, and the
        ' resulting events overwrite these fields in _verso. Each stored name is reselected only
        ' if it is still among the loaded families.
        Dim famAcciaio As String = _verso.famAcciaio
        Dim famRame As String = _verso.famRame
        Dim famPolietilene As String = _verso.famPolietilene
        inizializzato = True
        riempiCombo()
        If famAcciaio IsNot Nothing AndAlso cmbFamAcciaio.Items.Contains(famAcciaio) Then cmbFamAcciaio.SelectedItem = famAcciaio
        If famRame IsNot Nothing AndAlso cmbFamRame.Items.Contains(famRame) Then cmbFamRame.SelectedItem = famRame
        If famPolietilene IsNot Nothing AndAlso cmbFamPolietilene.Items.Contains(famPolietilene) Then cmbFamPolietilene.SelectedItem = famPolietilene
        txtNome.Text = _verso.Nome
        txtdZ.Text = _verso.dZ
        ' Uses the same "DN - materiale" text format as the items added in riempicombodia.
        cmbDiamMax.Text = _verso.d_max.DN.ToString & " - " & _verso.d_max.materiale
        cmbDiamMin.Text = _verso.d_min.DN.ToString & " - " & _verso.d_min.materiale
        txtTipoPosa.Text = _verso.tipoPosa
    End Sub

    Public Sub New(ByVal verso As tVerso)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _verso = verso
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Reloads the three family lists with the first entry selected, then rebuilds the diameter
    ''' lists. Any earlier family choice is lost.
    ''' </summary>
    Private Sub riempiCombo()
        cmbFamAcciaio.Items.Clear() : cmbFamPolietilene.Items.Clear() : cmbFamRame.Items.Clear()
        For Each fam As String In FamiglieAcciaio()
            cmbFamAcciaio.Items.Add(fam)
        Next
        If cmbFamAcciaio.Items.Count > 0 Then cmbFamAcciaio.SelectedIndex = 0
        For Each fam As String In FamiglieRame()
            cmbFamRame.Items.Add(fam)
        Next
        If cmbFamRame.Items.Count > 0 Then cmbFamRame.SelectedIndex = 0
        For Each fam As String In FamigliePolietilene()
            cmbFamPolietilene.Items.Add(fam)
        Next
        If cmbFamPolietilene.Items.Count > 0 Then cmbFamPolietilene.SelectedIndex = 0
        riempicombodia()
    End Sub
    ''' <summary>
    ''' Copies the current checkboxes and family selections into _verso first, because
    ''' DiametriAmmessi reads them from the object. It then adds each diameter to both combos in the
    ''' same order, defaulting max to the last entry and min to the first.
    ''' </summary>
    Private Sub riempicombodia()
        _verso.acciaio = chkAcciaio.Checked
        _verso.rame = chkRame.Checked
        _verso.polietilene = chkPVC.Checked
        _verso.famAcciaio = cmbFamAcciaio.SelectedItem
        _verso.famRame = cmbFamRame.SelectedItem
        _verso.famPolietilene = cmbFamPolietilene.SelectedItem
        cmbDiamMax.Items.Clear() : cmbDiamMin.Items.Clear()
        Dim diam As List(Of c_diamat) = DiametriAmmessi(_verso)
        If diam IsNot Nothing AndAlso diam.Count > 0 Then
            For Each d As c_diamat In diam
                cmbDiamMax.Items.Add(d.DN.ToString & " - " & d.materiale)
                cmbDiamMin.Items.Add(d.DN.ToString & " - " & d.materiale)
            Next
            cmbDiamMax.SelectedIndex = cmbDiamMax.Items.Count - 1
            cmbDiamMin.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Leaves _verso Nothing; the change handlers check for this before touching it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Shared by the three material checkboxes. Each checked material enables its family combo and
    ''' records that combo's text; each unchecked one disables it. The diameter lists are then
    ''' rebuilt.
    ''' </summary>
    Private Sub chkAcciaio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAcciaio.CheckedChanged, chkPVC.CheckedChanged, chkRame.CheckedChanged
        If _verso Is Nothing Then Exit Sub
        If Me.inizializzato = False Then Exit Sub
        If chkAcciaio.Checked Then
            _verso.acciaio = True
            cmbFamAcciaio.Enabled = True
            _verso.famAcciaio = cmbFamAcciaio.Text
        Else
            _verso.acciaio = False
            cmbFamAcciaio.Enabled = False
        End If
        If chkRame.Checked Then
            _verso.rame = True
            cmbFamRame.Enabled = True
            _verso.famRame = cmbFamRame.Text
        Else
            _verso.rame = False
            cmbFamRame.Enabled = False
        End If
        If chkPVC.Checked Then
            _verso.polietilene = True
            cmbFamPolietilene.Enabled = True
            _verso.famPolietilene = cmbFamPolietilene.Text
        Else
            _verso.polietilene = False
            cmbFamPolietilene.Enabled = False
        End If
        riempicombodia()
    End Sub

    ''' <summary>
    ''' Each family combo stores its new selection and rebuilds the diameter lists, so those lists
    ''' always match the current families.
    ''' </summary>
    Private Sub cmbFamAcciaio_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFamAcciaio.SelectedIndexChanged
        If _verso Is Nothing Then Exit Sub
        If Me.inizializzato = False Then Exit Sub
        _verso.famAcciaio = cmbFamAcciaio.SelectedItem
        riempicombodia()
    End Sub

    Private Sub cmbFamRame_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFamRame.SelectedIndexChanged
        If _verso Is Nothing Then Exit Sub
        If Me.inizializzato = False Then Exit Sub
        _verso.famRame = cmbFamRame.SelectedItem
        riempicombodia()
    End Sub

    Private Sub cmbFamPolietilene_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFamPolietilene.SelectedIndexChanged
        If _verso Is Nothing Then Exit Sub
        If Me.inizializzato = False Then Exit Sub
        _verso.famPolietilene = cmbFamPolietilene.SelectedItem
        riempicombodia()
    End Sub

    Private Sub btnArchivioTubi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivioTubi.Click
        ' The archive may have changed the available pipes or series, so the combos are reloaded
        ' after the window closes. This resets each family to the first entry.
        Using form As New RensaTra.SearchAndEdit.FormSearchAndEdit("Archivio Tubi", New TERMOLOG.Archivi.UcRicercaTubi, New TERMOLOG.Archivi.UcEditTubo)
            form.ShowDialog()
            riempiCombo()
        End Using
    End Sub

    Private Sub btnArchivioSerie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivioSerie.Click
        Using form As New RensaTra.SearchAndEdit.FormSearchAndEdit("Archivio Serie", New TERMOLOG.Archivi.UcRicercaSerieTubi, New TERMOLOG.Archivi.UcEditSerieTubo)
            form.ShowDialog()
            riempiCombo()
        End Using
    End Sub

    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        ' The losses form works on _verso.concentrate directly. On OK its total k is only shown in
        ' txtK with two decimals and reaches _verso.k when this dialog's OK is pressed.
        Using frm As New frmPerditeConcentrate(_verso.concentrate)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtK.Text = Format(_verso.concentrate.k, "0.00")
            End If
        End Using
    End Sub

    Private Sub frmVerso_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' 46 and 44 are the character codes of the period and the comma. Either key is replaced by
        ' Programma.Sep_Dec, so both type the configured decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then e.KeyChar = Programma.Sep_Dec
        End If
    End Sub
End Class
End Namespace
