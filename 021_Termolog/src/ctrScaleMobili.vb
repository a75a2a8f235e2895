' A user control for editing one escalator record. initForm fills three combo boxes with enum
' descriptions, and MostraUI lists the building's units with checkboxes. Mostra copies the
' record's fields into the controls, and Registra copies them back once Controlla passes. A
' DataChangeListener watches TableLayoutPanel1 and is suspended whenever controls are filled from
' code, so Modificato reflects only user edits. Callers set ScalaMobile (or leave it Nothing for a
' new record), call New_Load, and later call Registra; the chosen units are saved as GUIDs joined
' by "|".
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports RensaTra.Controlli
Partial Public Class ctrScaleMobili

    Public Property ScalaMobile As ScalaMobile
    Private pModificato As Boolean
    ''' <summary>
    ''' True when the listener reports a change or pModificato was set, and False while no listener
    ''' exists; assigning False also resets the listener, so both sources are cleared together.
    ''' </summary>
    Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return (dataListener.IsDataChanged OrElse pModificato)
        End Get
        Set(value As Boolean)
            pModificato = value
            If Not value Then dataListener.ResetListener()
        End Set
    End Property
    Private WithEvents dataListener As DataChangeListener
    Sub New()

        InitializeComponent()
        ' The listener is suspended around initForm so that filling combos and numeric boxes at
        ' construction is not recorded as a user change.
        dataListener = New DataChangeListener
        dataListener.RegistraControllo(TableLayoutPanel1)
        dataListener.SospendiListener()
        initForm()
        dataListener.AttivaListener()

    End Sub
    Private Sub initForm()


        ' Any error in a step moves on to the next statement, so one failing combo or textbox does
        ' not stop the rest of the setup.
        On Error Resume Next
        Dim Descrizione As String

        Dim longestText As Integer = 0

        PictureBox1.Image = Archivi.My.Resources.scalamobile_24
        'Popolo la combo delle scale mobili
        cmbDestinazioneUso.BeginUpdate()
        cmbDestinazioneUso.Items.Clear()
        For Each code In [Enum].GetValues(GetType(ScalaMobile.E_DESTINAZIONE_USO_ScalaMobile))
            Descrizione = Archivi.Globale.GetEnumDescription(CType(code, Archivi.ScalaMobile.E_DESTINAZIONE_USO_ScalaMobile))
            cmbDestinazioneUso.Items.Add(Descrizione)
            ' Keeps the widest rendered description in the combo's font; the dropdown is then made
            ' that wide plus 10 pixels so no entry is cut off.
            longestText = Math.Max(longestText, TextRenderer.MeasureText(Descrizione, cmbDestinazioneUso.Font).Width)
        Next code

        cmbDestinazioneUso.DropDownWidth = longestText + 10
        cmbDestinazioneUso.EndUpdate()

        'Popolo la combo della tipologia di scala
        cmbTipoScala.BeginUpdate()
        cmbTipoScala.Items.Clear()
        For Each code In [Enum].GetValues(GetType(ScalaMobile.E_TIPOLOGIA_SCALAMOBILE))
            cmbTipoScala.Items.Add(Archivi.Globale.GetEnumDescription(CType(code, Archivi.ScalaMobile.E_TIPOLOGIA_SCALAMOBILE)))
        Next code
        cmbTipoScala.EndUpdate()

        'Popolo la combo del funzionamento
        cmbFunzionamento.BeginUpdate()
        cmbFunzionamento.Items.Clear()
        For Each code In [Enum].GetValues(GetType(ScalaMobile.E_TIPO_FUNZIONAMENTO_SCALAMOBILE))
            cmbFunzionamento.Items.Add(Archivi.Globale.GetEnumDescription(CType(code, Archivi.ScalaMobile.E_TIPO_FUNZIONAMENTO_SCALAMOBILE)))
        Next code
        cmbFunzionamento.EndUpdate()

        HelperUserControl.HelperTextBox.InitNumericTextbox(TextBoxPotenza, 100000, 3, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(TextBoxAnno, 3000, 0, 1916)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtTattesa, 24, 1)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtTAvvAuto, 24, 1)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtTBassaV, 24, 1)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtTVelNom, 24, 1)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtTNumPass, 100000, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtH, 1000, Formattazione.DecimaliL)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtAlfa, 90, 1)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtL, 100000, Formattazione.DecimaliL)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtWcsc, 100000, 3)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtFabbAcc, 100000, Formattazione.DecimaliW)

    End Sub

    ''' <summary>
    ''' The listener is reset and suspended while both the unit list and the record values are
    ''' loaded, then reactivated, so a fresh load starts as unmodified.
    ''' </summary>
    Public Sub New_Load()


        dataListener.ResetListener()
        dataListener.SospendiListener()

        ' Popola i dati permanenti
        MostraUI()

        ' Mostra i dati variabili
        Mostra()

        dataListener.AttivaListener()

    End Sub
    Private Sub MostraUI()

        ListView1.BeginUpdate()
        ListView1.Items.Clear()

        ' Each item's Name holds the unit GUID, which Mostra searches with Items.Find and GetUI
        ' reads back when saving.
        For Each UI As UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari
            Dim item = New ListViewItem(UI.Nome)
            item.Name = UI.GUID : ListView1.Items.Add(item)
        Next
        ListView1.EndUpdate()

    End Sub
    Public Sub Mostra()

        On Error Resume Next

        ' A missing record is replaced by a new one, and when the building has exactly one unit
        ' that unit is preselected.
        If ScalaMobile Is Nothing Then

            ScalaMobile = New ScalaMobile
            If Archivi.ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                ScalaMobile.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(0).GUID
            End If

        End If

        'Anno
        TextBoxAnno.Value = ScalaMobile.AnnoInstallazione
        TextBoxAnno.Enabled = True
        'Codice catasto
        TextBoxCodicecat.Text = ScalaMobile.CodiceCatasto
        TextBoxCodicecat.Enabled = True

        'Potenza
        TextBoxPotenza.Value = ScalaMobile.Potenza
        TextBoxPotenza.Enabled = True

        'Nome
        txtNome.Text = ScalaMobile.Nome
        txtMarca.Text = ScalaMobile.Marca
        txtModello.Text = ScalaMobile.Modello
        ' The enum's integer value is used directly as the combo index, which matches because
        ' items were added in Enum.GetValues order; this holds while the enum values run 0, 1, 2
        ' and so on without gaps.
        cmbDestinazioneUso.SelectedIndex = CInt(ScalaMobile.DestinazioneUso)

        'Tipologia
        cmbTipoScala.SelectedIndex = CInt(ScalaMobile.Tipologia)
        cmbFunzionamento.SelectedIndex = CInt(ScalaMobile.TipoFunzionamento)

        txtNumScale.Value = ScalaMobile.NScale
        chkVelocita.Checked = ScalaMobile.Vintorno05

        txtTVelNom.Value = ScalaMobile.tAvd
        txtTBassaV.Value = ScalaMobile.tBvd
        txtTAvvAuto.Value = ScalaMobile.tAutod
        txtTattesa.Value = ScalaMobile.tempoAttesa

        txtH.Value = ScalaMobile.h
        txtAlfa.Value = ScalaMobile.alfa
        txtL.Value = ScalaMobile.l

        ' A stored N of 0 means the number of trips is computed, so the checkbox is ticked and its
        ' CheckedChanged handler fills the textbox with GetNumCorse instead.
        chkTNumPass.Checked = (ScalaMobile.N = 0)
        If ScalaMobile.N > 0 Then txtTNumPass.Value = ScalaMobile.N

        txtWcsc.Value = ScalaMobile.Wcsc
        txtFabbAcc.Value = ScalaMobile.E_altri_d

        'Stabilisce quali elementi "impianto di risalita" (Scala mobile) sono posseduti da ciascun appartamento
        Dim Elementi() As String

        ' With GUID_UI "A|B" the items named A and B are checked. An empty string or a GUID with
        ' no matching item makes Find return an empty array, and the error from indexing it is
        ' skipped by On Error Resume Next.
        Elementi = ScalaMobile.GUID_UI.Split("|")
        For n = 0 To Elementi.Length - 1
            ListView1.Items.Find(Elementi(n), False)(0).Checked = True
        Next

    End Sub
    ''' <summary>
    ''' Returns False and leaves the record untouched when Controlla fails; otherwise it writes
    ''' every control back and clears the modified state.
    ''' </summary>
    Public Function Registra() As Boolean

        If Not Controlla() Then Return False

        ScalaMobile.AnnoInstallazione = TextBoxAnno.Value
        ScalaMobile.CodiceCatasto = TextBoxCodicecat.Text

        ScalaMobile.Potenza = TextBoxPotenza.Value

        ScalaMobile.Nome = txtNome.Text
        ScalaMobile.Marca = txtMarca.Text
        ScalaMobile.Modello = txtModello.Text
        ScalaMobile.DestinazioneUso = CType(cmbDestinazioneUso.SelectedIndex, Archivi.ScalaMobile.E_DESTINAZIONE_USO_ScalaMobile)

        ScalaMobile.Tipologia = CType(cmbTipoScala.SelectedIndex, Archivi.ScalaMobile.E_TIPOLOGIA_SCALAMOBILE)
        ScalaMobile.TipoFunzionamento = CType(cmbFunzionamento.SelectedIndex, Archivi.ScalaMobile.E_TIPO_FUNZIONAMENTO_SCALAMOBILE)

        ScalaMobile.NScale = Convert.ToInt32(txtNumScale.Value)
        ScalaMobile.Vintorno05 = chkVelocita.Checked

        ScalaMobile.tAvd = txtTVelNom.Value
        ScalaMobile.tBvd = txtTBassaV.Value
        ScalaMobile.tAutod = txtTAvvAuto.Value
        ScalaMobile.tempoAttesa = txtTattesa.Value

        ScalaMobile.h = txtH.Value
        ScalaMobile.alfa = txtAlfa.Value
        ScalaMobile.l = txtL.Value

        ' A ticked box stores 0, not the displayed computed value, so the count is recomputed on
        ' the next load; IIf returns Object, hence the CDbl.
        ScalaMobile.N = CDbl(IIf(chkTNumPass.Checked, 0, txtTNumPass.Value))

        ScalaMobile.Wcsc = txtWcsc.Value
        ScalaMobile.E_altri_d = txtFabbAcc.Value

        ScalaMobile.GUID_UI = GetUI()

        ' Clears the modified flag and resets the listener so the saved state becomes the new
        ' baseline.
        FlipModificato(False)
        Return True

    End Function
    ''' <summary>
    ''' Joins the GUIDs of the checked items with "|", for example A and C checked give "A|C"; no
    ''' checked items gives an empty string, which Controlla treats as invalid.
    ''' </summary>
    Private Function GetUI() As String

        On Error Resume Next
        Dim lista As New List(Of String)
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Checked Then
                lista.Add(ListView1.Items(i).Name)
            End If
        Next
        If lista.Count = 0 Then Return String.Empty
        Return String.Join("|", lista)

    End Function
    ''' <summary>
    ''' Checks in order: a non-blank name, at least one checked unit, then Me.Validate for the child
    ''' controls' own validation; the first failure shows a message, moves focus there and returns
    ''' False.
    ''' </summary>
    Private Function Controlla() As Boolean

        On Error Resume Next

        If txtNome.Text.Trim = "" Then
            MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNome.Focus()
            Return False
        End If

        If GetUI() = "" Then
            MsgBox(My.Resources.Seleziona_almeno_una_unità_imm, MsgBoxStyle.Information, My.Resources.Attenzione)
            ListView1.Focus()
            Return False
        End If

        If Not Me.Validate Then
            Return False
        End If

        Return True

    End Function
    Public Sub FlipModificato(Valore As Boolean)

        ' Ignored while the listener is suspended, so programmatic loads cannot set or clear the
        ' flag.
        If dataListener.IsSospeso Then Return
        Me.Modificato = Valore

    End Sub

    Private Sub cmbDestinazioneUso_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDestinazioneUso.SelectedIndexChanged
        On Error Resume Next
        ToolTip1.SetToolTip(Me.cmbDestinazioneUso, cmbDestinazioneUso.Text)
        ' When trips are automatic, changing the destination recomputes them from the new combo
        ' index.
        If chkTNumPass.Checked Then txtTNumPass.Value = ScalaMobile.GetNumCorse(cmbDestinazioneUso.SelectedIndex)
    End Sub

    ''' <summary>
    ''' One handler serves both links: Val stays False unless the sender is LinkLabel1, so
    ''' LinkLabel1 checks every unit and LinkLabel2 unchecks them all.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked

        Dim Val As Boolean

        If sender Is LinkLabel1 Then Val = True

        ListView1.BeginUpdate()
        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = Val
        Next
        ListView1.EndUpdate()

    End Sub

    Private Sub cmbTipoAscensore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoScala.SelectedIndexChanged

        ' Type index 1 enables only the length field and disables the operating mode, height and
        ' angle; any other index does the reverse.
        cmbFunzionamento.Enabled = Not cmbTipoScala.SelectedIndex = 1
        txtH.Enabled = Not cmbTipoScala.SelectedIndex = 1
        txtAlfa.Enabled = Not cmbTipoScala.SelectedIndex = 1
        txtL.Enabled = cmbTipoScala.SelectedIndex = 1

    End Sub

    Private Sub chkVelocita_CheckedChanged(sender As Object, e As EventArgs) Handles chkVelocita.CheckedChanged
        ' The Wcsc field is editable only while the speed checkbox is clear.
        txtWcsc.Enabled = Not chkVelocita.Checked
    End Sub

    Private Sub chkTNumPass_CheckedChanged(sender As Object, e As EventArgs) Handles chkTNumPass.CheckedChanged
        ' The manual trip count can be typed only when the automatic option is off; turning it on
        ' fills the box with the value computed for the current destination.
        txtTNumPass.Enabled = Not chkTNumPass.Checked
        If chkTNumPass.Checked Then txtTNumPass.Value = ScalaMobile.GetNumCorse(cmbDestinazioneUso.SelectedIndex)
    End Sub
End Class
