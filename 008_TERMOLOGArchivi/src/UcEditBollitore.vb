' Provides the edit panel for one boiler catalogue record, moving values between an
' Elementi.Bollitore object and the form's controls. Nuovo, Modifica and Duplica load or reset the
' shared bollitore field and fill the controls. Salva validates the controls, copies them back
' into the object and writes it to the database before calling the base method. A
' DataChangeListener flags the control as modified whenever the user edits a field. Every
' programmatic fill is wrapped in SospendiListener/AttivaListener so that loading values does not
' count as a user change.
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Archivi.Elementi.Bollitore
Imports RensaTra.Controlli
Imports System.Windows
Imports TERMOLOG.Strumenti

''' <summary>Usercontrol per la gestione dell'edit dell'elemento Catalogo Bollitori</summary>
Public Class UcEditBollitore

    Inherits RensaTra.SearchAndEdit.EditControlBase

    ''' <summary>
    ''' Filled once in the constructor and passed to every DABollitori call as the database to use.
    ''' </summary>
    Private nomeDB$ = ""            'variabile contenente il path ed il nome del db

    Private bollitore As Elementi.Bollitore

    ''' <summary>
    ''' Registered on the whole control in the constructor, so edits to any child control reach
    ''' DataChanged.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener 'Oggetto utilizzato per tenere traccia delle modifiche sui controlli data
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not DesignMode Then
            nomeDB = Strumenti.Programma.Nome_db()
            bollitore = New Elementi.Bollitore()

            dataListener = New DataChangeListener()
            dataListener.RegistraControllo(CType(Me, Windows.Forms.Control))

            'popolo la combo dei servizi
            PopolaComboServizi()


            lookupProduttore.AggiungiNormativa = False
            lookupProduttore.setFont()

            btnPreferito.Image = My.Resources.FavoriteStar_16x16

        End If

    End Sub

    Public Overrides Sub Nuovo()
        ' Suspending the listener around InitCampiControllo keeps the cleared fields from marking
        ' the record as modified.
        MyBase.Nuovo()
        bollitore = New Elementi.Bollitore()
        dataListener.SospendiListener()
        InitCampiControllo()
        dataListener.AttivaListener()
        txtNome.Focus()
    End Sub

    Public Overrides Sub Modifica(IDElemento As Integer)
        MyBase.Modifica(IDElemento)
        ' The record is loaded into the shared object before the controls are filled, because
        ' WriteCampiToControllo reads from bollitore.
        bollitore.RetrieveFromDb(IDElemento)

        dataListener.SospendiListener()
        Me.WriteCampiToControllo()
        dataListener.AttivaListener()

        txtNome.Focus()
    End Sub


    Public Overrides Sub Duplica(IDElemento As Integer)
        MyBase.Duplica(IDElemento)

        bollitore.RetrieveFromDb(IDElemento)
        dataListener.SospendiListener()

        ' The controls are filled from the source record while the listener is still suspended, so
        ' the copy starts unmodified until the user edits it.
        Me.WriteCampiToControllo()

        'Modifico alcuni campi
        bollitore.ID = 0

        ' The new name is only put in txtNome, and Salva reads it from there. For example, a
        ' 45-character name becomes 54 characters with the prefix, and Remove(49) keeps the first
        ' 49.
        Dim valoreNome = "Copia di " & bollitore.Nome
        ' mi assicuro che non superi la dimensione di 50 caratteri
        If valoreNome.Length > 50 Then
            txtNome.Text = valoreNome.Remove(49)

        Else
            txtNome.Text = valoreNome
        End If

        dataListener.AttivaListener()
        txtNome.Focus()

    End Sub

    Public Overrides Function Salva() As Boolean

        Cursor.Current = Cursors.WaitCursor

        Try
            ' The checks run in order: required fields, then name uniqueness, and only then are
            ' the controls copied and saved. Any failure returns False without writing anything.
            If Not RensaTra.HelperUserControl.HelperTextBox.CampiObbligatoriCompilati(CType(Me, Control)) Then
                MsgBox(My.Resources.Uno_o_più_campi_obbligatori_no, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            End If

            If Not CheckCampi() Then
                Return False
            End If

            Me.ReadCampiFromControllo()
            bollitore.WriteOnDB()
            ' If the object still has ID 0 after the write, the base class receives -1 instead of
            ' 0.
            IDElemento = CInt(IIf(bollitore.ID = 0, -1, bollitore.ID))
            Return MyBase.Salva()


        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    Public Overrides Function Elimina() As Boolean

        Cursor.Current = Cursors.WaitCursor

        Try
            ' If the delete fails, the base Elimina is skipped and the method reports failure.
            If Not DABollitori.Delete(nomeDB, bollitore.ID) Then Return False

            Return MyBase.Elimina()

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' controlla che in archivio non sia già presente un bollitore con lo stesso nome
    ''' </summary>
    Private Function CheckCampi() As Boolean
        'controllo che non sia già presente un bollitore con questo nome
        Dim nomeBollitore As String = txtNome.Text

        ' The current ID is passed along with the name so the check can tell the record being
        ' edited apart from others with the same name.
        If DABollitori.EsisteNomeBollitore(nomeDB, bollitore.ID, nomeBollitore) Then
            Dim messaggio As String = String.Format(My.Resources.In_archivio_è_già_presente_un_, nomeBollitore)
            MsgBox(messaggio, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End If

        Return True
    End Function
#Region "Sezione di metodi Gestione Dati e Controlli"

    Private Sub PopolaComboServizi()

        ' The data source is cleared before Items.Clear, because a ComboBox refuses direct item
        ' changes while it is data-bound.
        cmbServizio.DataSource = Nothing
        cmbServizio.Items.Clear()

        ' Items are added in the order Enum.GetValues returns them, which is the order of their
        ' numeric values. That order is what the index arithmetic in the read and write methods
        ' relies on.
        For Each uteVal As Elementi.Bollitore.ServizioBollitore In [Enum].GetValues(GetType(Elementi.Bollitore.ServizioBollitore))
            cmbServizio.Items.Add(ServizioToString(uteVal))
        Next uteVal

    End Sub


    Private Sub InitCampiControllo()
        'inizializzo il controlo
        lookupProduttore.ID = -1
        txtNome.Text = ""
        txtModello.Text = ""
        ' The first service entry is the default for a new record.
        cmbServizio.SelectedIndex = 0
        txtKboll.Value = 0
        txtVolume.Value = 0
        txtSpessore.Value = 0
        txtSuperficie.Value = 0
        txtLambda.Value = 0
        pictureBox.Immagine = Nothing
        ' New records start marked as favourite.
        btnPreferito.Checked = True
        CambiaImmaginePreferito()

    End Sub

    ''' <summary>Sposta i dati dall'oggeto al control</summary>
    Private Sub WriteCampiToControllo()
        ' If one assignment throws, the controls after it keep their initial values.
        InitCampiControllo()
        Try

            lookupProduttore.ID = bollitore.IDProduttore
            txtNome.Text = bollitore.Nome
            txtModello.Text = bollitore.Modello
            ' The combo index is one less than the enum value, so value 1 selects index 0.
            cmbServizio.SelectedIndex = bollitore.Servizio - 1
            txtKboll.Value = bollitore.Kboll
            txtVolume.Value = bollitore.Volume
            txtSpessore.Value = bollitore.Spessore
            txtSuperficie.Value = bollitore.Superficie
            ' Lambda goes through the text property and CStr, unlike the other numeric fields,
            ' which set Value.
            txtLambda.Text = CStr(bollitore.Lambda)
            pictureBox.ByteImmagine = bollitore.Immagine

            btnPreferito.Checked = bollitore.Preferito
            CambiaImmaginePreferito()


        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub

    ''' <summary>Sposta i dati dal control all'oggetto</summary>
    Private Sub ReadCampiFromControllo()

        bollitore.IDProduttore = lookupProduttore.ID
        bollitore.Nome = txtNome.Text
        bollitore.Modello = txtModello.Text
        ' This is the inverse of the write mapping: index 0 is stored as enum value 1.
        bollitore.Servizio = CType(cmbServizio.SelectedIndex + 1, Elementi.Bollitore.ServizioBollitore)
        bollitore.Kboll = CDbl(txtKboll.Value)
        bollitore.Volume = CDbl(txtVolume.Value)
        bollitore.Spessore = CDbl(txtSpessore.Value)
        bollitore.Superficie = CDbl(txtSuperficie.Value)
        ' If the lambda text is not numeric, CDbl throws here, and Salva's handler catches it.
        bollitore.Lambda = CDbl(txtLambda.Text)
        bollitore.Immagine = pictureBox.ByteImmagine

        bollitore.Preferito = btnPreferito.Checked

    End Sub

#End Region

#Region "Metodi per la gestione delle shortcut e modifiche"
    Private Function IsShortcutDaGestire(e As KeyEventArgs) As Boolean
        'Ctrl + s:  salva

        If ((e.Control = True AndAlso e.KeyCode = Keys.S)) Then _
            Return True

        'Esc: ESCi
        If e.KeyCode = Keys.Escape Then Return True

        Return False
    End Function

    'Gestioni delle modifiche
    Private Sub DataChanged(controllo As Windows.Forms.Control, modificato As Boolean) Handles dataListener.DataChanged
        ' The modificato argument is ignored, so any reported change sets the flag to True and
        ' nothing here ever clears it.
        Me.Modificato = True
    End Sub

#End Region

#Region "Sezione metodi degli eventi dei controlli"
    ''' <summary>
    ''' Only Ctrl+S and Escape are forwarded as shortcuts. All other keys are left to the text
    ''' boxes.
    ''' </summary>
    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNome.KeyDown, txtKboll.KeyDown,
        txtVolume.KeyDown, txtSuperficie.KeyDown,
        txtLambda.KeyDown, txtSpessore.KeyDown, txtModello.KeyDown

        If IsShortcutDaGestire(e) Then
            RaiseKeyDownShortcut(e)
        End If
    End Sub

#End Region


    Private Sub btnPreferito_CheckedChanged(sender As Object, e As EventArgs) Handles btnPreferito.CheckedChanged
        CambiaImmaginePreferito()
    End Sub

    ''' <summary>
    ''' Called after every programmatic change of Checked, as well as from the event, so the star
    ''' image always matches the state.
    ''' </summary>
    Private Sub CambiaImmaginePreferito()
        If btnPreferito.Checked = True Then
            btnPreferito.Image = My.Resources.FavoriteStar_16x16
        Else
            btnPreferito.Image = My.Resources.NOFavoriteStar_16x16
        End If
    End Sub
End Class
