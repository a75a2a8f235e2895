' Edits one gas-network pipe: Load copies its fields into the controls, and OK validates the
' inputs and writes them back before closing. The material checkboxes and family combos call
' riempicombodia, which copies the current choices onto the pipe and asks
' tElemento.DiametriAmmessi for the allowed diameters that fill the max and min lists. The
' inizializzato flag keeps the change handlers idle while Load fills the controls. Because editing
' writes materials and families to the pipe at once, Cancel puts back the values saved at load.
Imports RensaTra
Imports RensaTra.SearchAndEdit
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Globale
Imports TERMOLOG.Strumenti
Namespace TERMOLOG.RetiGas
Public Class frmTubo : Inherits LogicalForm
    ''' <summary>
    ''' The pipe being edited, given by the constructor that takes a tTubo; the parameterless
    ''' constructor leaves it Nothing, which the change handlers check before acting.
    ''' </summary>
    Public _tubo As tTubo
    ''' <summary>
    ''' False until Load has filled the checkboxes and family combos. While it is False, setting
    ''' Checked or SelectedItem does not run the handlers, which would otherwise copy still-empty
    ''' combo text onto the pipe's families.
    ''' </summary>
    Private inizializzato As Boolean = False
    Private defaultconc As cl_concentrata
    ''' <summary>
    ''' Snapshot taken in Load so that Cancel can undo the live writes made by riempicombodia and
    ''' the change handlers.
    ''' </summary>
    Private origAcciaio, origRame, origPolietilene As Boolean
    Private origFamAcciaio, origFamRame, origFamPolietilene As String
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The numeric texts and both diameter choices are checked before any field of _tubo is
        ' written; the dialog closes with OK only after all of them are saved.
        If Not chkAcciaio.Checked And Not chkPVC.Checked And Not chkRame.Checked Then
            MsgBox("Seleziona almeno un materiale")
            Exit Sub
        End If
        ' A length is needed only when it is not automatic. Both diameter combos stay empty when
        ' DiametriAmmessi returns no diameters, so SelectedIndex -1 blocks OK here.
        If (Not chkAutoLen.Checked AndAlso Not IsNumeric(txtLunghezza.Text)) OrElse Not IsNumeric(txtdZ.Text) OrElse Not IsNumeric(txtK.Text) _
            OrElse cmbDiamMax.SelectedIndex < 0 OrElse cmbDiamMin.SelectedIndex < 0 Then
            MsgBox("Valori non validi")
            Exit Sub
        End If

        _tubo.autolunghezza = chkAutoLen.Checked
        If Not _tubo.autolunghezza Then
            _tubo.Lunghezza = txtLunghezza.Text
        End If
        _tubo.dZ = txtdZ.Text

        _tubo.Nome = txtNome.Text
        _tubo.acciaio = chkAcciaio.Checked
        _tubo.rame = chkRame.Checked
        _tubo.polietilene = chkPVC.Checked
        _tubo.k = txtK.Text
        _tubo.famAcciaio = cmbFamAcciaio.SelectedItem
        _tubo.famPolietilene = cmbFamPolietilene.SelectedItem
        _tubo.famRame = cmbFamRame.SelectedItem

        ' The combo indexes follow the order of the list riempicombodia added. The list is rebuilt
        ' from the materials and families just written, so each index turns back into a diameter
        ' object; for example, index 0 is the list's first entry.
        _tubo.diametriPossibili = tElemento.DiametriAmmessi(_tubo)
        _tubo.d_max = _tubo.diametriPossibili(cmbDiamMax.SelectedIndex)
        _tubo.d_min = _tubo.diametriPossibili(cmbDiamMin.SelectedIndex)

        _tubo.tipoPosa = txtTipoPosa.Text

        ' The used-pipe flag is stored only when Colebrook losses are on; otherwise the pipe keeps
        ' its stored value.
        If chktubiUsati.Enabled Then

            _tubo.tuboUsato = chktubiUsati.Checked

        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        ' Only the fields that change while the dialog is open are restored; the other fields are
        ' written only by OK.
        _tubo.acciaio = origAcciaio
        _tubo.rame = origRame
        _tubo.polietilene = origPolietilene
        _tubo.famAcciaio = origFamAcciaio
        _tubo.famRame = origFamRame
        _tubo.famPolietilene = origFamPolietilene
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmTubo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Reset so that the checkbox assignments below do not run the material handler before the
        ' family combos are filled.
        inizializzato = False
        origAcciaio = _tubo.acciaio
        origRame = _tubo.rame
        origPolietilene = _tubo.polietilene
        origFamAcciaio = _tubo.famAcciaio
        origFamRame = _tubo.famRame
        origFamPolietilene = _tubo.famPolietilene
        chkAutoLen.Checked = _tubo.autolunghezza
        txtLunghezza.Text = _tubo.Lunghezza
        chkAcciaio.Checked = _tubo.acciaio
        chkRame.Checked = _tubo.rame
        chkPVC.Checked = _tubo.polietilene
        ' The used-pipe option is editable only for networks that compute losses with Colebrook.
        If laReteGas.perditeColebrook Then
            chktubiUsati.Enabled = True
            chktubiUsati.Checked = _tubo.tuboUsato
        Else
            chktubiUsati.Enabled = False
        End If
        ' Runs while inizializzato is still False, so restoring the family selections does not run
        ' the family handlers; riempiCombo fills the diameter lists once, at its end.
        riempiCombo()
        inizializzato = True

        txtK.Text = Format(_tubo.k, "0.00")
        txtNome.Text = _tubo.Nome
        ' An automatic length is shown but cannot be edited.
        txtLunghezza.ReadOnly = chkAutoLen.Checked
        txtdZ.Text = _tubo.dZ
        txtTipoPosa.Text = _tubo.tipoPosa
        ' This re-selects the stored diameters over the defaults set by riempicombodia. The text
        ' must match the "DN - materiale" format used when the items are added.
        ' A pipe not sized yet has no stored diameters: it keeps those defaults.
        If _tubo.d_max IsNot Nothing Then cmbDiamMax.Text = _tubo.d_max.DN.ToString & " - " & _tubo.d_max.materiale
        If _tubo.d_min IsNot Nothing Then cmbDiamMin.Text = _tubo.d_min.DN.ToString & " - " & _tubo.d_min.materiale
    End Sub
    Public Sub New(ByVal tubo As tTubo)
        inizializzato = False
        InitializeComponent()
        _tubo = tubo
    End Sub

    Private Sub chkMateriale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAcciaio.CheckedChanged, chkRame.CheckedChanged, chkPVC.CheckedChanged
        ' When a material is ticked, its family is taken from the combo text, and riempicombodia
        ' then copies the selections again and rebuilds the diameter lists for the new set of
        ' materials.
        If _tubo IsNot Nothing And inizializzato Then
            If chkAcciaio.Checked Then
                _tubo.acciaio = True
                cmbFamAcciaio.Enabled = True
                _tubo.famAcciaio = cmbFamAcciaio.Text
            Else
                _tubo.acciaio = False
                cmbFamAcciaio.Enabled = False
            End If
            If chkRame.Checked Then
                _tubo.rame = True
                cmbFamRame.Enabled = True
                _tubo.famRame = cmbFamRame.Text
            Else
                _tubo.rame = False
                cmbFamRame.Enabled = False
            End If
            If chkPVC.Checked Then
                _tubo.polietilene = True
                cmbFamPolietilene.Enabled = True
                _tubo.famPolietilene = cmbFamPolietilene.Text
            Else
                _tubo.polietilene = False
                cmbFamPolietilene.Enabled = False
            End If
            riempicombodia()
        End If
    End Sub
    Private Sub riempiCombo()
        ' The family lists are reloaded from the archive each time, so calling this after an
        ' archive editor closes brings in families that were added or removed there.
        cmbFamAcciaio.Items.Clear()
        cmbFamPolietilene.Items.Clear()
        cmbFamRame.Items.Clear()
        Dim famglie As List(Of String)
        famglie = tElemento.FamiglieAcciaio
        For Each famiglia In famglie
            cmbFamAcciaio.Items.Add(famiglia)
        Next
        If chkAcciaio.Checked Then
            ' A family is selected only for a ticked material. The others stay unselected, so
            ' riempicombodia stores Nothing as their family.
            cmbFamAcciaio.SelectedItem = _tubo.famAcciaio
        End If
        famglie = tElemento.FamiglieRame
        For Each famiglia In famglie
            cmbFamRame.Items.Add(famiglia)
        Next
        If chkRame.Checked Then
            cmbFamRame.SelectedItem = _tubo.famRame
        End If
        famglie = tElemento.FamigliePolietilene
        For Each famiglia In famglie
            cmbFamPolietilene.Items.Add(famiglia)
        Next
        If chkPVC.Checked Then
            cmbFamPolietilene.SelectedItem = _tubo.famPolietilene
        End If

        riempicombodia()
    End Sub

    ''' <summary>
    ''' DiametriAmmessi reads materials and families from _tubo, so the current selections are
    ''' copied there first. These writes happen before OK; Cancel puts back the values read at load.
    ''' </summary>
    Private Sub riempicombodia()
        _tubo.acciaio = chkAcciaio.Checked
        _tubo.rame = chkRame.Checked
        _tubo.polietilene = chkPVC.Checked
        _tubo.famAcciaio = cmbFamAcciaio.SelectedItem
        _tubo.famRame = cmbFamRame.SelectedItem
        _tubo.famPolietilene = cmbFamPolietilene.SelectedItem

        cmbDiamMax.Items.Clear()
        cmbDiamMin.Items.Clear()
        Dim lista As List(Of tElemento.c_diamat) = tElemento.DiametriAmmessi(_tubo)
        ' With no allowed diameters, both combos stay empty and OK refuses the input.
        If lista IsNot Nothing AndAlso lista.Count > 0 Then
            For Each d In lista
                cmbDiamMax.Items.Add(d.DN.ToString & " - " & d.materiale)
                cmbDiamMin.Items.Add(d.DN.ToString & " - " & d.materiale)
            Next
            ' Defaults are the last entry for the maximum and the first for the minimum; with four
            ' entries that is index 3 and index 0. Load then replaces them with the stored
            ' diameters when the pipe has any.
            cmbDiamMax.SelectedIndex = cmbDiamMax.Items.Count - 1
            cmbDiamMin.SelectedIndex = 0
        End If
    End Sub

    Private Sub chkAutoLen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoLen.CheckedChanged
        If inizializzato Then
            ' Switching to automatic shows the pipe's stored length as read-only text. Unchecking
            ' only unlocks the field; the pipe's autolunghezza flag becomes False only when OK
            ' saves it.
            If chkAutoLen.Checked Then
                txtLunghezza.ReadOnly = True
                _tubo.autolunghezza = True
                txtLunghezza.Text = _tubo.Lunghezza
            Else
                txtLunghezza.ReadOnly = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaves _tubo as Nothing.
    ''' </summary>
    Public Sub New()
        inizializzato = False
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' A new family changes the allowed diameters, so the lists are rebuilt and the max and min
    ''' choices go back to their defaults.
    ''' </summary>
    Private Sub cmbFamAcciaio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFamAcciaio.SelectedIndexChanged
        If _tubo IsNot Nothing And inizializzato Then
            _tubo.famAcciaio = cmbFamAcciaio.SelectedItem
            riempicombodia()
        End If
    End Sub

    Private Sub cmbFamPolietilene_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFamPolietilene.SelectedIndexChanged
        If _tubo IsNot Nothing And inizializzato Then
            _tubo.famPolietilene = cmbFamPolietilene.SelectedItem
            riempicombodia()
        End If
    End Sub

    Private Sub cmbfamRame_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFamRame.SelectedIndexChanged
        If _tubo IsNot Nothing And inizializzato Then
            _tubo.famRame = cmbFamRame.SelectedItem
            riempicombodia()
        End If
    End Sub

    Private Sub btnArchivioSerie_Click(sender As Object, e As EventArgs) Handles btnArchivioSerie.Click
        ' The archive editor runs modally; once it closes, the family and diameter lists are
        ' rebuilt to show its changes.
        Using frm As New FormSearchAndEdit("Archivio Serie", New UcRicercaSerieTubi, New UcEditSerieTubo)
            frm.ShowDialog()
            riempiCombo()
        End Using
    End Sub

    Private Sub btnArchivioTubi_Click(sender As Object, e As EventArgs) Handles btnArchivioTubi.Click
        Using frm As New FormSearchAndEdit("Archivio Tubi", New UcRicercaTubi, New UcEditTubo)
            frm.ShowDialog()
            riempiCombo()
        End Using
    End Sub

    Private Sub btnK_Click(sender As Object, e As EventArgs) Handles btnK.Click

        ' The loss dialog is given the pipe's own concentrate object. On OK its k is shown with
        ' two decimals, and OK later stores that text in _tubo.k.
        Using formp As New frmPerditeConcentrate(_tubo.concentrate)
            Dim r As DialogResult = formp.ShowDialog
            If r = System.Windows.Forms.DialogResult.OK Then
                txtK.Text = Format(_tubo.concentrate.k, "0.00")
            End If
        End Using

    End Sub

    Private Sub frmTubo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Codes 46 and 44 are the period and the comma. Either one is replaced with the program's
        ' decimal separator, so the user can type either key in numeric fields.
        If (Asc(e.KeyChar) = 46) Or (Asc(e.KeyChar) = 44) Then

            If e.KeyChar.ToString.Equals(Programma.Sep_Dec) = False Then
                e.KeyChar = Programma.Sep_Dec
            End If

        End If
    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs)

    End Sub


End Class
End Namespace
