' Lets the user pick an activity through image check boxes shown as radio buttons, then a category
' from a list filled for that activity, and then shows the code and description derived from the
' pair. Checking a box reloads the category list and hides the info labels. Picking a category
' builds a temporary Pratica to fill those labels. MostraInForm shows the control as a dialog and
' reads back both choices. Controlla refuses confirmation until both are set.
Imports LOGICAL_ControlliBase.Controlli
Imports Archivi = TERMOLOG.Archivi.Antincendio
Imports DevComponents

Public Class ctrSelezioneAttivita
    ''' <summary>
    ''' Maps each activity value to its check box. It is filled by CaricaAttività and scanned by
    ''' Attività.
    ''' </summary>
    Private DictAttività As Dictionary(Of Archivi.Pratica.TIPO_ATTIVITA, LogicalCheckBox)


    ''' <summary>
    ''' Because of On Error Resume Next, a failure while showing the dialog is skipped. The ByRef
    ''' arguments are still read from the control's state, and the result keeps its default
    ''' DialogResult.None.
    ''' </summary>
    Public Shared Function MostraInForm(ByRef attivita As Archivi.Pratica.TIPO_ATTIVITA, ByRef categoria As UShort) As DialogResult
        On Error Resume Next
        Using f As New ctrSelezioneAttivita
            MostraInForm = LogicalUserControl.MostraInForm(f, "Crea una nuova pratica antincendio", True)
            attivita = f.Attività
            categoria = f.Categoria
        End Using
    End Function

    ''' <summary>
    ''' Gives the highlighted or plain bitmap for Att_74 and Att_75, and Nothing for any other
    ''' value.
    ''' </summary>
    Public Shared ReadOnly Property ImmagineAttività(ByVal Attività As Archivi.Pratica.TIPO_ATTIVITA, ByVal selezionata As Boolean) As Bitmap
        Get
            Select Case Attività
                Case Archivi.Pratica.TIPO_ATTIVITA.Att_74
                    Return IIf(selezionata, My.Resources.CENTRALE_TERMICA_over, My.Resources.CENTRALE_TERMICA)
                Case Archivi.Pratica.TIPO_ATTIVITA.Att_75
                    Return IIf(selezionata, My.Resources.AUTORIMESSA_over, My.Resources.AUTORIMESSA)
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        RegistraModifiche = False
    End Sub
    ''' <summary>
    ''' Returns the key of the first checked box in dictionary order. With no box checked it falls
    ''' back to Att_74, so callers cannot tell "nothing chosen" from Att_74 without checking the box
    ''' itself.
    ''' </summary>
    Public ReadOnly Property Attività() As Archivi.Pratica.TIPO_ATTIVITA
        Get
            For Each chk In DictAttività
                If chk.Value.Checked Then Return chk.Key
            Next
            Return Archivi.Pratica.TIPO_ATTIVITA.Att_74
        End Get
    End Property
    ''' <summary>
    ''' One-based category number. With no selection, SelectedIndex is -1, which gives 0.
    ''' </summary>
    Public ReadOnly Property Categoria() As UShort
        Get
            Return cmbCategoria.SelectedIndex + 1
        End Get
    End Property

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        Me.Font = New Font("arial", 10)
        Me.Padding = New Padding(30, 5, 30, 5)
        lblScelta.TextAlignment = StringAlignment.Center
        lblScelta.Font = New Font("arial", 12)

        ' Boxes are placed using the panel's width at this point, before it is docked.
        CaricaAttività()

        pnlAttività.Dock = DockStyle.Top
        pnlAttività.AutoSize = True
        pnlAttività.Padding = New Padding(0, 0, 0, 5)

        cmbCategoria.DropDownStyle = ComboBoxStyle.DropDownList
        ' Category selection and info stay hidden until an activity is checked.
        lblCategoria.Visible = False
        cmbCategoria.Visible = False
        lblCodice.Visible = False
        lblDescrizione.Visible = False
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        cmbCategoria.Font = Me.Font
    End Sub
    Public Overrides Function Controlla() As Boolean
        ' Checks the actual box state, because Attività returns Att_74 even when nothing is
        ' checked.
        If Not DictAttività(Attività).Checked Then
            LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Warning("Seleziona un'attività")
            Return False
        ElseIf Categoria <= 0 Then
            LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Warning("Seleziona una categoria dall'elenco")
            cmbCategoria.Focus()
            Return False
        Else
            'Impostare qui i controlli di validità dell'oggetto 
            Return MyBase.Controlla
        End If
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub
    Private Sub CaricaAttività()
        DictAttività = New Dictionary(Of Archivi.Pratica.TIPO_ATTIVITA, LogicalCheckBox)
        Dim att As Archivi.Pratica.TIPO_ATTIVITA
        ' Creates one box per enum value. Only the two known activities are positioned below.
        For Each att In [Enum].GetValues(GetType(Archivi.Pratica.TIPO_ATTIVITA))
            DictAttività.Add(att, CaricaCheckAttività(att))
        Next
        ' Places the pair symmetrically about the panel centre with a 40 px gap. For example, with
        ' a panel width of 600 and a box width of 280, Att_74 gets x = 300 - 280 - 20 = 0 and
        ' Att_75 gets x = 320.
        With DictAttività(Archivi.Pratica.TIPO_ATTIVITA.Att_74)
            .Location = New Point(pnlAttività.Width / 2 - .Width - 20, 10)
        End With
        With DictAttività(Archivi.Pratica.TIPO_ATTIVITA.Att_75)
            .Location = New Point(pnlAttività.Width / 2 + 20, 10)
        End With
    End Sub
    Private Function CaricaCheckAttività(att As Archivi.Pratica.TIPO_ATTIVITA) As LogicalCheckBox
        On Error Resume Next
        Dim ch As New LogicalCheckBox
        ch.Tag = att
        ch.Cursor = Cursors.Hand
        ch.Style = DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ch.FocusCuesEnabled = False
        ch.CheckBoxStyle = DotNetBar.eCheckBoxStyle.RadioButton
        ch.CheckBoxImageChecked = ImmagineAttività(att, True)
        ch.CheckBoxImageUnChecked = ImmagineAttività(att, False)
        ' The activity's description captions the box, and the box is wide enough for it beside the image.
        ch.Text = LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori.GetEnumDescription(att)
        ' The box is at least 280×80, or larger if the unchecked image is bigger.
        ch.Size = New Size(Math.Max(ch.CheckBoxImageUnChecked.Width, 280), Math.Max(ch.CheckBoxImageUnChecked.Height, 80))
        pnlAttività.Controls.Add(ch)
        ' With only the Top anchor, the box shifts horizontally by half of any change in the
        ' panel's width, so the pair stays centred after docking.
        ch.Anchor = AnchorStyles.Top
        AddHandler ch.CheckedChangedEx, AddressOf chkAttività_CheckedChanged
        Return ch
    End Function
    Private Sub CaricaCategorie()
        cmbCategoria.BeginUpdate()
        cmbCategoria.Items.Clear()
        ' Each item's position plus one is the category number passed to SettaAttività. For
        ' example, the fourth Att_75 entry becomes category 4.
        Select Case Attività
            Case Archivi.Pratica.TIPO_ATTIVITA.Att_74
                cmbCategoria.Items.Add("Potenzialità superiore a 116 kW (fino a 350 kW)")
                cmbCategoria.Items.Add("Potenzialità superiore a 350 kW (fino a 700 kW)")
                cmbCategoria.Items.Add("Potenzialità superiore a 700 kW")
            Case Archivi.Pratica.TIPO_ATTIVITA.Att_75
                cmbCategoria.Items.Add("Autorimesse o parcheggi, con superficie compresa tra 300 mq a 1000 mq")
                cmbCategoria.Items.Add("Autorimesse o parcheggi, con superficie compresa tra 1000 mq e 3000 mq")
                cmbCategoria.Items.Add("Ricovero di natanti ed aeromobili, con superficie compresa tra 500 mq e 1000 mq")
                cmbCategoria.Items.Add("Autorimesse o parcheggi, con superficie superiore a 3000 mq")
                cmbCategoria.Items.Add("Ricovero di natanti ed aeromobili, con superficie superiore a 1000 mq")
                cmbCategoria.Items.Add("Depositi di mezzi rotabili al chiuso, con superficie superiore a 1000 mq")
        End Select
        cmbCategoria.EndUpdate()
        cmbCategoria.FillDropDownWidth()

        ' Clearing the selection forces a fresh choice for the new activity, so Controlla fails
        ' until one is picked.
        cmbCategoria.SelectedIndex = -1
        lblCategoria.Visible = True
        cmbCategoria.Visible = True
        lblCodice.Visible = False
        lblDescrizione.Visible = False
    End Sub
    ''' <summary>
    ''' Errors from building the Pratica are skipped, and the labels are still made visible with
    ''' whatever text was assigned.
    ''' </summary>
    Private Sub MostraInfoAttività()
        On Error Resume Next
        ' A throwaway Pratica, used only to derive the code and description from the current
        ' activity and category.
        Dim p As Archivi.Pratica = New Archivi.Pratica
        p.SettaAttività(Attività, Categoria)
        lblCodice.Text = p.Codice
        lblDescrizione.Text = p.Descrizione
        lblCodice.Visible = True
        lblDescrizione.Visible = True
    End Sub
    Private Sub chkAttività_CheckedChanged(sender As Object, e As DotNetBar.Controls.CheckBoxXChangeEventArgs)
        CaricaCategorie()
    End Sub
    Private Sub cmbCategoria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCategoria.SelectedIndexChanged
        MostraInfoAttività()
    End Sub
End Class
