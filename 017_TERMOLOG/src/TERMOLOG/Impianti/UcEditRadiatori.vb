' Edits one radiator record held in a clRadiatore instance, on top of the EditControlBase
' workflow. Nuovo, Modifica and Duplica each replace that instance and then fill the controls
' while the change listener is suspended, so loading does not count as a user edit. Any later edit
' raises DataChanged and sets Modificato. Salva checks the fields, copies the controls back into
' the instance, writes it and sets IDElemento before handing over to the base Salva. Elimina
' deletes the Caloriferi rows for the loaded ID through a direct SQL CE command.
Imports RensaTra.HelperUserControl
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports RensaTra.Controlli
Imports Syncfusion.Windows.Forms.Input

Namespace TERMOLOG.Impianti
Public Class UcEditRadiatori
    Inherits RensaTra.SearchAndEdit.EditControlBase

    ''' <summary>
    ''' Database name used only by Elimina to open its own connection; it is set in the constructor
    ''' outside design mode.
    ''' </summary>
    Dim nomeDB As String = ""
    ''' <summary>
    ''' The record being edited. It is replaced on every Nuovo, Modifica and Duplica, and Salva and
    ''' Elimina act on whatever instance is current.
    ''' </summary>
    Dim istanzaRad As clRadiatore

    Public Sub New()


        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
        If DesignMode = False Then
            nomeDB = Programma.Nome_dbImpianti
            istanzaRad = New clRadiatore

            'listener sui cambiamenti dei campi
            dataListener = New DataChangeListener
            ' The listener is registered first and then suspended, so setting up autocomplete and
            ' the material combo does not mark the control as modified. It is reactivated at the
            ' end of the constructor.
            dataListener.RegistraControllo(Me)
            dataListener.SospendiListener()

            'gestione immagine
            PictureBox1.Image = My.Resources.Radiatori

            'assegnamento degli autocomplete ai campi
            txtMarca.AutoCompleteCustomSource = helper.AutoCompleta()
            txtMarca.AutoCompleteSource = AutoCompleteSource.CustomSource
            txtMarca.AutoCompleteMode = AutoCompleteMode.SuggestAppend

            'carica i materiali possibili
            Varie.RiempiComboMateriali(cmbMateriale)
            ' Needs RiempiComboMateriali to have added at least one item, because setting
            ' SelectedIndex to 0 on an empty list throws ArgumentOutOfRangeException.
            cmbMateriale.SelectedIndex = 0

            'ricollego listener

            dataListener.AttivaListener()

        End If
    End Sub

    Public Overrides Sub Nuovo()
        MyBase.Nuovo()
        'istanzio istanza
        istanzaRad = New clRadiatore

        'initcampi
        dataListener.SospendiListener()
        ' Clearing runs with the listener suspended, so a new blank record starts with Modificato
        ' unchanged by the reset.
        InitCampiControllo()
        dataListener.AttivaListener()
    End Sub

    Public Overrides Sub Modifica(ByVal IDElemento As Integer)
        MyBase.Modifica(IDElemento)

        'istanzio istanza
        istanzaRad = New clRadiatore
        ' Modifica discards any previous instance and loads the record by ID before the fields are
        ' written.
        istanzaRad.readFromDB(IDElemento, Nothing)

        'write campi
        dataListener.SospendiListener()
        WriteCampiToControllo()
        dataListener.AttivaListener()
    End Sub

    Public Overrides Sub Duplica(ByVal IDElemento As Integer)
        MyBase.Duplica(IDElemento)

        'istanzio istanza
        istanzaRad = New clRadiatore
        istanzaRad.readFromDB(IDElemento, Nothing)

        'write campi
        dataListener.SospendiListener()
        ' The fields are written while idDB still holds the source ID. It is cleared only
        ' afterwards, so the controls show the source data but the instance no longer carries the
        ' source record's ID.
        WriteCampiToControllo()

        'indico nuovo radiatore
        istanzaRad.idDB = 0
        Dim nt As String = "Copia di " + istanzaRad.Tipo
        ' For example, a 195-character Tipo gives a 203-character name, and Remove(199) keeps its
        ' first 199 characters. A name of 200 characters or fewer is used unchanged.
        If nt.Length > 200 Then
            cmbTipo.Text = nt.Remove(199)
        Else
            cmbTipo.Text = nt
        End If
        cmbTipo.Focus()

        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Runs in order: required fields, then CheckValiditaCampi (which may replace empty Tipo,
    ''' Filettatura and Certificato with "-"), then reading the controls, writing to the DB and
    ''' setting the ID. Any failed check returns False before anything is written.
    ''' </summary>
    Public Overrides Function Salva() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try

            If HelperTextBox.CampiObbligatoriCompilati(Me) = False Then
                MsgBox(My.Resources.Uno_o_più_campi_obbligatori_no, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                Return False
            End If

            'controllo validità campi
            If CheckValiditaCampi() = False Then Return False

            'leggo nuovamente i campi dal controllo
            ReadCampiFromControllo()

            'scrivo i dati su DB
            istanzaRad.writeOnDB(Nothing, False)

            'gestisco l'ID
            IDElemento = IIf(istanzaRad.idDB = 0, -1, istanzaRad.idDB)

            ' At this point IDElemento holds the instance's idDB after writeOnDB, or -1 if idDB is
            ' still 0, as it is after Duplica unless writeOnDB changes it.
            Return MyBase.Salva
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            ' Any failure, including a CSng conversion, is logged and shown to the user, and the
            ' base Salva is skipped.
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Resources.Attenzione0)
            Return False
        Finally
            ' The cursor is restored on every path, including the early Return False branches.
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Deletes by the ID in istanzaRad, not by an argument, so it acts on whatever record Modifica
    ''' or Duplica last loaded. On any exception the error is logged, the base Elimina is skipped
    ''' and False is returned.
    ''' </summary>
    Public Overrides Function Elimina() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Dim _conn As SqlCeConnection
        Try
            'apro connessione
            clHelperDBSqlCE.ApriConnessione(_conn, nomeDB, False)

            'elimino dalla tabella dei radiatori
            Using comm As SqlCeCommand = _conn.CreateCommand()
                comm.CommandText = "DELETE FROM Caloriferi WHERE IDRadiatore = @IDRadiatore"
                ' The ID goes in as a parameter, not concatenated into the SQL text.
                comm.Parameters.AddWithValue("@IDRadiatore", istanzaRad.idDB)
                comm.ExecuteNonQuery()
            End Using

            Return MyBase.Elimina()
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
            ' The connection is closed in Finally, so it is released even when the DELETE or the
            ' base Elimina fails.
            clHelperDBSqlCE.ChiudiDB(_conn)
            _conn = Nothing
        End Try

    End Function

    Private Sub InitCampiControllo()
        RiempiCombo()
        txtMarca.Text = ""
        cmbMod.Text = ""
        cmbTipo.Text = ""
        ' Format uses the current culture. With Italian settings Format(1234.5, "#,##0.00") gives
        ' "1.234,50", and IsNumeric and CSng in the check and read steps accept that same form.
        txtA.Text = Format(0, "#,##0")
        txtB.Text = Format(0, "#,##0")
        txtC.Text = Format(0, "#,##0")
        txtD.Text = Format(0, "#,##0")
        txtCapacitaAcqua.Text = Format(0, "#,##0.00")
        txtQn.Text = Format(0, "#,##0.0")
        txtNCertificato.Text = ""
        txtEsponenteN.Text = Format(0, "#,##0.00")
        txtFilettatura.Text = ""
        txtCosto.Text = "0"
        PictureBox.Immagine = Nothing
        txtPeso.Text = Format(0, "#,##0.00")
        txtGn.Text = Format(0, "#,##0.00")
        txtDiffPress.Text = Format(0, "#,##0.00")
        chkPreferito.Checked = False
        chkPezzoUnico.Checked = False
    End Sub

    ''' <summary>
    ''' Fills every control from istanzaRad. Any exception is logged and swallowed, so controls
    ''' after the failing line keep their previous text.
    ''' </summary>
    Private Sub WriteCampiToControllo()
        Try
            txtMarca.Text = istanzaRad.Marca
            cmbMod.Text = istanzaRad.Modello
            cmbTipo.Text = istanzaRad.Tipo
            txtA.Text = Format(istanzaRad.a, "#,##0")
            txtB.Text = Format(istanzaRad.b, "#,##0")
            txtC.Text = Format(istanzaRad.c, "#,##0")
            txtD.Text = Format(istanzaRad.d, "#,##0")
            txtCapacitaAcqua.Text = Format(istanzaRad.Acqua, "#,##0.00")
            ' Qn is shown with one decimal, so a stored 512.34 appears as "512,3" (Italian) and is
            ' saved back as 512.3 on the next Salva.
            txtQn.Text = Format(istanzaRad.Qn, "#,##0.0")
            txtNCertificato.Text = istanzaRad.Certificato
            txtEsponenteN.Text = Format(istanzaRad.n, "#,##0.00")
            txtFilettatura.Text = istanzaRad.Filettatura
            cmbMateriale.Text = istanzaRad.Materiale
            txtCosto.Text = istanzaRad.Costo.ToString("#,##0.00")
            txtPeso.Text = Format(istanzaRad.Peso, "#,##0.00")
            txtGn.Text = Format(istanzaRad.gn, "#,##0.00")
            txtDiffPress.Text = Format(istanzaRad.hn, "#,##0.00")
            chkPreferito.Checked = istanzaRad.Preferito
            chkPezzoUnico.Checked = istanzaRad.PezzoUnico
            ' A name without a backslash is taken as a file inside
            ' Programma.Folder_ImmaginiPonti(). For example, "rad1.png" becomes that folder plus
            ' "rad1.png", while a value containing "\" is used as is. IIf evaluates both branches,
            ' so Path.Combine runs in either case.
            PictureBox.PathImmagine = IIf((istanzaRad.Immagine.Contains("\") = False), IO.Path.Combine(Programma.Folder_ImmaginiPonti(), istanzaRad.Immagine), istanzaRad.Immagine)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Empty numeric fields are read as 0. Non-numeric text makes CSng throw. CheckValiditaCampi lets
    ''' empty numeric fields through, and txtCosto is not checked there.
    ''' </summary>
    Private Sub ReadCampiFromControllo()
        istanzaRad.Marca = txtMarca.Text
        istanzaRad.Modello = cmbMod.Text
        istanzaRad.Tipo = cmbTipo.Text
        istanzaRad.a = LeggiSingle(txtA.Text)
        istanzaRad.b = LeggiSingle(txtB.Text)
        istanzaRad.c = LeggiSingle(txtC.Text)
        istanzaRad.d = LeggiSingle(txtD.Text)
        istanzaRad.Costo = LeggiSingle(txtCosto.Text)
        istanzaRad.Acqua = LeggiSingle(txtCapacitaAcqua.Text)
        istanzaRad.Qn = LeggiSingle(txtQn.Text)
        istanzaRad.Certificato = txtNCertificato.Text
        istanzaRad.n = LeggiSingle(txtEsponenteN.Text)
        istanzaRad.Filettatura = txtFilettatura.Text
        istanzaRad.Materiale = cmbMateriale.Text
        istanzaRad.Peso = LeggiSingle(txtPeso.Text)
        istanzaRad.gn = LeggiSingle(txtGn.Text)
        istanzaRad.hn = LeggiSingle(txtDiffPress.Text)
        istanzaRad.Preferito = chkPreferito.Checked
        ' Stores the picture box path, which after WriteCampiToControllo is the combined full path
        ' rather than the bare file name that was loaded.
        istanzaRad.Immagine = PictureBox.PathImmagine
        istanzaRad.PezzoUnico = chkPezzoUnico.Checked
    End Sub

    ''' <summary>
    ''' Text that is empty or only spaces reads as 0. For example, "  " gives 0 and "12,5" gives
    ''' 12.5 under Italian settings.
    ''' </summary>
    Private Function LeggiSingle(ByVal testo As String) As Single
        If Trim(testo) = "" Then Return 0
        Return CSng(testo)
    End Function

    ''' <summary>
    ''' Reloads the brand, model and type lists from the existing radiators. On Error Resume Next
    ''' means that if any list comes back Nothing, its ToArray call fails silently and the remaining
    ''' statements still run.
    ''' </summary>
    Private Sub RiempiCombo()
        On Error Resume Next
        On Error Resume Next
        Dim marche As List(Of String) = Nothing
        Dim modelli As List(Of String) = Nothing
        Dim tipi As List(Of String) = Nothing
        clRadiatore.MarcaModelloTipo(Nothing, marche, modelli, tipi)
        txtMarca.Items.Clear()
        txtMarca.Items.AddRange(marche.ToArray)
        cmbMod.Items.Clear()
        cmbMod.Items.AddRange(modelli.ToArray)
        cmbTipo.Items.Clear()
        cmbTipo.Items.AddRange(tipi.ToArray)
    End Sub


    ''' <summary>
    ''' Checks fields in screen order and stops at the first problem, showing a message and moving
    ''' focus to that field. Brand and model are required. Tipo, Filettatura and Certificato default
    ''' to "-" when empty. Numeric fields may be left empty.
    ''' </summary>
    Private Function CheckValiditaCampi() As Boolean
        If txtMarca.Text = "" Then
            MsgBox(My.Resources.Inserire_il_nome_del_produttor, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtMarca.Focus()
            Return False
        Else
            ' A result above 0 is the position of a forbidden character in the trimmed text and is
            ' shown in the message. Since the empty test uses the untrimmed text, a brand of only
            ' spaces passes it and reaches this check as an empty string.
            Dim i As Integer = clGlobal.controllaCaratteriVietati(Trim(txtMarca.Text), False)
            If i > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & i & My.Resources._del_produttore, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                txtMarca.Focus()
                Return False
            End If
        End If

        If cmbMod.Text = "" Then
            MsgBox(My.Resources.Inserire_il_nome_del_modello, MsgBoxStyle.Information, My.Resources.Attenzione0)
            cmbMod.Focus()
            Return False
        Else
            Dim i As Integer = clGlobal.controllaCaratteriVietati(Trim(cmbMod.Text), False)
            If i > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & i & My.Resources._del_modello, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                cmbMod.Focus()
                Return False
            End If
        End If

        ' Filling in "-" here changes the control itself, so ReadCampiFromControllo later saves
        ' "-" rather than an empty type.
        If cmbTipo.Text = "" Then
            cmbTipo.Text = "-"
        Else
            Dim i As Integer = clGlobal.controllaCaratteriVietati(Trim(cmbTipo.Text), False)
            If i > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & i & My.Resources._del_nome, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                cmbTipo.Focus()
                Return False
            End If
        End If

        ' An empty field passes; LeggiSingle will read it as 0.
        If txtA.Text <> "" Then
            If IsNumeric(txtA.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe10, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtA.Focus()
                Return False
            End If
        End If
        If txtB.Text <> "" Then
            If IsNumeric(txtB.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe11, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtB.Focus()
                Return False
            End If
        End If
        If txtC.Text <> "" Then
            If IsNumeric(txtC.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe12, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtC.Focus()
                Return False
            End If
        End If
        If txtD.Text <> "" Then
            If IsNumeric(txtD.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe13, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtD.Focus()
                Return False
            End If
        End If
        If txtCapacitaAcqua.Text <> "" Then
            If IsNumeric(txtCapacitaAcqua.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe14, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtCapacitaAcqua.Focus()
                Return False
            End If
        End If
        If txtQn.Text <> "" Then
            If IsNumeric(txtQn.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe15, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtQn.Focus()
                Return False
            End If
        End If
        If txtEsponenteN.Text <> "" Then
            If IsNumeric(txtEsponenteN.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe16, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtEsponenteN.Focus()
                Return False
            End If
        End If
        If txtGn.Text <> "" Then
            If IsNumeric(txtGn.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe17, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtGn.Focus()
                Return False
            End If
        End If
        If txtDiffPress.Text <> "" Then
            If IsNumeric(txtDiffPress.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe18, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtDiffPress.Focus()
                Return False
            End If
        End If
        If txtPeso.Text <> "" Then
            If IsNumeric(txtPeso.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe19, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtPeso.Focus()
                Return False
            End If
        End If

        ' As with Tipo, an empty thread field becomes "-" in the control before it is read back.
        If txtFilettatura.Text = "" Then
            txtFilettatura.Text = "-"
        Else
            Dim i As Integer = clGlobal.controllaCaratteriVietati(Trim(txtFilettatura.Text), False)
            If i > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & i & My.Resources._della_filettatura, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                txtFilettatura.Focus()
                Return False
            End If
        End If

        If txtNCertificato.Text = "" Then
            txtNCertificato.Text = "-"
        Else
            Dim i As Integer = clGlobal.controllaCaratteriVietati(Trim(txtNCertificato.Text), False)
            If i > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & i & My.Resources._del_certificato, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                txtNCertificato.Focus()
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Ctrl+S matches whenever Control is held, so Ctrl+Shift+S also matches. Escape matches with
    ''' any modifiers.
    ''' </summary>
    Private Function IsShortcutDaGestire(ByVal e As KeyEventArgs) As Boolean
        If e.Control AndAlso e.KeyCode = Keys.S Then
            Return True
        ElseIf e.KeyCode = Keys.Escape Then
            Return True
        End If

        Return False
    End Function

    Private WithEvents dataListener As DataChangeListener

    ''' <summary>
    ''' Sets Modificato on every notification, whatever the modificato argument says. Loading code
    ''' suspends the listener to avoid this.
    ''' </summary>
    Private Sub DataChanged(ByVal controllo As System.Windows.Forms.Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
        Me.Modificato = True
    End Sub

    ''' <summary>
    ''' Only the keys accepted by IsShortcutDaGestire are passed to the base shortcut handler; all
    ''' other keys reach the text fields normally.
    ''' </summary>
    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCapacitaAcqua.KeyDown, txtA.KeyDown, txtB.KeyDown, txtC.KeyDown, txtD.KeyDown, txtCosto.KeyDown, txtDiffPress.KeyDown, txtEsponenteN.KeyDown, txtFilettatura.KeyDown, txtGn.KeyDown, txtMarca.KeyDown, txtNCertificato.KeyDown, txtPeso.KeyDown, txtQn.KeyDown
        If IsShortcutDaGestire(e) Then
            MyBase.RaiseKeyDownShortcut(e)
        End If
    End Sub

End Class
End Namespace
