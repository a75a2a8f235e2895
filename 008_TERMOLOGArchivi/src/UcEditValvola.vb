' Edits a single safety-valve record in a Windows Forms control. Nuovo, Modifica and Duplica load
' a new or database-read ValvolaSicurezza into the controls, and Salva copies the controls back
' into it and writes it to the database named by Strumenti.Programma.Nome_db. A DataChangeListener
' registered on the whole control sets Modificato on user edits. Each fill done from code is
' wrapped in SospendiListener/AttivaListener, so loading does not mark the record as changed and
' does not start the pressure recalculation prompts. Entering taratura, sovrappressione or scarto
' offers to recompute the nominal and closing pressures as percentages of taratura.
Imports TERMOLOG.Archivi.Elementi

Public Class UcEditValvola
    Private nomeDB As String = ""
    Private valvola As ValvolaSicurezza

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not Me.DesignMode Then
            nomeDB = Strumenti.Programma.Nome_db
            valvola = New ValvolaSicurezza
            dataListener = New RensaTra.Controlli.DataChangeListener
            ' Every control inside this one is watched, and each change reaches DataChanged below.
            dataListener.RegistraControllo(Me)

            ' The combos are filled once here, because later SelectedIndex assignments of 0 or of
            ' the stored attacco need their items to exist.
            PopolaComboRaccordi()
        End If
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on DataChanged can bind to it. It stays Nothing
    ''' until the constructor assigns it, which the Validated handlers check for.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    Public Overrides Sub Nuovo()
        MyBase.Nuovo()

        valvola = New ValvolaSicurezza

        ' While the listener is suspended, clearing the fields neither sets Modificato nor lets
        ' the Validated handlers prompt, because they exit when IsSospeso is true.
        dataListener.SospendiListener()
        InitCampiControllo()
        dataListener.AttivaListener()

        TabControl.SelectedIndex = 0

        txtNome.Focus()
    End Sub

    Public Overrides Sub Modifica(IDElemento As Integer)
        MyBase.Modifica(IDElemento)

        ' The same valvola instance is refilled from the database rather than replaced.
        valvola.RetrieveFromDb(IDElemento, nomeDB)

        dataListener.SospendiListener()
        WriteCampiToControllo()
        dataListener.AttivaListener()

        TabControl.SelectedIndex = 0

        txtNome.Focus()
    End Sub

    Public Overrides Sub Duplica(IDElemento As Integer)
        MyBase.Duplica(IDElemento)

        valvola.RetrieveFromDb(IDElemento, nomeDB)
        dataListener.SospendiListener()
        WriteCampiToControllo()
        ' Id is cleared after the controls are filled, so the copy no longer refers to the source
        ' record's Id when Salva writes it.
        valvola.Id = 0
        Dim nomeDupl As String = "Copia di " & valvola.Nome
        ' Remove(49) keeps the first 49 characters. For example, a 60-character name becomes 49
        ' characters, while a name of exactly 50 is kept unchanged.
        If nomeDupl.Length > 50 Then
            txtNome.Text = nomeDupl.Remove(49)
        Else
            txtNome.Text = nomeDupl
        End If
        dataListener.AttivaListener()

        TabControl.SelectedIndex = 0

        txtNome.Focus()
    End Sub

    Public Overrides Function Salva() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Stops before touching valvola when a mandatory text box is empty, so the in-memory
            ' record stays as it was loaded.
            If Not RensaTra.HelperUserControl.HelperTextBox.CampiObbligatoriCompilati(Me) Then
                MsgBox(My.Resources.Uno_o_più_campi_obbligatori_no, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            End If

            ' The controls must be read into valvola before WriteOnDB, otherwise the previously
            ' loaded values would be written.
            ReadCampiFromControllo()

            valvola.WriteOnDB(nomeDB)

            ' After writing, an Id still at 0 is reported as -1; otherwise IDElemento takes the Id
            ' now held by valvola.
            IDElemento = IIf(valvola.Id = 0, -1, valvola.Id)

            ' The result of the base Salva becomes the result of the whole save.
            Return MyBase.Salva()
        Catch ex As Exception
            ' Any failure while reading or writing is logged and reported as an unsuccessful save,
            ' not rethrown.
            Strumenti.LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Public Overrides Function Elimina() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try

            ' Deletes by the Id of the currently loaded valvola. When the delete returns false,
            ' the base Elimina is not called.
            Dim eliminato As Boolean = ArchivioGenerale.DAValvolaSicurezza.Delete(nomeDB, valvola.Id)
            If Not eliminato Then
                Return False
            End If

            Return MyBase.Elimina()
        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Private Sub PopolaComboRaccordi()
        cmbEntrata.DataSource = Nothing
        cmbEntrata.Items.Clear()
        cmbUscita.DataSource = Nothing
        cmbUscita.Items.Clear()

        ' Items are added in the enum's value order, so a combo index is the position of the
        ' attacco. ReadCampiFromControllo and WriteCampiToControllo store and restore that index
        ' directly.
        Dim raccordi As Array = [Enum].GetValues(GetType(ValvolaSicurezza.AttaccoStandard))
        For Each raccordo As VasoEspansione.DiametroStandard In raccordi
            cmbEntrata.Items.Add(ValvolaSicurezza.AttaccoStandardToString(raccordo))
            cmbUscita.Items.Add(ValvolaSicurezza.AttaccoStandardToString(raccordo))
        Next
    End Sub

    Private Sub InitCampiControllo()
        lookupProduttore.Text = ""
        txtNome.Text = ""
        txtModello.Text = ""
        txtCodice.Text = ""
        txtPED.Text = ""
        chkPreferito.Checked = False
        cmbEntrata.SelectedIndex = 0
        txtEntrataMin.Value = 0
        cmbUscita.SelectedIndex = 0
        txtUscitaMin.Value = 0
        txtAltezza.Value = 0
        txtPeso.Value = 0
        txtTaratura.Value = 0
        txtNominale.Value = 0
        txtSovrap.Value = 0
        txtChiusura.Value = 0
        txtScarto.Value = 0
        txtEfflusso.Value = 0
        txtScarico.Value = 0
        txtPotenza.Value = 0
        txtTmin.Value = 0
        txtTmax.Value = 0

        pictureBox.Immagine = Nothing
        panelDocumenti.ClearListaParagrafi()
    End Sub

    Private Sub WriteCampiToControllo()
        Try
            ' A failing assignment is logged and leaves the controls after it with their previous
            ' values.
            lookupProduttore.ID = valvola.IDProduttore
            txtNome.Text = valvola.Nome
            txtModello.Text = valvola.Modello
            txtCodice.Text = valvola.Codice
            txtPED.Text = valvola.PED
            chkPreferito.Checked = valvola.Preferito
            cmbEntrata.SelectedIndex = valvola.AttaccoEntrata
            txtEntrataMin.Value = valvola.EntrataMinima
            cmbUscita.SelectedIndex = valvola.AttaccoUscita
            txtUscitaMin.Value = valvola.UscitaMinima
            txtAltezza.Value = valvola.Altezza
            txtPeso.Value = valvola.Peso
            txtTaratura.Value = valvola.PressioneTaratura
            txtNominale.Value = valvola.PressioneNominale
            txtSovrap.Value = valvola.Sovrappressione
            txtChiusura.Value = valvola.PressioneChiusura
            txtScarto.Value = valvola.Scarto
            txtEfflusso.Value = valvola.KEfflusso
            txtScarico.Value = valvola.PorataScarico
            txtPotenza.Value = valvola.PotenzaMax
            txtTmin.Value = valvola.TMin
            txtTmax.Value = valvola.TMax
            pictureBox.ByteImmagine = valvola.Immagine
            ' The list is cleared before the valve's documents are set, so paragraphs from the
            ' previously shown record do not remain.
            panelDocumenti.ClearListaParagrafi()
            panelDocumenti.SetListaParagrafi(valvola.Documenti)
        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Private Sub ReadCampiFromControllo()

        valvola.IDProduttore = lookupProduttore.ID
        valvola.Nome = txtNome.Text
        valvola.Modello = txtModello.Text
        valvola.Codice = txtCodice.Text
        valvola.PED = txtPED.Text
        valvola.Preferito = chkPreferito.Checked
        ' The raw SelectedIndex is stored as the attacco, relying on the combo order built in
        ' PopolaComboRaccordi.
        valvola.AttaccoEntrata = cmbEntrata.SelectedIndex
        valvola.EntrataMinima = txtEntrataMin.Value
        valvola.AttaccoUscita = cmbUscita.SelectedIndex
        valvola.UscitaMinima = txtUscitaMin.Value
        valvola.Altezza = txtAltezza.Value
        valvola.Peso = txtPeso.Value
        valvola.PressioneTaratura = txtTaratura.Value
        valvola.PressioneNominale = txtNominale.Value
        valvola.Sovrappressione = txtSovrap.Value
        valvola.PressioneChiusura = txtChiusura.Value
        valvola.Scarto = txtScarto.Value
        valvola.KEfflusso = txtEfflusso.Value
        valvola.PorataScarico = txtScarico.Value
        valvola.PotenzaMax = txtPotenza.Value
        valvola.TMin = txtTmin.Value
        valvola.TMax = txtTmax.Value
        valvola.Immagine = pictureBox.ByteImmagine
        valvola.Documenti = panelDocumenti.GetListaParagrafi()
    End Sub


    ''' <summary>
    ''' Only Ctrl+S and Escape return true; every other key returns false.
    ''' </summary>
    Private Function IsShortcutDaGestire(e As KeyEventArgs) As Boolean
        If e.Control AndAlso e.KeyCode = Keys.S Then
            Return True
        ElseIf e.KeyCode = Keys.Escape Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Marks the record as changed for any notification, whatever the value of modificato.
    ''' </summary>
    Private Sub DataChanged(controllo As Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
        Me.Modificato = True
    End Sub

    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodice.KeyDown, txtModello.KeyDown, txtNome.KeyDown,
            txtTmin.KeyDown, txtTmax.KeyDown, txtAltezza.KeyDown, txtUscitaMin.KeyDown,
            txtEntrataMin.KeyDown,
            txtPED.KeyDown,
            txtTaratura.KeyDown, txtSovrap.KeyDown, txtNominale.KeyDown, txtChiusura.KeyDown, txtScarto.KeyDown,
            txtEfflusso.KeyDown, txtScarico.KeyDown, txtPotenza.KeyDown, txtPeso.KeyDown
        If IsShortcutDaGestire(e) Then
            ' Matching shortcuts are passed to the base control; other keys are handled normally
            ' by the text box.
            MyBase.RaiseKeyDownShortcut(e)
        End If
    End Sub

    Private Sub txtTaratura_Validated(sender As Object, e As EventArgs) Handles txtTaratura.Validated
        ' Exits when the listener does not exist yet or is suspended, so loading values from code
        ' never shows the question.
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        Dim risp As MsgBoxResult = MsgBox(My.Resources.Vuoi_ricalcolare_pressione_nom, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Ricalcolo)
        If risp = MsgBoxResult.Yes Then
            Dim taratura As Double = txtTaratura.Value
            Dim sovrap As Double = txtSovrap.Value
            ' Nominal pressure is taratura raised by sovrap percent. For example, taratura 3 and
            ' sovrap 10 give 3 + 0.3 = 3.3.
            Dim nominaleNew As Double = taratura + (taratura * sovrap / 100)
            txtNominale.Value = nominaleNew

            Dim scarto As Double = txtScarto.Value
            ' Closing pressure is taratura lowered by scarto percent. For example, taratura 3 and
            ' scarto 20 give 3 − 0.6 = 2.4.
            Dim chiusuraNew As Double = taratura - (taratura * scarto / 100)
            txtChiusura.Value = chiusuraNew

        End If
    End Sub


    ''' <summary>
    ''' A change to sovrappressione recomputes only the nominal pressure, using the same formula as
    ''' txtTaratura_Validated.
    ''' </summary>
    Private Sub txtSovrap_Validated(sender As Object, e As EventArgs) Handles txtSovrap.Validated
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        Dim risp As MsgBoxResult = MsgBox(My.Resources.Vuoi_ricalcolare_la_pressione_, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Ricalcolo)
        If risp = MsgBoxResult.Yes Then
            Dim taratura As Double = txtTaratura.Value
            Dim sovrap As Double = txtSovrap.Value
            Dim nominaleNew As Double = taratura + (taratura * sovrap / 100)
            txtNominale.Value = nominaleNew

        End If
    End Sub
    ''' <summary>
    ''' A change to scarto recomputes only the closing pressure from the current taratura.
    ''' </summary>
    Private Sub txtScarto_Validated(sender As Object, e As EventArgs) Handles txtScarto.Validated
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        Dim risp As MsgBoxResult = MsgBox(My.Resources.Vuoi_ricalcolare_la_pressione_0, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Ricalcolo)
        If risp = MsgBoxResult.Yes Then
            Dim taratura As Double = txtTaratura.Value
            Dim scarto As Double = txtScarto.Value
            Dim chiusuraNew As Double = taratura - (taratura * scarto / 100)
            txtChiusura.Value = chiusuraNew

        End If
    End Sub

End Class
