' A user control that edits one MontaScala record, tracks whether the user has changed it, and
' links it to the building units picked in a checked list. The constructor fills the combo boxes
' from enum descriptions. The host then sets Montascala and calls New_Load, which lists the units
' and then copies the record into the controls. Registra checks the input, writes the controls
' back into the same object and clears the modified flag. The unit choice is stored in GUID_UI as
' unit GUIDs joined with "|".
Imports TERMOLOG.Archivi
Imports RensaTra.Controlli


Public Class ctrMontaSCALE

    Property Montascala As MontaScala
    Private pModificato As Boolean

    ''' <summary>
    ''' True when the listener has seen a change in the registered controls, or when pModificato was
    ''' set to True. It is False while there is no listener.
    ''' </summary>
    Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then
                Return False
            Else
                Return dataListener.IsDataChanged OrElse pModificato
            End If

        End Get
        Set(value As Boolean)
            pModificato = value
            ' Setting False also resets the listener, so edits made before saving no longer count
            ' as changes.
            If value = False Then dataListener.ResetListener()
        End Set
    End Property

    Private WithEvents dataListener As DataChangeListener

    Sub New()
        InitializeComponent()

        ' Registering TableLayoutPanel1 and then suspending the listener keeps the combo filling
        ' in initForm from counting as a user edit.
        dataListener = New DataChangeListener()
        dataListener.RegistraControllo(Me.TableLayoutPanel1)
        dataListener.SospendiListener()

        initForm()
        dataListener.AttivaListener()
    End Sub

    Private Sub initForm()
        On Error Resume Next
        PictureBox1.Image = Archivi.My.Resources.Resources.scalamobile_24


        cmbDestinazioneUso.BeginUpdate()
        cmbDestinazioneUso.Items.Clear()
        ' Items are added in GetValues order, which sorts by enum value. Mostra and Registra use
        ' SelectedIndex as the enum value, so this only works while each enum's values run 0, 1,
        ' 2… without gaps.
        For Each itm As Archivi.MontaScala.E_DESTINAZIONE_USO_SCALA In [Enum].GetValues(GetType(MontaScala.E_DESTINAZIONE_USO_SCALA))
            cmbDestinazioneUso.Items.Add(Archivi.Globale.GetEnumDescription(itm))
        Next
        cmbDestinazioneUso.EndUpdate()

        cmbTipoMontascala.BeginUpdate()
        cmbTipoMontascala.Items.Clear()
        For Each itm As Archivi.MontaScala.E_TIPOLOGIA_MONTASCALE In [Enum].GetValues(GetType(MontaScala.E_TIPOLOGIA_MONTASCALE))
            cmbTipoMontascala.Items.Add(Archivi.Globale.GetEnumDescription(itm))
        Next
        cmbTipoMontascala.EndUpdate()

        cmbNumFermate.BeginUpdate()
        cmbNumFermate.Items.Clear()
        For Each itm As Archivi.MontaScala.E_NUMERO_FERMATE_MONTASCALE In [Enum].GetValues(GetType(MontaScala.E_NUMERO_FERMATE_MONTASCALE))
            cmbNumFermate.Items.Add(Archivi.Globale.GetEnumDescription(itm))
        Next
        cmbNumFermate.EndUpdate()

        cmbComando.BeginUpdate()
        cmbComando.Items.Clear()
        For Each itm As Archivi.MontaScala.E_TIPOLOGIA_COMANDO_MONTASCALE In [Enum].GetValues(GetType(MontaScala.E_TIPOLOGIA_COMANDO_MONTASCALE))
            cmbComando.Items.Add(Archivi.Globale.GetEnumDescription(itm))
        Next
        cmbComando.EndUpdate()

        cmbIlluminazione.BeginUpdate()
        cmbIlluminazione.Items.Clear()
        For Each itm As Archivi.MontaScala.E_TIPOLOGIA_ILLUMINAZIONE_MONTASCALE In [Enum].GetValues(GetType(MontaScala.E_TIPOLOGIA_ILLUMINAZIONE_MONTASCALE))
            cmbIlluminazione.Items.Add(Archivi.Globale.GetEnumDescription(itm))
        Next
        cmbIlluminazione.EndUpdate()
    End Sub

    ''' <summary>
    ''' The listener is reset and stays suspended while the controls are filled. After loading,
    ''' Modificato therefore reflects only what the user changes.
    ''' </summary>
    Sub New_Load()
        dataListener.ResetListener()
        dataListener.SospendiListener()
        MostraUI()
        Mostra()
        dataListener.AttivaListener()
    End Sub




#Region " UI "
    Private Sub MostraUI()
        ListView1.BeginUpdate()
        ListView1.Items.Clear()

        For Each UI As Archivi.Edificio.UnitàImmobiliare In clGlobal.edificio.UnitàImmobiliari
            Dim e As New ListViewItem(UI.Nome)
            ' The item's Name holds the unit GUID. Mostra finds items by this key and GetUI reads
            ' it back.
            e.Name = UI.GUID
            ListView1.Items.Add(e)
        Next
        ListView1.EndUpdate()
    End Sub
#End Region

