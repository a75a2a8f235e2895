' Dialog that collects the gas and pipe defaults for a gas network. It fills a gas combo from the
' archive table, and parallel lists keep combo indexes aligned with rows and diameter records. The
' material checkboxes and family combos feed a tTubo filter into tElemento.DiametriAmmessi, which
' refills the min/max diameter combos. The inizializzato flag keeps change handlers from writing
' DefaultTubo until Load has read it. OK checks the choices, then writes them into
' Tools.DefaultTubo, the gas object, Tools.DefaultGas and laReteGas.perditeColebrook.
Imports BRALEREX.Archivi
Imports RensaTra.SearchAndEdit
Imports Newtonsoft.Json

Namespace TERMOLOG.RetiGas
Public Class frmWizard

    ''' <summary>
    ''' The caller must assign this before OK is pressed, because OK writes its fields in place and
    ''' does not create it.
    ''' </summary>
    Public gas As c_gas
    ''' <summary>
    ''' Rows stay in the same order as the cmbgas items, so a combo index selects the matching
    ''' DataRow.
    ''' </summary>
    Private argas As DataTable
    ''' <summary>
    ''' Parallel to the items of both diameter combos: riempicombodia adds one item per entry in
    ''' list order, so a combo index is also an index into this list.
    ''' </summary>
    Dim diametri As List(Of tElemento.c_diamat)
    ''' <summary>
    ''' Stays False until Load has read the defaults; until then the checkbox and family handlers
    ''' only toggle Enabled.
    ''' </summary>
    Dim inizializzato As Boolean = False

    Public Sub New()

        InitializeComponent()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click

        laReteGas.Debug()

        ' At least one material must be checked; otherwise the dialog stays open and nothing is
        ' saved.
        If chkAcciaio.Checked = False And chkPVC.Checked = False And chkRame.Checked = False Then
            MsgBox("Seleziona almeno un materiale")
            Exit Sub
        End If

        ' Without a diameter range, the dialog stays open and nothing is saved.
        If cmbDiamMax.SelectedIndex = -1 Or cmbDiamMin.SelectedIndex = -1 Then
            MsgBox("Nessun diametro disponibile per i materiali selezionati")
            Exit Sub
        End If

        'imposto i default 
        Tools.DefaultTubo.acciaio = chkAcciaio.Checked
        Tools.DefaultTubo.rame = chkRame.Checked
        Tools.DefaultTubo.polietilene = chkPVC.Checked

        ' The combo index is used directly on diametri, which is valid only because both were
        ' built in the same pass of riempicombodia.
        Tools.DefaultTubo.d_max = diametri(cmbDiamMax.SelectedIndex)
        Tools.DefaultTubo.d_min = diametri(cmbDiamMin.SelectedIndex)
        Tools.DefaultTubo.tuboUsato = chktubiUsati.Checked


        Tools.DefaultTubo.famAcciaio = cmbFamAcciaio.SelectedItem
        Tools.DefaultTubo.famPolietilene = cmbFamPolietilene.SelectedItem
        Tools.DefaultTubo.famRame = cmbFamRame.SelectedItem

        ' Assumes a gas is selected; aggiornaGas selects index 0 whenever the archive returned
        ' rows.
        Dim delg As DataRow = argas.Rows(cmbgas.SelectedIndex)

        ' The stored viscosity is scaled by 1e-6, e.g. a stored 15 becomes 0.000015.
        gas.nu = delg("Viscosita") * 0.000001
        gas.Hi = delg("PotCalorificoInf")
        gas.Hs = delg("PotCalorificoSup")
        gas.ro = delg("Massa")
        gas.famiglia = delg("Famiglia")
        gas.nome = delg("Nome")
        gas.regolatoreAmonte = chkregpres.Checked
        gas.UNI7129 = rb7129.Checked

        ' The Colebrook choice is stored on laReteGas, not on the gas object.
        laReteGas.perditeColebrook = chkColebrook.Checked

        ' Load reads regolatoreAmonte and UNI7129 back from this object the next time the dialog
        ' opens.
        Tools.DefaultGas = gas

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmWizard_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Created here so the handlers and riempiCombo can always dereference DefaultTubo.
        If DefaultTubo Is Nothing Then
            DefaultTubo = New tTubo
        End If

        aggiornaGas()

        chkColebrook.Checked = laReteGas.perditeColebrook

        If DefaultGas IsNot Nothing Then
            chkregpres.Checked = DefaultGas.regolatoreAmonte
            rb7129.Checked = DefaultGas.UNI7129
            rb11528.Checked = Not DefaultGas.UNI7129
        End If

        ' Set before the checkboxes are assigned, so a checkbox whose value actually changes fires
        ' its handler, which updates DefaultTubo and rebuilds the diameters.
        inizializzato = True

        ' With no material saved, steel is switched on so the diameter filter has at least one
        ' material.
        If DefaultTubo.acciaio = False And DefaultTubo.rame = False And DefaultTubo.polietilene = False Then
            DefaultTubo.acciaio = True
        End If

        chkAcciaio.Checked = DefaultTubo.acciaio
        chkRame.Checked = DefaultTubo.rame
        chkPVC.Checked = DefaultTubo.polietilene
        chktubiUsati.Checked = DefaultTubo.tuboUsato

        ' Fills the family combos and then the diameter range; it must run after the checkboxes
        ' are set, because both read their state.
        RiempiCombo()

        ' Restores the saved range by writing the same "DN - materiale" text that riempicombodia
        ' uses for items; d_min is assumed set whenever d_max is, since OK writes both together.
        If DefaultTubo.d_max IsNot Nothing Then
            cmbDiamMax.Text = DefaultTubo.d_max.DN.ToString & " - " & DefaultTubo.d_max.materiale
            cmbDiamMin.Text = DefaultTubo.d_min.DN.ToString & " - " & DefaultTubo.d_min.materiale
        End If

    End Sub

    Private Sub riempiCombo()

        cmbFamAcciaio.Items.Clear()
        cmbFamPolietilene.Items.Clear()
        cmbFamRame.Items.Clear()

        Dim listFam As List(Of String) = tElemento.FamiglieAcciaio
        For Each fam In listFam
            cmbFamAcciaio.Items.Add(fam)
        Next

        If chkAcciaio.Checked Then
            ' If the saved family is not in the list, SelectedIndex stays -1 and the next check
            ' falls back to the first family.
            cmbFamAcciaio.SelectedItem = DefaultTubo.famAcciaio
        End If

        If cmbFamAcciaio.SelectedIndex = -1 And cmbFamAcciaio.Items.Count > 0 Then
            cmbFamAcciaio.SelectedIndex = 0
        End If


        listFam = tElemento.FamiglieRame
        For Each fam In listFam
            cmbFamRame.Items.Add(fam)
        Next

        If chkRame.Checked Then
            cmbFamRame.SelectedItem = DefaultTubo.famRame
        End If

        If cmbFamRame.SelectedIndex = -1 And cmbFamRame.Items.Count > 0 Then
            cmbFamRame.SelectedIndex = 0
        End If


        listFam = tElemento.FamigliePolietilene
        For Each fam In listFam
            cmbFamPolietilene.Items.Add(fam)
        Next

        If chkPVC.Checked Then
            cmbFamPolietilene.SelectedItem = DefaultTubo.famPolietilene
        End If

        If cmbFamPolietilene.SelectedIndex = -1 And cmbFamPolietilene.Items.Count > 0 Then
            cmbFamPolietilene.SelectedIndex = 0
        End If


        ' Copies the combos' resolved selections back into DefaultTubo, so the defaults match what
        ' riempicombodia is about to filter on.
        DefaultTubo.tuboUsato = chktubiUsati.Checked
        DefaultTubo.famAcciaio = cmbFamAcciaio.SelectedItem
        DefaultTubo.famPolietilene = cmbFamPolietilene.SelectedItem
        DefaultTubo.famRame = cmbFamRame.SelectedItem


        riempicombodia()
    End Sub

    Private Sub aggiornaGas()

        ' Reloaded on each call so that gases edited in the archive dialog appear; the selection
        ' always returns to the first gas.
        argas = ArchivioGenerale.DAGas.GetAllGas(Strumenti.Programma.Nome_db)
        cmbgas.Items.Clear()

        Dim strings As String
        For Each delg As DataRow In argas.Rows
            strings = JsonConvert.SerializeObject(delg)
            cmbgas.Items.Add(delg.Item("Nome"))
        Next

        If cmbgas.Items.Count > 0 Then
            cmbgas.SelectedIndex = 0
        End If

    End Sub


    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click


        ' Once the gas archive editor closes, the gas list is rebuilt.
        Using frm As New FormSearchAndEdit("Archivio Gas", New Archivi.UcRicercaGas, New Archivi.UcEditGas)
            frm.ShowDialog()

            aggiornaGas()
        End Using


    End Sub

    Private Sub chkAcciaio_CheckedChanged(sender As Object, e As EventArgs) Handles chkAcciaio.CheckedChanged

        ' Same pattern for all three materials: the family combo follows the checkbox, and after
        ' Load the choice is recorded and the diameter list is rebuilt.
        If chkAcciaio.Checked Then
            cmbFamAcciaio.Enabled = True

            If Not DefaultTubo Is Nothing Then
                If inizializzato Then
                    DefaultTubo.acciaio = True
                    RiempiCombodia()
                End If
            End If

        Else
            cmbFamAcciaio.Enabled = False
            If Not DefaultTubo Is Nothing Then
                If inizializzato Then
                    DefaultTubo.acciaio = False
                    RiempiCombodia()
                End If
            End If
        End If


    End Sub

    Private Sub riempicombodia()

        ' The filter is built from the controls rather than from DefaultTubo, so it reflects
        ' unsaved changes.
        Dim filtro As New tTubo

        filtro.acciaio = chkAcciaio.Checked
        filtro.rame = chkRame.Checked
        filtro.polietilene = chkPVC.Checked

        filtro.famAcciaio = cmbFamAcciaio.SelectedItem
        filtro.famRame = cmbFamRame.SelectedItem
        filtro.famPolietilene = cmbFamPolietilene.SelectedItem


        cmbDiamMax.Items.Clear()
        cmbDiamMin.Items.Clear()

        ' If this returns Nothing or an empty list, both combos stay empty with SelectedIndex -1,
        ' and OK then refuses to close.
        diametri = tElemento.DiametriAmmessi(filtro)

        If Not diametri Is Nothing Then

            ' Count is converted to Boolean, so any nonzero count passes.
            If diametri.Count Then

                For Each delg In diametri
                    cmbDiamMax.Items.Add(delg.DN.ToString & " - " & delg.materiale)
                    cmbDiamMin.Items.Add(delg.DN.ToString & " - " & delg.materiale)
                Next
                ' Defaults to the widest range: with three diameters the max takes index 2 and the
                ' min takes index 0.
                cmbDiamMax.SelectedIndex = cmbDiamMax.Items.Count - 1
                cmbDiamMin.SelectedIndex = 0

            End If
        End If

    End Sub

    Private Sub chkPVC_CheckedChanged(sender As Object, e As EventArgs) Handles chkPVC.CheckedChanged
        ' After Load, toggling polyethylene changes both DefaultTubo and the diameter filter.
        If chkPVC.Checked Then
            cmbFamPolietilene.Enabled = True
            If Not DefaultTubo Is Nothing Then
                If inizializzato Then
                    DefaultTubo.polietilene = True
                    RiempiCombodia()
                End If
            End If
        Else
            cmbFamPolietilene.Enabled = False
            If Not DefaultTubo Is Nothing Then
                If inizializzato Then
                    DefaultTubo.polietilene = False
                    RiempiCombodia()
                End If
            End If
        End If
    End Sub

    Private Sub chkRame_CheckedChanged(sender As Object, e As EventArgs) Handles chkRame.CheckedChanged
        ' Same as steel, for copper and its family combo.
        If chkRame.Checked Then
            cmbFamRame.Enabled = True
            If Not DefaultTubo Is Nothing Then
                If inizializzato Then
                    DefaultTubo.rame = True
                    RiempiCombodia()
                End If
            End If
        Else
            cmbFamRame.Enabled = False
            If Not DefaultTubo Is Nothing Then
                If inizializzato Then
                    DefaultTubo.rame = False
                    RiempiCombodia()
                End If
            End If

        End If
    End Sub

    Private Sub cmbFamAcciaio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFamAcciaio.SelectedIndexChanged
        ' A family change narrows or widens the allowed diameters, so the range is rebuilt and any
        ' previous min/max choice is reset to the full range.
        If Not DefaultTubo Is Nothing Then
            If inizializzato Then
                DefaultTubo.famAcciaio = cmbFamAcciaio.SelectedItem
                RiempiCombodia()
            End If
        End If
    End Sub


    Private Sub cmbFamPolietilene_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFamPolietilene.SelectedIndexChanged
        If Not DefaultTubo Is Nothing Then
            If inizializzato Then
                DefaultTubo.famPolietilene = cmbFamPolietilene.SelectedItem
                RiempiCombodia()
            End If
        End If
    End Sub

    Private Sub cmbFamRame_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFamRame.SelectedIndexChanged
        If Not DefaultTubo Is Nothing Then
            If inizializzato Then
                DefaultTubo.famRame = cmbFamRame.SelectedItem
                RiempiCombodia()
            End If
        End If
    End Sub

    Private Sub btnArchivioTubi_Click(sender As Object, e As EventArgs) Handles btnArchivioTubi.Click

        ' Edits to the pipe archive can change families and diameters, so both are reloaded
        ' afterwards.
        Using frm As New FormSearchAndEdit("Archivio Tubi", New Archivi.UcRicercaTubi, New Archivi.UcEditTubo)
            frm.ShowDialog()

            RiempiCombo()
        End Using


    End Sub

    Private Sub btnArchivioSerie_Click(sender As Object, e As EventArgs) Handles btnArchivioSerie.Click

        ' Series edits likewise refresh the families and diameters.
        Using frm As New FormSearchAndEdit("Archivio Serie", New Archivi.UcRicercaSerieTubi, New Archivi.UcEditSerieTubo)
            frm.ShowDialog()

            RiempiCombo()
        End Using

    End Sub

    Private Sub chkColebrook_CheckedChanged(sender As Object, e As EventArgs) Handles chkColebrook.CheckedChanged

        ' The used-pipe option is only editable while Colebrook losses are on; its value is still
        ' saved when it is disabled.
        If chkColebrook.Checked Then
            chktubiUsati.Enabled = True
        Else
            chktubiUsati.Enabled = False
        End If

    End Sub

    Private Sub rb7129_CheckedChanged(sender As Object, e As EventArgs) Handles rb7129.CheckedChanged
        ' The upstream-regulator option is only editable when the 7129 standard is chosen.
        If rb7129.Checked Then
            chkregpres.Enabled = True
        Else
            chkregpres.Enabled = False
        End If
    End Sub

    Private Sub frmWizard_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        ' Character codes 46 and 44 are '.' and ','; either one is replaced with the program's
        ' decimal separator, so typed decimals always use it.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub

End Class
End Namespace
