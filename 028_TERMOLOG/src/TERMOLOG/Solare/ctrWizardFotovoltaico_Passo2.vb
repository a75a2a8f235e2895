' Handles one step of a photovoltaic wizard. It moves panel, power and battery settings between
' the form controls and the shared `impiantoSolareF.wizard` object, and works out how many panels
' are needed. The constructor calls `initForm` to fill the panel combo and build the tooltips.
' `New_Load` then copies the wizard values into the controls. `Registra` copies the controls back
' and finishes with `Calcola`, which stores `Collettore_Numero`. The archive buttons open dialogs
' and then rebuild a combo through `RiempiCollettori` or `RiempiBatterie`, which reselect an entry
' by id with `SettaCombo`. Each method uses `On Error Resume Next`, so a failing statement is
' skipped and the method carries on.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.ctrAlberoPannelli
Imports DevComponents.DotNetBar
Imports System.Windows.Forms
Imports TERMOLOG.ctrProgetto.ETIPOMODALITA
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Strumenti
Namespace TERMOLOG.Solare
Public Class ctrWizardFotovoltaico_Passo2

    ''' <summary>
    ''' One SuperTooltip instance serves every control on this step; it is created in initForm,
    ''' before any Tooltip_CreaSuper call uses it.
    ''' </summary>
    Private SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Private Sub initForm()
        On Error Resume Next
        SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        SuperTooltip1.DefaultFont = New System.Drawing.Font("segoe ui", 10)
        SuperTooltip1.MaximumWidth = 500
        SuperTooltip1.MinimumTooltipSize = New Size(200, 50)
        ' Index 0 is selected right after filling; Registra relies on that same first entry when
        ' the user picks the "don't know" option.
        clPannelloFotovoltaico.RiempiComboCollettori(cmbCollettore, True)
        cmbCollettore.SelectedIndex = 0


        Tooltip_CreaSuper(SuperTooltip1, Me.RadioButtonNonSo, "Pannello", "Se non sai quale pannello utilizzare, TERMOLOG assumerà un pannello in silicio monocristallino", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.RadioButtonPannello, "Pannello", "Se conosci il pannello, puoi indicare a TERMOLOG quale modello in archivio intendi usare", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.txtAzimut, "Pannello", "Orientamento rispetto al Sud dei pannelli. Positivo se verso Ovest", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.txtInclinazione, "Pannello", "Inclinazione dei pannelli rispetto al piano orizzontale. 90 indica un pannello verticale", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.cmbCollettore, "Pannello", "Archivio dei pannelli fotovoltaici", Nothing)

        Tooltip_CreaSuper(SuperTooltip1, Me.RadioButtonPotenza, "Potenza", "Se conosci la potenza dell'impianto, TERMOLOG calcolerà quanti pannelli sono necessari", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.RadioButtonSupTetto, "Potenza", "Se conosci la superficie che l'impianto occuperà, TERMOLOG calcolerà la potenza dell'impianto e quanti pannelli sono necessari", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.txtPotenza, "Potenza", "Potenza in kW dell'impianto", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.txtSupFalda, "Potenza", "Superficie in metri quadrati disponibile per l'impianto", Nothing)

        Tooltip_CreaSuper(SuperTooltip1, Me.txtCap, "Accumulo", "Capacità d'accumulo delle batterie. E' una energia e si misura in kWh", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.txtEffAcc, "Accumulo", "Efficienza dell'accumulo delle batterie. E' una percentuale", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.txtNumAcc, "Accumulo", "Numero di batterie", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.cmbBatteria, "Accumulo", "Archivio degli accumulatori di corrente", Nothing)

        Tooltip_CreaSuper(SuperTooltip1, Me.btnArchivio, "Pannello", "Visualizza l'archivio dei pannelli fotovoltaici. Ti permette anche di cercare e selezionare un pannello", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.btnNuovo, "Pannello", "Aggiungi un pannello all'archivio", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.btnArchivioBatterie, "Batteria", "Visualizza l'archivio delle batterie di accumulo. Ti permette anche di cercare e selezionare una batteria", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, Me.btnNuovabatteria, "Batteria", "Aggiungi una batteria di accumulo all'archivio", Nothing)

        btnNuovo.Image = My.Resources.Resources.aggiungi_16
        btnArchivio.Image = My.Resources.Resources.archivio_16
        btnNuovabatteria.Image = My.Resources.Resources.aggiungi_16
        btnArchivioBatterie.Image = My.Resources.Resources.archivio_16
    End Sub
    ''' <summary>
    ''' The battery combo is filled only when empty, so calling this again keeps the existing list.
    ''' SettaCombo leaves the current selection unchanged when the stored id is not in a combo.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        If (Me.cmbBatteria.Items.Count = 0) Then
            clBatteriaAccumulo.RiempiComboBatterie(Me.cmbBatteria, True)
        End If

        Dim wizard As clWizardPhv = impiantoSolareF.wizard
        ' Tipo_Impianto is converted to a Boolean, so the battery panel is hidden whenever that
        ' value is zero or False.
        Me.PanelBatteria.Visible = (impiantoSolareF.wizard.Tipo_Impianto)
        SettaCombo(Me.cmbCollettore, wizard.Collettore)
        Me.RadioButtonNonSo.Checked = wizard.CollettoreNonSo
        Me.txtAzimut.Text = wizard.Collettore_Azimut
        Me.txtInclinazione.Text = wizard.Collettore_Inclinazione
        ' Both Nessuno and Potenza check the power option, so a wizard with no setting yet starts
        ' in power mode.
        Select Case wizard.Collettore_Potenza
            Case clWizardPhv.ETIPOCALCOLOPOTENZA.Nessuno       'Nessuna impostazione...
                Me.RadioButtonPotenza.Checked = True
            Case clWizardPhv.ETIPOCALCOLOPOTENZA.Potenza
                Me.RadioButtonPotenza.Checked = True
            Case clWizardPhv.ETIPOCALCOLOPOTENZA.Falda
                Me.RadioButtonSupTetto.Checked = True
        End Select

        Me.txtSupFalda.Text = wizard.Collettore_Potenza_SuperficieFalda
        Me.txtPotenza.Text = wizard.Collettore_Potenza_ValoreUtente


        Me.txtCap.Text = wizard.Batteria_Capacita
        Me.txtEffAcc.Text = wizard.Batteria_Efficienza
        Me.txtNumAcc.Text = wizard.Batteria_Numero
        SettaCombo(Me.cmbBatteria, wizard.Batteria_Id)

    End Sub

    ''' <summary>
    ''' Saves the controls into the wizard and recomputes the panel count. It returns True in every
    ''' case, because any failed conversion is skipped by On Error Resume Next and the field keeps
    ''' its previous value.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        ' In "don't know" mode the first combo entry is forced, so the saved Collettore id is
        ' always that entry's id, whatever was selected before.
        If (Me.RadioButtonNonSo.Checked) Then
            Me.cmbCollettore.SelectedIndex = 0
        End If

        With impiantoSolareF.wizard
            .Collettore = CType(Me.cmbCollettore.SelectedItem, clElementoCombo).Id
            .CollettoreNonSo = Me.RadioButtonNonSo.Checked
            .Collettore_Azimut = Me.txtAzimut.Text
            .Collettore_Inclinazione = Me.txtInclinazione.Text
            ' If neither option is checked, Collettore_Potenza is left as it was.
            If (Me.RadioButtonPotenza.Checked) Then .Collettore_Potenza = clWizardPhv.ETIPOCALCOLOPOTENZA.Potenza
            If (Me.RadioButtonSupTetto.Checked) Then .Collettore_Potenza = clWizardPhv.ETIPOCALCOLOPOTENZA.Falda

            .Collettore_Potenza_SuperficieFalda = Me.txtSupFalda.Text
            .Collettore_Potenza_ValoreUtente = Me.txtPotenza.Text

            .Batteria_Capacita = Me.txtCap.Text
            .Batteria_Efficienza = Me.txtEffAcc.Text
            .Batteria_Numero = Me.txtNumAcc.Text
            .Batteria_Id = CType(Me.cmbBatteria.SelectedItem, clElementoCombo).Id
        End With
        Calcola()
        Return True
    End Function
    ''' <summary>
    ''' Computes Collettore_Numero from the requested power divided by the power per panel, or from
    ''' the roof area divided by the panel's absorbing area. The local kpv is a scale factor on the
    ''' panel's own kpv: 0.001 for a panel read from the archive, and 1 for the standard defaults.
    ''' </summary>
    Public Sub Calcola()
        On Error Resume Next
        Dim collettore As New clPannelloFotovoltaico
        Dim kpv As Double = 1
        If (Me.RadioButtonPannello.Checked) Then
            Dim idsel As Integer = CType(Me.cmbCollettore.SelectedItem, clElementoCombo).Id
            ' A positive id is an archive record. A non-positive id is passed to the
            ' standard-panel default table instead.
            If (idsel > 0) Then
                collettore.readFromDB(idsel, Nothing)
                kpv = 0.001
                ' A zero area is replaced with 1 and written back to the database, so later reads
                ' of this panel cannot divide by zero.
                If collettore.SupAssorbente = 0 Then
                    collettore.SupAssorbente = 1
                    collettore.writeOnDB(Nothing, False, False)
                End If
            Else
                collettore.kpv = DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(idsel)
            End If
        Else
            ' The "don't know" option uses the default for the generic standard panel.
            If collettore.kpv = 0 Then collettore.kpv = DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(E_COLLETTORE_STANDARD_fv.FV_Generico)
        End If
        ' Guards the area division below for every branch, not only for archive panels.
        If (collettore.SupAssorbente = 0) Then collettore.SupAssorbente = 1

        If (Me.RadioButtonPotenza.Checked) Then
            Dim potenza As Double = Me.txtPotenza.Text
            ' Example: 3 kW requested with a panel kpv of 300 and a scale of 0.001 gives 3 / 0.3 =
            ' 10, stored as 10.5 before any conversion the property applies.
            impiantoSolareF.wizard.Collettore_Numero = (potenza / (collettore.kpv * kpv)) + 0.5
        Else
            Dim sup As Double = Me.txtSupFalda.Text
            ' Example: 20 m² over a 1.6 m² panel gives 12.5 + 0.5 = 13.
            impiantoSolareF.wizard.Collettore_Numero = (sup / collettore.SupAssorbente) + 0.5
        End If
    End Sub
    Public Function Controlla() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Rebuilds the panel combo from the archive and reselects idStruttura. BeginUpdate and
    ''' EndUpdate suppress redrawing while the items are replaced, and EndUpdate still runs if the
    ''' fill fails, because errors are resumed.
    ''' </summary>
    Private Sub RiempiCollettori(ByVal idStruttura As Integer)
        'Aggiorno il combo dei collettori
        On Error Resume Next
        With Me.cmbCollettore
            .BeginUpdate()
            Me.cmbCollettore.Items.Clear()
            clPannelloFotovoltaico.RiempiComboCollettori(Me.cmbCollettore, True)
            SettaCombo(Me.cmbCollettore, idStruttura)
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Same rebuild-and-reselect as RiempiCollettori, applied to the battery combo.
    ''' </summary>
    Private Sub RiempiBatterie(ByVal id As Integer)
        'Aggiorno il combo delle batterie
        On Error Resume Next
        With Me.cmbBatteria
            .BeginUpdate()
            Me.cmbBatteria.Items.Clear()
            clBatteriaAccumulo.RiempiComboBatterie(Me.cmbBatteria, True)
            SettaCombo(Me.cmbBatteria, id)
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Index 0 means manual entry: the capacity and efficiency boxes stay editable and the
    ''' efficiency box takes focus. Any other entry copies the capacity from Campo1 and the
    ''' efficiency from Campo5, and locks both boxes.
    ''' </summary>
    Private Sub cmbBatteria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBatteria.SelectedIndexChanged
        On Error Resume Next
        If cmbBatteria.SelectedItem Is Nothing Then Exit Sub
        If cmbBatteria.SelectedIndex = 0 Then
            txtEffAcc.Focus()
        Else
            Dim u As Double = CType(cmbBatteria.SelectedItem, clElementoCombo).Campo1
            txtCap.Text = u
            u = CType(cmbBatteria.SelectedItem, clElementoCombo).Campo5
            txtEffAcc.Text = u
        End If
        txtEffAcc.ReadOnly = (cmbBatteria.SelectedIndex <> 0)
        txtCap.ReadOnly = (cmbBatteria.SelectedIndex <> 0)
    End Sub
    ''' <summary>
    ''' Performs a linear search and selects the first item whose Id matches. If nothing matches,
    ''' the selection is unchanged. Items are assumed to be clElementoCombo; a failed cast is
    ''' skipped and the loop goes on.
    ''' </summary>
    Public Shared Sub SettaCombo(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal id As Integer)
        On Error Resume Next
        For i As Integer = 0 To cmb.Items.Count - 1
            If (CType(cmb.Items(i), clElementoCombo).Id = id) Then
                cmb.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub
    ''' <summary>
    ''' Shared handler for both panel options. The combo is shown only when a specific panel is
    ''' chosen, Label5 only in "don't know" mode, and a 1-pixel border marks whichever option is
    ''' checked.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonNonSo.CheckedChanged, RadioButtonPannello.CheckedChanged
        On Error Resume Next
        Me.cmbCollettore.Visible = RadioButtonPannello.Checked
        Me.Label5.Visible = RadioButtonNonSo.Checked
        If (RadioButtonNonSo.Checked) Then
            RadioButtonNonSo.FlatAppearance.BorderSize = 1
        Else
            RadioButtonNonSo.FlatAppearance.BorderSize = 0
        End If
        If (RadioButtonPannello.Checked) Then
            RadioButtonPannello.FlatAppearance.BorderSize = 1
        Else
            RadioButtonPannello.FlatAppearance.BorderSize = 0
        End If
    End Sub

    ''' <summary>
    ''' Switches the visible inputs between power and roof area. When power mode is entered with
    ''' empty, non-numeric or zero text, the box is set to 3. OrElse ensures the zero comparison
    ''' runs only on numeric text.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonSupTetto.CheckedChanged, RadioButtonPotenza.CheckedChanged
        On Error Resume Next
        Me.Label6.Visible = RadioButtonSupTetto.Checked
        Me.Label15.Visible = RadioButtonSupTetto.Checked
        Me.txtSupFalda.Visible = RadioButtonSupTetto.Checked

        Me.Label7.Visible = RadioButtonPotenza.Checked
        Me.Label9.Visible = RadioButtonPotenza.Checked
        Me.txtPotenza.Visible = RadioButtonPotenza.Checked
        If (RadioButtonPotenza.Checked) Then
            If (Not IsNumeric(Me.txtPotenza.Text) OrElse (Me.txtPotenza.Text = 0)) Then Me.txtPotenza.Text = 3
        End If
        If (RadioButtonSupTetto.Checked) Then
            RadioButtonSupTetto.FlatAppearance.BorderSize = 1
        Else
            RadioButtonSupTetto.FlatAppearance.BorderSize = 0
        End If
        If (RadioButtonPotenza.Checked) Then
            RadioButtonPotenza.FlatAppearance.BorderSize = 1
        Else
            RadioButtonPotenza.FlatAppearance.BorderSize = 0
        End If
    End Sub

    ''' <summary>
    ''' Opens the panel archive viewer on the current id and brand (Campo3). A returned id of 0
    ''' keeps the current id. The combo is rebuilt in either case, so panels added inside the viewer
    ''' appear in the list.
    ''' </summary>
    Private Sub btnArchivio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivio.Click
        On Error Resume Next
        Dim idstruttura As Integer = CType(cmbCollettore.SelectedItem, clElementoCombo).Id
        Dim f As New frmView(ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO, folderTemp, True)
        f.idSelezionato = idstruttura
        f.marcaSelezionata = CType(cmbCollettore.SelectedItem, clElementoCombo).Campo3
        f.Seleziona()
        f.ShowDialog()
        If (f.idSelezionato <> 0) Then
            idstruttura = f.idSelezionato
        End If
        RiempiCollettori(idstruttura)
    End Sub

    ''' <summary>
    ''' Opens an empty panel form (id 0) with the current brand filled in. Only an OK result
    ''' rebuilds the combo and selects the new record's id.
    ''' </summary>
    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        Dim madMarca As String = CType(cmbCollettore.SelectedItem, clElementoCombo).Campo3
        Dim f As New frmArchivioPannelloFotovoltaico(0)
        f.txtMarca.Text = madMarca
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RiempiCollettori(f.idStruttura)
        End If
    End Sub

    ''' <summary>
    ''' Opens an empty battery form with the current brand filled in. Only an OK result rebuilds the
    ''' battery combo and selects the new record's id.
    ''' </summary>
    Private Sub btnNuovabatteria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovabatteria.Click
        On Error Resume Next
        Dim madMarca As String = CType(cmbBatteria.SelectedItem, clElementoCombo).Campo3
        Dim f As New frmArchivio_Batteria
        f.txtMArca.Text = madMarca
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RiempiBatterie(f.idStruttura)
        End If
    End Sub

    ''' <summary>
    ''' Works like the panel archive button, but for batteries. A returned id of 0 keeps the current
    ''' selection, and the combo is always rebuilt.
    ''' </summary>
    Private Sub btnArchivioBatterie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivioBatterie.Click
        On Error Resume Next
        Dim idstruttura As Integer = CType(cmbBatteria.SelectedItem, clElementoCombo).Id
        Dim f As New frmView(ctrAlberoPannelli.ETIPOSTRUTTURA.BATTERIEACCUMULO, folderTemp, True)
        f.idSelezionato = idstruttura
        f.marcaSelezionata = CType(cmbBatteria.SelectedItem, clElementoCombo).Campo3
        f.Seleziona()
        f.ShowDialog()
        If (f.idSelezionato <> 0) Then
            idstruttura = f.idSelezionato
        End If
        RiempiBatterie(idstruttura)
    End Sub
End Class
End Namespace
