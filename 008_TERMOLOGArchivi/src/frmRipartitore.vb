''' <summary>
''' Shows and edits one Elementi.clRipartitore record, chosen by ID, in a modal dialog. The
''' constructor runs initForm to set the image, the reading-mode choices and the brand autocomplete.
''' On Shown, Mostra loads the record and fills the fields when ID is above zero. OK runs
''' controlliCampi and then Registra, and the dialog returns OK only when the write succeeds.
''' Duplica stores a copy of the saved record under a new model name and points pID at the copy.
''' </summary>
Public Class frmRipartitore

#Region "Variabili"
    Private pID As Integer
    Private pnomeDB As String

    Public Property ID() As Integer
        Get
            Return pID
        End Get
        Set(ByVal value As Integer)
            pID = value
        End Set
    End Property


    Public Property nomeDB() As String
        Get
            Return pnomeDB
        End Get
        Set(ByVal value As String)
            pnomeDB = value
        End Set
    End Property
#End Region

#Region "Oggetti"
#End Region

#Region "Metodi"

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    ''' <summary>
    ''' ID is set after initForm, and the Long argument is narrowed to Integer by the ID setter.
    ''' </summary>
    Public Sub New(ByVal _id As Long)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
        Me.ID = _id

    End Sub

    Private Sub frmRipartitore_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Any failure while loading is skipped, so fields may stay partly filled and focus still
        ' goes to the brand box.
        On Error Resume Next
        Me.Mostra()
        Me.txtMArca.Focus()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' A failed check keeps the dialog open so the user can correct the field that got focus.
        If controlliCampi() = False Then
            Exit Sub
        End If

        Try
            ' When nothing is written, the dialog stays open with no message; exceptions, such as
            ' a number CInt cannot parse, are shown instead.
            If Not Me.Registra() Then Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End Try
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub initForm()
        ' Errors are skipped, so a failure in any step, such as loading autocomplete, does not
        ' stop the form from being built.
        On Error Resume Next
        Me.CtrImage1.pctImmagine.Image = My.Resources._720020
        Me.Label5.Text = "ΔT commut."
        Me.cmbLetturaDati.Items.Clear()
        Me.cmbLetturaDati.Items.AddRange(New String() {"Wireless", "Ottica", "Wireless+Ottica"})

        ' ACQUISIRE L'AUTOCOMPLETAMENTO
        Me.txtMArca.AutoCompleteCustomSource = Elementi.clCollezione_Ripartitori.AutoComplete("marca")
        Me.txtMArca.AutoCompleteMode = AutoCompleteMode.Suggest
        Me.txtMArca.AutoCompleteSource = AutoCompleteSource.CustomSource
    End Sub

    Private Function controlliCampi() As Boolean
        ' Only brand and model are required; text made only of spaces counts as empty.
        On Error Resume Next
        If Me.txtMArca.Text.Trim = "" Then
            MsgBox(My.Resources.La_marca_è_necessaria, MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.txtMArca.Focus()
            Return False
        ElseIf txtModello.Text.Trim = "" Then
            MsgBox(My.Resources.Il_modello_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.txtModello.Focus()
            Return False
        End If

        Return True
    End Function

#Region "ROUTINE DI ROTTURA"
    Sub Mostra()
        On Error Resume Next

        Dim clr As New Elementi.clRipartitore

        ' An ID of zero or below means a new record, and the fields keep their designer values.
        If pID > 0 Then
            clr.readFromDB(Me.ID, Nothing)
        Else
            Exit Sub
        End If

        With clr
            Me.txtMArca.Text = .Marca
            Me.txtModello.Text = .Modello
            Me.txtTipo.Text = .Tipo
            Me.txtCodice.Text = .Codice
            Me.txtDescrizione.Text = .Descrizione
            Me.txtCapitolato.Text = .Capitolato


            Me.txtL.Text = .L
            Me.txtH.Text = .H
            Me.txtP.Text = .P
            Me.txtTmin.Text = .Tmin
            Me.txtTMax.Text = .Tmax
            Me.CtrImage1.NomeImmagine = .Immagine
            Me.Checkprf.Checked = .Preferito
            Me.chkSondaEsterna.Checked = .SondaEsterna
            Me.cmbLetturaDati.Text = .LetturaDati

            ' RIPARTITORI RADIANTI
            Me.txtPMaxRad.Text = .PMaxRad.ToString("N2")
            Me.txtDt.Text = .DtCommutazione.ToString("N2")
            Me.txtDurata.Text = .DurataBatterie.ToString("N2")

        End With

    End Sub

    Function Registra() As Boolean
        ' Any active error handler is turned off, so errors reach the Try in OK_Button_Click and
        ' the OK button's handler exits before closing the dialog.
        On Error GoTo 0

        Dim clr As New Elementi.clRipartitore

        ' Reading the stored record first means properties not set below keep their saved values;
        ' a new record starts from the class defaults.
        If pID > 0 Then
            clr.readFromDB(Me.ID, Nothing)
        End If

        With clr
            .Marca = Me.txtMArca.Text
            .Modello = Me.txtModello.Text
            .Tipo = Me.txtTipo.Text
            .Codice = Me.txtCodice.Text
            .Descrizione = Me.txtDescrizione.Text
            .Capitolato = Me.txtCapitolato.Text

            ' Empty text leaves the property as it is; other text that CInt cannot convert
            ' raises an error that reaches the caller, and the record is not written.
            If Me.txtL.Text <> "" Then .L = CInt(Me.txtL.Text)
            If Me.txtH.Text <> "" Then .H = CInt(Me.txtH.Text)
            If Me.txtP.Text <> "" Then .P = CInt(Me.txtP.Text)
            If Me.txtTmin.Text <> "" Then .Tmin = CInt(Me.txtTmin.Text)
            If Me.txtTMax.Text <> "" Then .Tmax = CInt(Me.txtTMax.Text)

            .Autore = Strumenti.Abilitazione.CodiceClienteStrong
            .DataModifica = Now
            .Immagine = Me.CtrImage1.NomeImmagine
            .Preferito = Me.Checkprf.Checked
            .SondaEsterna = Me.chkSondaEsterna.Checked
            .LetturaDati = Me.cmbLetturaDati.Text
            ' RIPARTITORI RADIANTI
            If Me.txtPMaxRad.Text <> "" Then .PMaxRad = Me.txtPMaxRad.Text
            If Me.txtDt.Text <> "" Then .DtCommutazione = Me.txtDt.Text
            If Me.txtDurata.Text <> "" Then .DurataBatterie = Me.txtDurata.Text

            .Programma = Strumenti.Programma.NomeProgrammaEnh("")

            ' RicavatoDa and Percorso are cleared on every save.
            .RicavatoDa = ""
            .Percorso = ""
        End With

        ' writeOnDB gives 0 when nothing was written; the window then stays open.
        Return clr.writeOnDB(Nothing, False) <> 0
    End Function

    Sub Duplica()
        On Error Resume Next

        ' A record that has never been saved cannot be duplicated.
        If Me.pID = 0 Then
            Exit Sub
        End If

        ' The fields are reloaded so the prompt and the checks use the stored brand and model.
        Me.Mostra()
        Dim nome As String = InputBox(Me.txtMArca.Text & " - " & Me.txtModello.Text, "Duplica", "Copia di " & Me.txtModello.Text)
        ' Cancelling the prompt or clearing its text returns an empty string and stops here.
        If nome = "" Then
            Exit Sub
        End If

        If controlliCampi() = False Then
            Exit Sub
        End If

        Dim clr As New Elementi.clRipartitore
        clr.readFromDB(Me.pID, Nothing)
        clr.Modello = nome
        ' The copy drops the original's ID and GUID, so it keeps neither identity.
        clr.ID = 0
        clr.GUID = Guid.NewGuid.ToString
        clr.Autore = Strumenti.Abilitazione.CodiceClienteStrong
        clr.Programma = Strumenti.Programma.NomeProgrammaEnh("")
        clr.writeOnDB(Nothing, False)
        ' The form now refers to the copy, but the fields still show the original until Mostra
        ' runs again.
        Me.ID = clr.ID
    End Sub

#End Region

#End Region

End Class
