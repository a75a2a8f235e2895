' Edit panel for a single gas record that copies values between an Elementi.Gas object and the
' form controls, then saves or deletes the record through the base editor. Nuovo, Modifica and
' Duplica fill the controls with the change listener suspended, so loading a record does not mark
' it modified. Salva checks required fields and name uniqueness, writes the object to the database
' and records its new ID. Editing the heating values or the density recomputes both Wobbe indices
' and selects a family radio button, but only while the listener is active.
Imports System.Windows.Forms

Imports RensaTra
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ArchivioGenerale

Public Class UcEditGas
    Inherits SearchAndEdit.EditControlBase

    ''' <summary>
    ''' Database name, resolved once at construction and passed to every read, write and delete.
    ''' </summary>
    Dim nomeDB As String = ""

    Private gas As Elementi.Gas
    Private WithEvents dataListener As Controlli.DataChangeListener

#Region " Inizializzazione "

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not DesignMode Then
            Me.nomeDB = Programma.Nome_db()
            Me.gas = New Elementi.Gas()
            Me.dataListener = New Controlli.DataChangeListener()
            ' The listener raises DataChanged for controls registered here; that event is what
            ' sets Modificato.
            Me.dataListener.RegistraControllo(Me)
        End If
    End Sub

#End Region

#Region " Metodi per gestione record "

    Public Overrides Sub Nuovo()
        MyBase.Nuovo()

        ' A fresh object replaces the one from any previous record, so Salva and Elimina act on
        ' this new one.
        gas = New Elementi.Gas()
        dataListener.SospendiListener()
        InitCampiControllo()
        dataListener.AttivaListener()
        txtNome.Focus()
    End Sub

    Public Overrides Sub Modifica(ByVal IDElemento As Integer)
        MyBase.Modifica(IDElemento)

        ' The stored Wobbe values are shown as loaded: the listener is suspended while writing
        ' them, so txtPerWobbe_ValueChanged does not recompute them.
        gas.RetrieveFromDb(IDElemento, nomeDB)

        dataListener.SospendiListener()
        WriteCampiToControllo()
        dataListener.AttivaListener()
        txtNome.Focus()
    End Sub

    Public Overrides Sub Duplica(ByVal IDElemento As Integer)
        MyBase.Duplica(IDElemento)

        gas.RetrieveFromDb(IDElemento, nomeDB)
        dataListener.SospendiListener()
        WriteCampiToControllo()
        ' With ID 0, CheckCampi always queries the name, even though gas.Nome still holds the
        ' source record's name.
        gas.ID = 0
        Dim strNome As String = "Copia di " & gas.Nome
        If strNome.Length > 50 Then
            ' Remove(50) keeps 50 characters. For example, a 45-character name plus the 9
            ' characters of "Copia di " is 54, which is cut to 50.
            txtNome.Text = strNome.Remove(50)
        Else
            ' The name is set before the listener is reactivated, so the copy starts unmodified.
            txtNome.Text = strNome
        End If
        dataListener.AttivaListener()
        txtNome.Focus()
    End Sub

    Public Overrides Function Salva() As Boolean
        ' The Finally block restores the cursor on every path, including the early returns.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            Dim OK As Boolean = HelperUserControl.HelperTextBox.CampiObbligatoriCompilati(Me)
            If Not OK Then
                MsgBox(My.Resources.Uno_o_più_campi_obbligatori_no, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            End If

            OK = CheckCampi()
            If Not OK Then
                Return False
            End If

            ReadCampiFromControllo()
            gas.WriteOnDB(nomeDB)
            ' If the write leaves ID at 0, IDElemento becomes -1 before the base Salva runs.
            IDElemento = CInt(IIf(gas.ID = 0, -1, gas.ID))
            Dim result As Boolean = MyBase.Salva()
            Return result
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Function

    Public Overrides Function Elimina() As Boolean
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            ' The base Elimina runs only after the database delete reports success.
            Dim result As Boolean = DAGas.Delete(nomeDB, gas.ID)
            If Not result Then
                Return False
            Else
                result = MyBase.Elimina()
            End If
            Return result
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Function

#End Region

#Region " Metodi interni "

    Private Function CheckCampi() As Boolean
        'controllo unicità nome
        Dim nome As String = txtNome.Text
        Dim esisteNome As Boolean = False
        ' The database is skipped only for an existing record whose name is unchanged; for
        ' example, record 7 still named "Metano" makes no query, while renaming it to "Propano"
        ' does.
        If gas.ID = 0 OrElse nome <> gas.Nome Then
            esisteNome = DAGas.EsisteNomeGas(nomeDB, nome)
        End If
        If esisteNome Then
            Dim msg As String = String.Format(My.Resources.In_archivio_è_già_presente_un_0, nome)
            MsgBox(msg, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End If

        Return True
    End Function

    Private Sub InitCampiControllo()
        txtNome.Text = ""
        ' radioN is the default family for a blank record.
        radioN.Checked = True
        txtCalInf.Value = 0
        txtCalSup.Value = 0
        txtDensita.Value = 0
        txtViscosita.Value = 0
        txtMassa.Value = 0
        txtWobbeInf.Value = 0
        txtWobbeSup.Value = 0
    End Sub

    Private Sub WriteCampiToControllo()
        ' An exception is logged and swallowed, so controls after the failing assignment keep
        ' their previous values.
        Try
            txtNome.Text = gas.Nome
            txtCalInf.Value = gas.PotCalorificoInf
            txtCalSup.Value = gas.PotCalorificoSup
            txtDensita.Value = gas.DensitàRelativa
            txtViscosita.Value = gas.ViscositàCinematica
            txtMassa.Value = gas.MassaVolumica
            Select Case gas.Famiglia
                Case Archivi.Elementi.Gas.FamigliaGas.Nessuno
                    radioN.Checked = True
                Case Archivi.Elementi.Gas.FamigliaGas.Primo
                    radio1.Checked = True
                Case Archivi.Elementi.Gas.FamigliaGas.Secondo
                    radio2.Checked = True
                Case Archivi.Elementi.Gas.FamigliaGas.Terzo
                    radio3.Checked = True
            End Select
            txtWobbeInf.Value = gas.IndiceWobbeInf
            txtWobbeSup.Value = gas.IndiceWobbeSup

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Private Sub ReadCampiFromControllo()
        gas.Nome = txtNome.Text
        gas.PotCalorificoInf = CDbl(txtCalInf.Value)
        gas.PotCalorificoSup = CDbl(txtCalSup.Value)
        gas.DensitàRelativa = CDbl(txtDensita.Value)
        gas.ViscositàCinematica = CDbl(txtViscosita.Value)
        gas.MassaVolumica = CDbl(txtMassa.Value)
        ' If no radio button is checked, Famiglia keeps whatever value the object already had.
        If radioN.Checked Then
            gas.Famiglia = Archivi.Elementi.Gas.FamigliaGas.Nessuno
        ElseIf radio1.Checked Then
            gas.Famiglia = Archivi.Elementi.Gas.FamigliaGas.Primo
        ElseIf radio2.Checked Then
            gas.Famiglia = Archivi.Elementi.Gas.FamigliaGas.Secondo
        ElseIf radio3.Checked Then
            gas.Famiglia = Archivi.Elementi.Gas.FamigliaGas.Terzo
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+S and Esc are forwarded to the container through RaiseKeyDownShortcut instead of being
    ''' handled by the text box.
    ''' </summary>
    Private Function IsShortcutDaGestire(ByVal e As KeyEventArgs) As Boolean
        'ctrl-s, esc
        If e.Control AndAlso e.KeyCode = Keys.S Then
            Return True
        ElseIf e.KeyCode = Keys.Escape Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub RicalcolaIndiceWobbe()
        Try
            'inferiore
            Dim wobbeInf As Double = Elementi.Gas.CalcolaIndiceWobbe(CDbl(txtCalInf.Value), CDbl(txtDensita.Value))
            txtWobbeInf.Value = wobbeInf

            Dim wobbeSup As Double = Elementi.Gas.CalcolaIndiceWobbe(CDbl(txtCalSup.Value), CDbl(txtDensita.Value))
            txtWobbeSup.Value = wobbeSup

            ' The family is chosen from the upper index alone, overriding any manual radio
            ' selection.
            Dim famiglia = Elementi.Gas.GetFamigliaFromWobbe(wobbeSup)
            Select Case famiglia
                Case Archivi.Elementi.Gas.FamigliaGas.Nessuno
                    radioN.Checked = True
                Case Archivi.Elementi.Gas.FamigliaGas.Primo
                    radio1.Checked = True
                Case Archivi.Elementi.Gas.FamigliaGas.Secondo
                    radio2.Checked = True
                Case Archivi.Elementi.Gas.FamigliaGas.Terzo
                    radio3.Checked = True
            End Select
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub

#End Region

#Region " Eventi "

    Private Sub DataChanged(ByVal controllo As Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
        ' Any change while the listener is active marks the record modified, whatever the
        ' modificato argument says.
        MyBase.Modificato = True
    End Sub

    ''' <summary>
    ''' The two Wobbe fields are not in this list, so they do not forward the shortcuts.
    ''' </summary>
    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtNome.KeyDown, txtMassa.KeyDown, txtViscosita.KeyDown, txtCalSup.KeyDown, txtCalInf.KeyDown, txtDensita.KeyDown
        If IsShortcutDaGestire(e) Then
            RaiseKeyDownShortcut(e)
        End If
    End Sub

    Private Sub txtPerWobbe_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCalSup.ValueChanged, txtCalInf.ValueChanged, txtDensita.ValueChanged
        ' The listener is still Nothing if ValueChanged fires before the constructor assigns it,
        ' or when it is never created in design mode.
        If dataListener Is Nothing Then
            Exit Sub
        ElseIf dataListener.IsSospeso Then
            Exit Sub
        End If
        RicalcolaIndiceWobbe()
    End Sub

#End Region

End Class
