' A modal dialog that edits a tExtender handed to the constructor and holds it by reference. Load
' copies its values into the controls, fills the steel, copper and polyethylene family combos, and
' then the diameter combos from tElemento.DiametriAmmessi. The checkbox and family handlers write
' their changes straight into _verso and rebuild the diameter lists, so Cancel does not undo those
' changes. OK writes every field back and turns the chosen combo indices into diameter entries.
Namespace TERMOLOG.RetiGas
Public Class frmCollegamento
    Public _verso As tExtender
    ''' <summary>
    ''' Setting the checkboxes in Load fires CheckedChanged before this flag is True, so the
    ''' handlers skip their work until Load has copied the stored values into the controls.
    ''' </summary>
    Dim inizializzato As Boolean = False
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        With _verso
            .k = txtK.Text
            .Nome = txtNome.Text

            .acciaio = chkAcciaio.Checked
            .rame = chkRame.Checked
            .polietilene = chkPVC.Checked
            .famAcciaio = cmbFamAcciaio.SelectedItem
            .famPolietilene = cmbFamPolietilene.SelectedItem
            .famRame = cmbFamRame.SelectedItem


            ' The list is fetched again and indexed by combo position, so this relies on
            ' DiametriAmmessi returning the same entries in the same order as when riempicombodia
            ' filled the combos. For example, with three diameters, index 2 in cmbDiamMax takes
            ' the third entry. With no selection (-1), the stored diameter is left as it was.
            _verso.diametriPossibili = tElemento.DiametriAmmessi(_verso)
            If cmbDiamMax.SelectedIndex >= 0 Then _verso.d_max = _verso.diametriPossibili.Item(cmbDiamMax.SelectedIndex)
            If cmbDiamMin.SelectedIndex >= 0 Then _verso.d_min = _verso.diametriPossibili.Item(cmbDiamMin.SelectedIndex)


        End With

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Public Sub New(ByVal verso As tExtender)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _verso = verso
       
    End Sub

    Private Sub riempiCombo()
        cmbFamAcciaio.Items.Clear()
        cmbFamPolietilene.Items.Clear()
        cmbFamRame.Items.Clear()

        Dim familye As List(Of String)

        familye = tElemento.FamiglieAcciaio

        For Each fam As String In familye
            cmbFamAcciaio.Items.Add(fam)
        Next
        ' Selecting the first family fires SelectedIndexChanged, which rebuilds the diameter lists
        ' once inizializzato is True. riempiCombo then rebuilds them once more at the end.
        If cmbFamAcciaio.Items.Count > 0 Then cmbFamAcciaio.SelectedIndex = 0

        familye = tElemento.FamiglieRame

        For Each fam As String In familye
            cmbFamRame.Items.Add(fam)
        Next
        If cmbFamRame.Items.Count > 0 Then cmbFamRame.SelectedIndex = 0

        familye = tElemento.FamigliePolietilene

        For Each fam As String In familye
            cmbFamPolietilene.Items.Add(fam)
        Next
        If cmbFamPolietilene.Items.Count > 0 Then cmbFamPolietilene.SelectedIndex = 0

        riempicombodia()
    End Sub

    ''' <summary>
    ''' The checkbox and family state is pushed into _verso first because DiametriAmmessi receives
    ''' _verso. If that call returns Nothing or an empty list, both diameter combos stay empty with
    ''' no selection.
    ''' </summary>
    Private Sub riempicombodia()
        _verso.acciaio = chkAcciaio.Checked
        _verso.rame = chkRame.Checked
        _verso.polietilene = chkPVC.Checked
        _verso.famAcciaio = cmbFamAcciaio.SelectedItem
        _verso.famRame = cmbFamRame.SelectedItem
        _verso.famPolietilene = cmbFamPolietilene.SelectedItem

        Dim diameti As List(Of tElemento.c_diamat)

        cmbDiamMax.Items.Clear()
        cmbDiamMin.Items.Clear()

        diameti = tElemento.DiametriAmmessi(_verso)

        If Not diameti Is Nothing Then
            If diameti.Count > 0 Then
                For Each diam As tElemento.c_diamat In diameti
                    cmbDiamMax.Items.Add(diam.DN.ToString & " - " & diam.materiale)
                    cmbDiamMin.Items.Add(diam.DN.ToString & " - " & diam.materiale)
                Next

                ' By default the widest range is selected: the last entry as maximum and the first
                ' as minimum.
                cmbDiamMax.SelectedIndex = cmbDiamMax.Items.Count - 1
                cmbDiamMin.SelectedIndex = 0

            End If
        End If


    End Sub

    Private Sub frmCollegamento_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtK.Text = _verso.k
        chkAcciaio.Checked = _verso.acciaio
        chkRame.Checked = _verso.rame
        chkPVC.Checked = _verso.polietilene

        inizializzato = True

        riempiCombo()

        txtNome.Text = _verso.Nome
        ' The stored diameters are shown as "DN - materiale", the same text the combo items use,
        ' so the values match listed entries.
        cmbDiamMax.Text = _verso.d_max.DN.ToString & " - " & _verso.d_max.materiale
        cmbDiamMin.Text = _verso.d_min.DN.ToString & " - " & _verso.d_min.materiale
    End Sub

    Private Sub btnArchivioTubi_Click(sender As Object, e As EventArgs) Handles btnArchivioTubi.Click
        Using frm As New RensaTra.SearchAndEdit.FormSearchAndEdit("Archivio Tubi", New Archivi.UcRicercaTubi(), New Archivi.UcEditTubo())
            Call frm.ShowDialog()

            ' The combos are refilled however the archive dialog was closed, which resets each
            ' family selection to its first item.
            riempiCombo()
        End Using
    End Sub

    Private Sub btnArchivioSerie_Click(sender As Object, e As EventArgs) Handles btnArchivioSerie.Click
        Using frm As New RensaTra.SearchAndEdit.FormSearchAndEdit("Archivio Serie", New Archivi.UcRicercaSerieTubi(), New Archivi.UcEditSerieTubo())

            Call frm.ShowDialog()

            riempiCombo()
        End Using
    End Sub

    ''' <summary>
    ''' One handler serves all three checkboxes and re-reads all three of them, so whichever one
    ''' changed, _verso ends up matching every checkbox.
    ''' </summary>
    Private Sub chkAcciaio_CheckedChanged(sender As Object, e As EventArgs) Handles chkAcciaio.CheckedChanged, chkRame.CheckedChanged, chkPVC.CheckedChanged
        If Not _verso Is Nothing And inizializzato Then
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
        End If
    End Sub

    Private Sub cmbFamAcciaio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFamAcciaio.SelectedIndexChanged
        If Not _verso Is Nothing And inizializzato Then
            _verso.famAcciaio = cmbFamAcciaio.SelectedItem
            riempicombodia()
        End If
    End Sub

    Private Sub cmbFamRame_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFamRame.SelectedIndexChanged
        If Not _verso Is Nothing And inizializzato Then
            _verso.famRame = cmbFamRame.SelectedItem
            riempicombodia()
        End If
    End Sub

    Private Sub cmbFamPolietilene_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFamPolietilene.SelectedIndexChanged
        If Not _verso Is Nothing And inizializzato Then
            _verso.famPolietilene = cmbFamPolietilene.SelectedItem
            riempicombodia()
        End If
    End Sub

    Private Sub cmbDiamMin_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDiamMin.SelectedIndexChanged
    End Sub

    Private Sub frmCollegamento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Character codes 46 and 44 are the period and the comma. Either one is replaced by the
        ' program's decimal separator, so both keys enter the same decimal mark.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub
End Class
End Namespace
