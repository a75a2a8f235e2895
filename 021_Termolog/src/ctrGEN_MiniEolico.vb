''' <summary>
''' Provides a form control for entering or editing one generator record, with a name, a nominal
''' power, a type, an installation year, twelve production values and the building units it serves.
''' The constructor builds a change listener and sets up the controls. A caller may assign
''' istanzaGeneratore first and then must call New_Load, which fills the type list and, through
''' Mostra, loads either defaults or the stored record. Registra checks the fields with
''' controlliCampi and writes them into a new or existing entry of pEdificio.MiniEolici. Modificato
''' combines the listener's own change detection with the flag that FlipModificato sets.
''' </summary>
Public Class ctrGEN_MiniEolico

    ''' <summary>
    ''' The generator being edited. Nothing means Registra will create a new one and add it to the
    ''' building.
    ''' </summary>
    Private pIstanzaGeneratore As Archivi.cl_MiniEolico
    ''' <summary>
    ''' Watches the controls registered on ExpandablePanel1. It is suspended whenever the code fills
    ''' fields itself, so loading is not counted as a user edit.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    Private pProgettoCorrente As Archivi.clProgetto
    Private pEdificio As Archivi.Edificio.Edificio

    ''' <summary>
    ''' Explicit dirty flag, set only through FlipModificato and ORed with the listener's state in
    ''' Modificato.
    ''' </summary>
    Private pModificato As Boolean

