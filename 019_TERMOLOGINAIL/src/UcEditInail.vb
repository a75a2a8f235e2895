' A user control for editing one INAIL office record. Modifica loads the record by ID into the
' shared ufficio object and fills the text boxes; Salva checks mandatory fields, copies the boxes
' back into that same object and writes it to the database named by Programma.Nome_db. A
' DataChangeListener flags the control as modified when the user edits, and it is paused while
' Modifica fills the fields. Ctrl+S and Escape in the text boxes are passed to the base class as
' shortcuts.
Imports TERMOLOG.Elementi
Imports TERMOLOG.INAIL.Elementi
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports RensaTra.HelperUserControl
Imports RensaTra.Controlli


Public Class UcEditInail
    Inherits RensaTra.SearchAndEdit.EditControlBase

    Private nomeDB As String = ""
    Private ufficio As TERMOLOG.INAIL.Elementi.Inail
    Private WithEvents dataListener As DataChangeListener

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The database name, record object and listener are only created outside design mode, so
        ' Modifica and Salva rely on this branch having run.
        If Not Me.DesignMode Then
            nomeDB = Programma.Nome_db()
            ufficio = New TERMOLOG.INAIL.Elementi.Inail()
            Me.dataListener = New DataChangeListener()
            Me.dataListener.RegistraControllo(Me)
        End If
    End Sub

    Public Overrides Sub Modifica(ByVal IDElemento As Integer)
        MyBase.Modifica(IDElemento)
        ufficio.RetrieveFromDb(IDElemento, nomeDB)
        Me.dataListener.SospendiListener()      'Mentre scrivo i valori non voglio che scatenano l'evento di change
        Me.WriteCampiToControllo()
        ' The listener is reactivated only after filling, so only later user edits set Modificato.
        Me.dataListener.AttivaListener()
        txtSede.Focus()
    End Sub
    Public Overrides Function Salva() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try
            'Controllo che siano compilati i campi obbligatori
            If Not HelperTextBox.CampiObbligatoriCompilati(Me) Then
                MsgBox("Uno o più campi obbligatori non sono stati compilati", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            End If
            Me.ReadCampiFromControllo()
            If Not ufficio.WriteOnDB(nomeDB) Then
                MsgBox("Il salvataggio non è riuscito", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            End If
            ' An Id of 0 after writing becomes -1; otherwise the written Id is kept, for example
            ' 42 gives IDElemento 42.
            Me.IDElemento = IIf(ufficio.Id = 0, -1, ufficio.Id)
            Return MyBase.Salva()

        Catch ex As Exception
            ' Any exception, including a non-numeric CAP, is logged and reported as a failed save;
            ' Finally restores the cursor in every case.
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Private Sub WriteCampiToControllo()
        ' The province is shown as a name looked up in the database and is never read back.
        txtProvincia.Text = ufficio.GetNomeProvincia(nomeDB)
        txtSede.Text = ufficio.Sede
        txtIndirizzo.Text = ufficio.Indirizzo
        txtCAP.Text = ufficio.CAP
        txtTel.Text = ufficio.Telefono
        txtFax.Text = ufficio.Fax
        txtMail.Text = ufficio.Email
        txtPec.Text = ufficio.PEC
    End Sub
    Private Sub ReadCampiFromControllo()
        ufficio.Sede = ControlliStringhe.controlloStringaDaRegistrare(Me.txtSede.Text, False)
        ufficio.Indirizzo = ControlliStringhe.controlloStringaDaRegistrare(Me.txtIndirizzo.Text, False)
        ' The CAP is parsed as an integer and padded to five digits, so "123" becomes "00123";
        ' non-numeric text throws.
        ufficio.CAP = If(String.IsNullOrEmpty(Me.txtCAP.Text), String.Empty, CInt(Me.txtCAP.Text).ToString("D5"))
        ufficio.Telefono = IIf(String.IsNullOrEmpty(Me.txtTel.Text), String.Empty, Me.txtTel.Text)
        ufficio.Fax = IIf(String.IsNullOrEmpty(Me.txtFax.Text), String.Empty, Me.txtFax.Text)
        ufficio.Email = IIf(String.IsNullOrEmpty(Me.txtMail.Text), String.Empty, Me.txtMail.Text)
        ufficio.PEC = IIf(String.IsNullOrEmpty(Me.txtPec.Text), String.Empty, Me.txtPec.Text)
    End Sub
    Private Function IsShortcutDaGestire(ByVal e As KeyEventArgs) As Boolean
        If (e.Control AndAlso e.KeyCode = Keys.S) Then
            Return True
        ElseIf e.KeyCode = Keys.[Escape] Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub DataChanged(ByVal controllo As System.Windows.Forms.Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
        ' The modificato argument is ignored, so every notification sets Modificato to True.
        MyBase.Modificato = True
    End Sub
    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIndirizzo.KeyDown, txtSede.KeyDown, txtCAP.KeyDown, txtFax.KeyDown, txtTel.KeyDown, txtMail.KeyDown, txtPec.KeyDown
        If IsShortcutDaGestire(e) Then
            MyBase.RaiseKeyDownShortcut(e)
        End If
    End Sub

    Private Sub UcEditInail_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
