' Edits one pipe series record through a form control that the base class drives with Nuovo,
' Modifica, Duplica, Salva and Elimina. The record's single editable field is its description.
' Each entry point loads or resets the shared serie object and fills the text box while codeChange
' is set, so only user typing marks the record as modified. Salva and Elimina check the tube
' archive before writing or deleting. On a rule violation they show a warning and return False,
' and they log any exception instead of raising it.
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti.LogWriter
Imports TERMOLOG.Strumenti

Public Class UcEditSerieTubo

#Region "Dichiarazioni"

    ' DB
    Private nomeDB As String = ""
    ''' <summary>
    ''' Record being edited: Nuovo replaces it, Modifica and Duplica reload it in place, and Salva
    ''' writes it.
    ''' </summary>
    Private serie As SerieTubo

    ''' <summary>
    ''' True while code fills txtNome, so txtNome_TextChanged does not set Modificato for
    ''' programmatic changes.
    ''' </summary>
    Private codeChange As Boolean = False

#End Region

#Region "Costruttore"

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not DesignMode Then
            nomeDB = Programma.Nome_db
            serie = New SerieTubo()
        End If
    End Sub

#End Region

#Region "Gestione identificatore record"

    Public Overrides Sub Nuovo()
        MyBase.Nuovo()

        codeChange = True
        serie = New SerieTubo
        txtNome.Clear()
        txtNome.Focus()
        codeChange = False
    End Sub

    Public Overrides Sub Modifica(IDElemento As Integer)
        MyBase.Modifica(IDElemento)

        ' Carica dati dalla procedura
        codeChange = True
        serie.RetrieveFromDb(IDElemento, nomeDB)
        txtNome.Text = serie.Descrizione

        ' Inizializzazioni
        txtNome.Focus()
        codeChange = False
    End Sub

    Public Overrides Sub Duplica(IDElemento As Integer)
        MyBase.Duplica(IDElemento)
        codeChange = True
        serie.RetrieveFromDb(IDElemento, nomeDB)
        serie.ID = 0

        Dim nuovaDescrizione = "Copia di " + serie.Descrizione
        ' Keeps the name within 100 characters, and Remove(99) keeps the first 99. A 95-character
        ' description gives 104 characters with the prefix and is cut to 99.
        If nuovaDescrizione.Length > 100 Then
            txtNome.Text = nuovaDescrizione.Remove(99)
        Else
            txtNome.Text = nuovaDescrizione
        End If

        txtNome.Focus()
        codeChange = False
    End Sub

    Public Overrides Function Salva() As Boolean

        Cursor.Current = Cursors.WaitCursor

        Try

            Dim testo As String = txtNome.Text

            If String.IsNullOrEmpty(testo) Then
                MsgBox(My.Resources.Resources.Uno_o_più_campi_obbligatori_no, vbExclamation + vbOKOnly, My.Resources.Resources.Attenzione)
                Return False
            End If

            ' A duplicate name stops the save before WriteOnDB, so serie keeps its previous
            ' description.
            If ArchivioGenerale.DATubi.EsisteSerie(nomeDB, serie.ID, testo) Then
                Dim msg As String = String.Format(My.Resources.Resources.In_archivio_è_già_presente_una, testo)
                MsgBox(msg, vbExclamation + vbOKOnly, My.Resources.Resources.Attenzione)
                Return False
            End If

            serie.Descrizione = testo
            serie.WriteOnDB(nomeDB)
            ' An ID still 0 after writing is reported to the base class as -1.
            IDElemento = IIf(serie.ID = 0, -1, serie.ID)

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

            ' A series still in use is never deleted. A failed Delete also returns before the base
            ' class Elimina runs.
            If ArchivioGenerale.DATubi.IsSerieUsata(nomeDB, serie.ID) Then
                MsgBox(My.Resources.Resources.La_serie_non_può_essere_elimin, vbExclamation + vbOKOnly, My.Resources.Resources.Attenzione)
                Return False
            End If

            If Not ArchivioGenerale.DATubi.Delete(nomeDB, serie.ID) Then
                Return False
            End If

            Return MyBase.Elimina()
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)

            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

#End Region

#Region "Eventi"

    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNome.KeyDown
        If IsShortcutDaGestire(e) Then RaiseKeyDownShortcut(e)
    End Sub

    ''' <summary>
    ''' Only Ctrl+S and Escape are forwarded, so every other key stays with the text box.
    ''' </summary>
    Private Function IsShortcutDaGestire(ByVal e As KeyEventArgs) As Boolean
        If e.Control AndAlso e.KeyCode = Keys.S Then
            Return True
        ElseIf e.KeyCode = Keys.Escape Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        If codeChange Then Exit Sub
        Modificato = True
    End Sub
#End Region

End Class
