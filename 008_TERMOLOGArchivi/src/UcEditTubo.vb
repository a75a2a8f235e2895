' A user control for creating, editing, copying and deleting one pipe record (a Tubo) held in the
' database named at construction. A single Tubo instance is the working model: Nuovo replaces it,
' Modifica and Duplica fill it from the database, and its values are copied into the controls and
' read back before a save. While each of these methods writes to the controls, the change listener
' is suspended, so only user edits set Modificato. Salva checks required fields and name
' uniqueness before it writes the model, and Elimina deletes by the model's ID.
Imports RensaTra.HelperUserControl
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi

Public Class UcEditTubo

#Region "PROPIETA"

    Dim nomeDB As String = ""       'Nome del database da cui leggere i dati

    ''' <summary>
    ''' Every method shares this working model. Nuovo replaces it, while Modifica and Duplica reload
    ''' the same instance in place.
    ''' </summary>
    Dim tuboCorrente As Tubo

    ''' <summary>
    ''' Declared WithEvents so that DataChanged below is wired to it. It is created only outside
    ''' design mode.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

#End Region

#Region "METODI"

    Public Sub New()
        InitializeComponent()

        ' In the designer, database access, listener setup and combo filling are all skipped.
        If DesignMode = False Then
            'Inizio
            nomeDB = Programma.Nome_db()
            'Inizializzo l'elemento Tubo
            tuboCorrente = New Tubo
            dataListener = New RensaTra.Controlli.DataChangeListener
            dataListener.RegistraControllo(Me)
            ' The combo is filled once, in GetValues order, because Materiale is later stored and
            ' restored through SelectedIndex.
            PopolaComboMateriali()

            lookupProduttore.AggiungiNormativa = True

        End If
    End Sub

    Public Overrides Sub Nuovo()
        MyBase.Nuovo()
        tuboCorrente = New Tubo

        ' Suspending the listener stops the field reset from marking the record as modified.
        dataListener.SospendiListener()

        Me.InitCampiControllo()

        dataListener.AttivaListener()
        Me.txtNome.Focus()

    End Sub

    Public Overrides Sub Modifica(ByVal IDElemento As Integer)
        MyBase.Modifica(IDElemento)

        tuboCorrente.RetrieveFromDb(IDElemento, nomeDB)

        dataListener.SospendiListener()

        Me.WriteCampiToControllo()

        dataListener.AttivaListener()

        Me.txtNome.Focus()

    End Sub
    Public Overrides Sub Duplica(ByVal IDElemento As Integer)
        MyBase.Duplica(IDElemento)

        tuboCorrente.RetrieveFromDb(IDElemento, nomeDB)

        dataListener.SospendiListener()

        Me.WriteCampiToControllo()
        ' Clearing the ID detaches the copy from its source, so the name check and the save run
        ' with ID 0.
        tuboCorrente.ID = 0
        Dim nome As String = "Copia di " + tuboCorrente.Nome
        ' A source named with 45 characters gives a 54-character copy name, so only its first 49
        ' characters are kept.
        If nome.Length > 50 Then
            Me.txtNome.Text = nome.Remove(49)
        Else
            Me.txtNome.Text = nome
        End If
        ' The listener resumes only after the prefixed name is set, so that change alone does not
        ' set Modificato.
        dataListener.AttivaListener()

        Me.txtNome.Focus()

    End Sub

    Public Overrides Function Salva() As Boolean
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            ' Checks run in order (required fields, then unique name), and any failure returns
            ' False before the model is touched.
            If Not HelperTextBox.CampiObbligatoriCompilati(Me) Then
                MsgBox(My.Resources.Uno_o_più_campi_obbligatori_no, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                Return False
            End If

            If Not CheckCampi() Then Return False

            Me.ReadCampiFromControllo()
            tuboCorrente.WriteOnDB(nomeDB)
            ' An ID still at 0 after writing is reported as -1, and otherwise the stored ID is
            ' kept.
            Me.IDElemento = IIf(tuboCorrente.ID = 0, -1, tuboCorrente.ID)

            Return MyBase.Salva
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Function

    Public Overrides Function Elimina() As Boolean
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            ' A failed delete returns False before the base Elimina runs.
            If Not ArchivioGenerale.DATubi.Delete(nomeDB, tuboCorrente.ID) Then Return False
            Return MyBase.Elimina
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Function

    Private Function CheckCampi() As Boolean
        Dim nome As String = txtNome.Text
        ' The current ID is sent together with the typed name. A True result shows the message
        ' with the name filled in and blocks the save.
        If ArchivioGenerale.DATubi.EsisteNomeTubo(nomeDB, tuboCorrente.ID, nome) Then
            Dim msg As String = String.Format(My.Resources.In_archivio_è_già_presente_un_, nome)
            MsgBox(msg, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End If

        Return True
    End Function

    Private Sub PopolaComboMateriali()

        cmbMateriale.DataSource = Nothing
        cmbMateriale.Items.Clear()

        Dim values As Array = [Enum].GetValues(GetType(Tubo.MaterialeTubo))

        For Each valore As Tubo.MaterialeTubo In values
            cmbMateriale.Items.Add(valore.ToString)
        Next

    End Sub

    Private Sub InitCampiControllo()
        lookupProduttore.ID = -1
        txtNome.Text = ""
        lookupSerie.ID = -1
        txtDescrizione.Text = ""
        txtNote.Text = ""
        ' Index 0 selects the first material in enum order.
        cmbMateriale.SelectedIndex = 0
        txtDiamN.Value = 0
        txtDiamI.Value = 0
        txtSpessore.Value = 0
        txtScaUsato.Value = 0
        txtFilettatura.Value = 0
        txtMassa.Value = 0
        txtScaNuovo.Value = 0
        pictureBox.Immagine = Nothing
    End Sub

    Private Sub WriteCampiToControllo()

        Try
            lookupProduttore.ID = tuboCorrente.IDProduttore
            txtNome.Text = tuboCorrente.Nome
            lookupSerie.ID = tuboCorrente.IDSerie
            txtDescrizione.Text = tuboCorrente.Descrizione
            txtNote.Text = tuboCorrente.Note
            ' The stored material value is used directly as the combo index.
            cmbMateriale.SelectedIndex = tuboCorrente.Materiale
            txtDiamN.Value = tuboCorrente.DiamNominale
            txtDiamI.Value = tuboCorrente.DiamInterno
            txtSpessore.Value = tuboCorrente.Spessore
            txtScaUsato.Value = tuboCorrente.ScabrezzaUsato
            txtFilettatura.Text = tuboCorrente.Filettatura
            txtMassa.Value = tuboCorrente.MassaMetro
            txtScaNuovo.Value = tuboCorrente.ScabrezzaNuovo
            pictureBox.ByteImmagine = tuboCorrente.Immagine
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub

    Private Sub ReadCampiFromControllo()
        ' This mirrors WriteCampiToControllo, so a field added to one must be added to the other.
        tuboCorrente.IDProduttore = lookupProduttore.ID
        tuboCorrente.Nome = txtNome.Text
        tuboCorrente.IDSerie = lookupSerie.ID
        tuboCorrente.Descrizione = txtDescrizione.Text
        tuboCorrente.Note = txtNote.Text
        tuboCorrente.Materiale = cmbMateriale.SelectedIndex
        tuboCorrente.DiamNominale = txtDiamN.Value
        tuboCorrente.DiamInterno = txtDiamI.Value
        tuboCorrente.Spessore = txtSpessore.Value
        tuboCorrente.ScabrezzaUsato = txtScaUsato.Value
        tuboCorrente.Filettatura = txtFilettatura.Text
        tuboCorrente.MassaMetro = txtMassa.Value
        tuboCorrente.ScabrezzaNuovo = txtScaNuovo.Value
        tuboCorrente.Immagine = pictureBox.ByteImmagine

    End Sub

    ''' <summary>
    ''' Only Ctrl+S and Escape are treated as shortcuts. Every other key stays with the text box.
    ''' </summary>
    Private Function IsShortcutDaGestire(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        If e.Control AndAlso e.KeyCode = Keys.S Then Return True
        If e.KeyCode = Keys.Escape Then Return True
        Return False
    End Function

    Private Sub DataChanged(ByVal controllo As Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
        ' Any reported change sets Modificato to True, whatever value the modificato argument has.
        Me.Modificato = True
    End Sub

    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNome.KeyDown, txtDescrizione.KeyDown, txtNote.KeyDown, txtDiamI.KeyDown, txtDiamN.KeyDown, txtScaUsato.KeyDown, txtFilettatura.KeyDown, txtSpessore.KeyDown, txtScaNuovo.KeyDown, txtMassa.KeyDown
        If IsShortcutDaGestire(e) Then
            ' Shortcuts are passed to the base control through RaiseKeyDownShortcut.
            RaiseKeyDownShortcut(e)
        End If
    End Sub

#End Region

End Class