#Region "proprietà"

    ''' <summary>
    ''' Set this before New_Load to edit an existing record. Registra replaces it with the matching
    ''' instance taken from the building's list.
    ''' </summary>
    Public Property istanzaGeneratore As Archivi.cl_MiniEolico
        Get
            Return pIstanzaGeneratore
        End Get
        Set(ByVal value As Archivi.cl_MiniEolico)
            pIstanzaGeneratore = value
        End Set
    End Property

    ''' <summary>
    ''' Reports False while no listener exists, as in design mode, where the constructor does not
    ''' create one.
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then
                Return False
            Else
                Return dataListener.IsDataChanged OrElse pModificato
            End If
        End Get
    End Property

#End Region

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        If Not Me.DesignMode Then
            ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
            dataListener = New RensaTra.Controlli.DataChangeListener()
            dataListener.RegistraControllo(ExpandablePanel1)
            ' Suspended around initForm so that configuring the text boxes does not register as
            ' changes.
            dataListener.SospendiListener()
            Call initForm()
            dataListener.AttivaListener()
        End If
    End Sub

    Private Sub initForm()
        ' Any setup step that raises an error is skipped and the remaining steps still run.
        On Error Resume Next

        Me.BackColor = Color.White
        Call Strumenti.RibbonControl.initExpandable(ExpandablePanel1, True, False, True)

        With ListViewUI
            .View = View.Details
            .LabelEdit = False
            .AllowColumnReorder = True
            .CheckBoxes = True
            .FullRowSelect = True
            .GridLines = True
            .Sorting = Windows.Forms.SortOrder.Ascending
            .HeaderStyle = ColumnHeaderStyle.None
            .Columns.Clear()
            ' A single headerless column, as wide as the control minus the vertical scrollbar, so
            ' a long unit list does not also need horizontal scrolling.
            .Columns.Add("", .Width - SystemInformation.VerticalScrollBarWidth, HorizontalAlignment.Left)
        End With

        ' Every numeric box gets 100000 and 0 as arguments. The power box takes its third argument
        ' from Strumenti.Formattazione.DecimaliW, while the twelve boxes use 2.
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtPot, 100000, Strumenti.Formattazione.DecimaliW, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_1, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_2, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_3, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_4, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_5, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_6, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_7, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_8, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_9, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_10, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_11, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtQEolico_12, 100000, 2, 0)
    End Sub

    ''' <summary>
    ''' "Fotovoltaico" is offered only for projects where IsLombardia is False. The last item is
    ''' then preselected, so with two items index 1 is chosen and with one item index 0. Mostra may
    ''' later overwrite that choice with the stored Tipo.
    ''' </summary>
    Public Sub New_Load(ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _FolderTemp As String, ByVal _progettoCorrente As Archivi.clProgetto)
        dataListener.SospendiListener()
        pEdificio = _Edificio
        pProgettoCorrente = _progettoCorrente
        cmbTipo.Items.Clear()
        cmbTipo.Items.Add("Minieolico")
        If Not pProgettoCorrente.IsLombardia Then
            cmbTipo.Items.Add("Fotovoltaico")
        End If
        cmbTipo.SelectedIndex = cmbTipo.Items.Count - 1
        Call Mostra()

        ' Listening resumes only after all fields are filled. FlipModificato(False) then resets
        ' the listener, so the loaded values become the unchanged baseline.
        dataListener.AttivaListener()
        FlipModificato(False)
        Call SetFocus()
    End Sub

    ''' <summary>
    ''' Rebuilds the unit list and the fields. The units come from Archivi.ClGlobal.edificio rather
    ''' than pEdificio, and each item's Tag holds the unit GUID used for matching and saving.
    ''' </summary>
    Sub Mostra()
        On Error Resume Next
        ListViewUI.BeginUpdate()
        ListViewUI.Items.Clear()
        'carico i nomi delle unita immobiliari (senza no IE) e salvo il GUID in TAG
        For Each obj_UI As Archivi.Edificio.UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari
            Dim s As New ListViewItem(obj_UI.Nome)
            s.Tag = obj_UI.GUID
            ListViewUI.Items.Add(s)
            s = Nothing
        Next
        ListViewUI.EndUpdate()

        ' Defaults are written first and then overwritten below only when an existing generator is
        ' being edited.
        txtNomeGen.Text = My.Resources.Nuovo_generatore
        txtPot.Value = 0
        txtAnnoInstallazione.Text = pProgettoCorrente.AnnoCostruzione
        txtQEolico_1.Value = 0
        txtQEolico_2.Value = 0
        txtQEolico_3.Value = 0
        txtQEolico_4.Value = 0
        txtQEolico_5.Value = 0
        txtQEolico_6.Value = 0
        txtQEolico_7.Value = 0
        txtQEolico_8.Value = 0
        txtQEolico_9.Value = 0
        txtQEolico_10.Value = 0
        txtQEolico_11.Value = 0
        txtQEolico_12.Value = 0

        If istanzaGeneratore Is Nothing Then Exit Sub

        'Modifico il precedente
        txtNomeGen.Text = istanzaGeneratore.Nome
        txtPot.Value = istanzaGeneratore.potNomEl
        ' Tipo is stored as a combo index, so its meaning depends on the item order built in
        ' New_Load. An index the list does not contain raises an error that On Error Resume Next
        ' passes over.
        cmbTipo.SelectedIndex = istanzaGeneratore.Tipo
        txtAnnoInstallazione.Text = istanzaGeneratore.annoInstallazione
        txtQEolico_1.Value = istanzaGeneratore.Out.Q_Phv_el_out(0)
        txtQEolico_2.Value = istanzaGeneratore.Out.Q_Phv_el_out(1)
        txtQEolico_3.Value = istanzaGeneratore.Out.Q_Phv_el_out(2)
        txtQEolico_4.Value = istanzaGeneratore.Out.Q_Phv_el_out(3)
        txtQEolico_5.Value = istanzaGeneratore.Out.Q_Phv_el_out(4)
        txtQEolico_6.Value = istanzaGeneratore.Out.Q_Phv_el_out(5)
        txtQEolico_7.Value = istanzaGeneratore.Out.Q_Phv_el_out(6)
        txtQEolico_8.Value = istanzaGeneratore.Out.Q_Phv_el_out(7)
        txtQEolico_9.Value = istanzaGeneratore.Out.Q_Phv_el_out(8)
        txtQEolico_10.Value = istanzaGeneratore.Out.Q_Phv_el_out(9)
        txtQEolico_11.Value = istanzaGeneratore.Out.Q_Phv_el_out(10)
        txtQEolico_12.Value = istanzaGeneratore.Out.Q_Phv_el_out(11)

        ' Checks the item whose Tag matches each stored GUID. Stored GUIDs that match no listed
        ' unit are ignored, and the inner loop stops at the first match.
        For Each gIgGUID As String In istanzaGeneratore.listGUID_UI
            For Each Item As ListViewItem In ListViewUI.Items
                If Item.Tag = gIgGUID Then
                    Item.Checked = True
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns False, with nothing written, when validation fails. Otherwise it copies every field
    ''' into the generator and rebuilds its unit associations. On Error Resume Next lets a failing
    ''' assignment be skipped, and the function still ends by returning True.
    ''' </summary>
    Function Registra() As Boolean
        On Error Resume Next

        If Not controlliCampi() Then Return False

        If istanzaGeneratore Is Nothing Then
            istanzaGeneratore = New Archivi.cl_MiniEolico()
            ' A new generator joins the building list before its fields are set, so the list holds
            ' the same object that is filled below.
            pEdificio.MiniEolici.Add(istanzaGeneratore)
        Else
            ' An existing generator is looked up again by GUID, so the edits land on the instance
            ' the building list holds.
            istanzaGeneratore = pEdificio.MiniEolici.Find(istanzaGeneratore.GUID)
        End If

        istanzaGeneratore.Nome = txtNomeGen.Text
        istanzaGeneratore.potNomEl = txtPot.Value
        istanzaGeneratore.Tipo = cmbTipo.SelectedIndex
        istanzaGeneratore.annoInstallazione = txtAnnoInstallazione.Text

        istanzaGeneratore.Out.Q_Phv_el_out(0) = txtQEolico_1.Value
        istanzaGeneratore.Out.Q_Phv_el_out(1) = txtQEolico_2.Value
        istanzaGeneratore.Out.Q_Phv_el_out(2) = txtQEolico_3.Value
        istanzaGeneratore.Out.Q_Phv_el_out(3) = txtQEolico_4.Value
        istanzaGeneratore.Out.Q_Phv_el_out(4) = txtQEolico_5.Value
        istanzaGeneratore.Out.Q_Phv_el_out(5) = txtQEolico_6.Value
        istanzaGeneratore.Out.Q_Phv_el_out(6) = txtQEolico_7.Value
        istanzaGeneratore.Out.Q_Phv_el_out(7) = txtQEolico_8.Value
        istanzaGeneratore.Out.Q_Phv_el_out(8) = txtQEolico_9.Value
        istanzaGeneratore.Out.Q_Phv_el_out(9) = txtQEolico_10.Value
        istanzaGeneratore.Out.Q_Phv_el_out(10) = txtQEolico_11.Value
        istanzaGeneratore.Out.Q_Phv_el_out(11) = txtQEolico_12.Value

        'elimino i precedenti associazioni UI->GenS
        istanzaGeneratore.listGUID_UI = New List(Of String)
        For Each Item As ListViewItem In ListViewUI.Items
            If Item.Checked Then istanzaGeneratore.listGUID_UI.Add(Item.Tag)
        Next

        FlipModificato(False)
        Registra = True
    End Function

    ''' <summary>
    ''' Has no effect while the listener is suspended, so calls made during loading are ignored.
    ''' Passing False also resets the listener so Modificato turns False, while True marks the
    ''' control dirty without touching the listener.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)
        If dataListener.IsSospeso Then Exit Sub

        pModificato = Valore
        If Not Valore Then dataListener.ResetListener()

    End Sub

#Region "funzioni private"
    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, showing a message and focusing
    ''' the offending control.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        On Error Resume Next

        If txtNomeGen.Text.Trim = "" Then
            MsgBox(My.Resources.Il_nome_del_generatore_è_neces, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNomeGen.Focus()
            Return False
        End If

        Dim Valore As Double
        Valore = txtPot.Value
        If Valore <= 0 Then
            MsgBox(My.Resources.Indica_la_potenza_elettrica_no, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtPot.Focus()
            Return False
        End If

        ' The twelve values are judged only by their sum. For example, all zeros give 0 and are
        ' rejected, while a single 5 with eleven zeros passes.
        Valore = txtQEolico_1.Value
        Valore += txtQEolico_2.Value
        Valore += txtQEolico_3.Value
        Valore += txtQEolico_4.Value
        Valore += txtQEolico_5.Value
        Valore += txtQEolico_6.Value
        Valore += txtQEolico_7.Value
        Valore += txtQEolico_8.Value
        Valore += txtQEolico_9.Value
        Valore += txtQEolico_10.Value
        Valore += txtQEolico_11.Value
        Valore += txtQEolico_12.Value
        If Valore <= 0 Then
            MsgBox(My.Resources.Indica_la_producibilità_del_ge, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtQEolico_1.Focus()
            Return False
        End If


        ' At least one unit must be checked before the generator can be saved.
        Dim checked As Boolean = False
        For Each Item As ListViewItem In ListViewUI.Items
            If Item.Checked Then checked = True
        Next
        If Not checked Then
            MsgBox(My.Resources.E_necessario_selezionare_le_un, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            ListViewUI.Focus()
            Return False
        End If

        Return True
    End Function
#End Region

    ''' <summary>
    ''' Called at the end of New_Load so the user starts typing in the name field.
    ''' </summary>
    Private Sub SetFocus()
        txtNomeGen.Focus()
    End Sub

End Class