#Region " Registra / Mostra / Controlla "


    Public Sub Mostra()
        On Error Resume Next

        ' A new record with a building of exactly one unit gets that unit preselected, so it
        ' passes the check in Controlla without the user picking anything.
        If Montascala Is Nothing Then
            Montascala = New MontaScala
            If clGlobal.edificio.UnitàImmobiliari.Count = 1 Then Montascala.GUID_UI = clGlobal.edificio.UnitàImmobiliari(0).GUID
        End If

        txtNome.Text = Montascala.Nome
        txtMarca.Text = Montascala.Marca
        txtModello.Text = Montascala.Modello
        ' Setting this index fires cmbDestinazioneUso_SelectedIndexChanged, which overwrites
        ' txtNumCorse. The stored Cd_input is written further down and so replaces that default.
        cmbDestinazioneUso.SelectedIndex = Montascala.DestinazioneUso
        cmbTipoMontascala.SelectedIndex = Montascala.Tipologia
        cmbNumFermate.SelectedIndex = Montascala.N_stop
        txtNumAscensori.Value = Montascala.Nasc
        chkInverter.Checked = Montascala.PresenzaInverter
        chkManovraCollettiva.Checked = Montascala.ManovraCollettiva
        txtNumCorse.Text = Montascala.Cd_input
        txtCorsaMax.Text = Montascala.h
        txtPortataImpianto.Text = Montascala.P
        chkSpegnimentoIll.Checked = Montascala.SpegimentoIlluminazioneInSosta
        cmbIlluminazione.SelectedIndex = Montascala.TipologiaIlluminazione
        cmbComando.SelectedIndex = Montascala.TipologiaComando

        Dim lstUI = Montascala.GUID_UI.Split("|")
        For c = 0 To lstUI.Length - 1
            ' This relies on MostraUI having run first. If a GUID has no matching item, including
            ' the single empty string that Split returns for an empty GUID_UI, the (0) index fails
            ' and On Error Resume Next moves on to the next GUID.
            ListView1.Items.Find(lstUI(c), False)(0).Checked = True
        Next

    End Sub

    Public Function Registra() As Boolean
        'Registra il modello
        If Not Controlla() Then
            Return False
        End If


        Montascala.Nome = txtNome.Text
        Montascala.Marca = txtMarca.Text
        Montascala.Modello = txtModello.Text
        Montascala.DestinazioneUso = cmbDestinazioneUso.SelectedIndex
        Montascala.Tipologia = cmbTipoMontascala.SelectedIndex
        Montascala.N_stop = cmbNumFermate.SelectedIndex
        Montascala.Nasc = txtNumAscensori.Value
        Montascala.PresenzaInverter = chkInverter.Checked
        Montascala.ManovraCollettiva = chkManovraCollettiva.Checked
        Montascala.Cd_input = txtNumCorse.Text
        Montascala.h = txtCorsaMax.Text
        Montascala.P = txtPortataImpianto.Text
        Montascala.SpegimentoIlluminazioneInSosta = chkSpegnimentoIll.Checked
        Montascala.TipologiaIlluminazione = cmbIlluminazione.SelectedIndex
        Montascala.TipologiaComando = cmbComando.SelectedIndex
        Montascala.GUID_UI = GetUI()

        ' FlipModificato does nothing while the listener is suspended. Otherwise it clears the
        ' flag and resets the listener.
        FlipModificato(False)

        Return True
    End Function

    Private Function Controlla() As Boolean
        On Error Resume Next
        ' A name made only of blanks counts as empty because of Trim.
        If txtNome.Text.Trim = "" Then
            MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information,
                    My.Resources.Attenzione)
            txtNome.Focus()
            Return False
        End If

        If GetUI() = "" Then
            MsgBox(My.Resources.Seleziona_almeno_una_unità_imm, MsgBoxStyle.Information,
                   My.Resources.Attenzione)
            ListView1.Focus()
            Return False
        End If

        Return True
    End Function

    Sub FlipModificato(ByVal Valore As Boolean)
        If dataListener.IsSospeso Then Return

        Modificato = Valore
    End Sub
#End Region

#Region " Estrai UI "
    ''' <summary>
    ''' Returns the Names of the checked items joined by "|", e.g. two checked units A and B give
    ''' "A|B". It returns an empty string when none are checked, which Controlla rejects.
    ''' </summary>
    Private Function GetUI() As String
        On Error Resume Next
        Dim lstUI As New List(Of String)
        For c As Integer = 0 To ListView1.Items.Count - 1
            If ListView1.Items(c).Checked Then lstUI.Add(ListView1.Items(c).Name)
        Next

        If lstUI.Count = 0 Then Return String.Empty

        Return String.Join("|", lstUI)

    End Function
#End Region


    Private Sub txtNumAscensori_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumAscensori.ValueChanged
        On Error Resume Next
        ' Collective control can only be set when there is more than one lift.
        chkManovraCollettiva.Enabled = txtNumAscensori.Value > 1
    End Sub

    Private Sub cmbIlluminazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIlluminazione.SelectedIndexChanged
        ' The switch-off-when-idle option is only enabled for lighting types with index 2 or
        ' higher.
        chkSpegnimentoIll.Enabled = cmbIlluminazione.SelectedIndex >= 2
    End Sub

    Private Sub cmbDestinazioneUso_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDestinazioneUso.SelectedIndexChanged
        ' Each change of intended use replaces whatever the user typed with the default number of
        ' runs for that use.
        txtNumCorse.Text = MontaScala.GetNumCorse(cmbDestinazioneUso.SelectedIndex)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked
        Dim flgCheck As Boolean
        ' LinkLabel1 checks every unit and LinkLabel2 unchecks every unit.
        If sender Is LinkLabel1 Then flgCheck = True
        ListView1.BeginUpdate()
        For c = 0 To ListView1.Items.Count - 1
            ListView1.Items(c).Checked = flgCheck
        Next
        ListView1.EndUpdate()
    End Sub
End Class
