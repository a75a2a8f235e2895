' Edits one expansion-vessel record on a form: it resets the form for a new vessel, loads a stored
' one, or copies one, and then writes the form back to the database on save. The shared vaso
' object is the model. Nuovo replaces it, and Modifica and Duplica load it by id.
' WriteCampiToControllo copies it into the controls, and ReadCampiFromControllo copies the
' controls back just before WriteOnDB. A DataChangeListener is registered on the whole control and
' marks the base as modified. Each fill runs between SospendiListener and AttivaListener. If a
' fill fails, _campiIncompleti is set and Salva then refuses to write.
Imports RensaTra.SearchAndEdit
Imports RensaTra.Controlli
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.Elementi.VasoEspansione
Imports TERMOLOG.Strumenti
Public Class UcEditVaso
    Inherits EditControlBase
    ''' <summary>
    ''' Read once in the constructor from Programma.Nome_db and passed to every database call; at
    ''' design time it stays empty.
    ''' </summary>
    Private nomeDB As String = ""
    ''' <summary>
    ''' The record being edited. Modifica and Duplica reuse this instance, Nuovo replaces it, and
    ''' Elimina deletes by its Id.
    ''' </summary>
    Private vaso As Elementi.VasoEspansione
    ''' <summary>
    ''' WithEvents is required so that DataChanged below can use a Handles clause on this listener.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener
    ''' <summary>
    ''' Set only when WriteCampiToControllo throws. It is cleared by InitCampiControllo and at the
    ''' start of each WriteCampiToControllo.
    ''' </summary>
    Private _campiIncompleti As Boolean

    Public Sub New()
        Me.InitializeComponent()
        ' At design time, reading the database name, creating the listener and filling the combos
        ' are all skipped.
        If Not MyBase.DesignMode Then
            nomeDB = Strumenti.Programma.Nome_db
            Me.vaso = New Elementi.VasoEspansione
            '-------------------------------------------------------
            '------ dataListener sui controlli atti all'input
            '------ in questo modo è possibile registrare
            '------ qualsiasi modifica in ogni controllo
            '-------------------------------------------------------
            dataListener = New DataChangeListener
            dataListener.RegistraControllo(Me)
            '------------
            PopolaComboTipologie()
            ' The combos must hold items before Nuovo or Modifica sets SelectedIndex, or index 0
            ' would be out of range.
            PopolaComboRaccordi()
        End If
    End Sub

    Public Overrides Sub Nuovo()
        MyBase.Nuovo()
        '-----------------------------------------
        Me.vaso = New Elementi.VasoEspansione
        dataListener.SospendiListener()
        ' Setting cmbTipo to index 0 here fires cmbTipo_SelectedIndexChanged, so a new vessel
        ' starts with the pressure fields hidden.
        InitCampiControllo()
        dataListener.AttivaListener()
        '------------
        Me.TabControl.SelectedIndex = 0
        Me.txtNome.Focus()
    End Sub

    Public Overrides Sub Modifica(ByVal IDElemento As Integer)
        MyBase.Modifica(IDElemento)
        '-----------------------------------------
        Me.vaso.RetrieveFromDb(IDElemento, nomeDB)
        dataListener.SospendiListener()
        WriteCampiToControllo()
        dataListener.AttivaListener()
        '------------
        Me.TabControl.SelectedIndex = 0
        Me.txtNome.Focus()
    End Sub

    Public Overrides Sub Duplica(ByVal IDElemento As Integer)
        MyBase.Duplica(IDElemento)
        '-----------------------------------------
        Me.vaso.RetrieveFromDb(IDElemento, nomeDB)
        dataListener.SospendiListener()
        WriteCampiToControllo()
        ' Id is cleared only after the fields are filled from the source record, so the copy keeps
        ' the source data but no database id.
        Me.vaso.Id = 0
        Dim nomeDuplica As String = "Copia di " & Me.vaso.Nome
        ' "Copia di " adds 9 characters. A 41-character name gives exactly 50 and is kept, while a
        ' 45-character name gives 54 and Remove(49) cuts it to its first 49 characters.
        If (nomeDuplica.Length > 50) Then
            Me.txtNome.Text = nomeDuplica.Remove(49)
        Else
            Me.txtNome.Text = nomeDuplica
        End If
        ' The listener resumes only after the copied name is written, so the name change happens
        ' while the listener is suspended.
        dataListener.AttivaListener()
        '------------
        Me.TabControl.SelectedIndex = 0
        Me.txtNome.Focus()
    End Sub

    Public Overrides Function Salva() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Checks run in order: a failed load first, then required fields; either one returns
            ' False before anything is read or written.
            If _campiIncompleti Then
                MsgBox("Alcuni dati del vaso non sono stati caricati: salvataggio annullato.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            End If
            If Not RensaTra.HelperUserControl.HelperTextBox.CampiObbligatoriCompilati(Me) Then
                MsgBox(My.Resources.Uno_o_più_campi_obbligatori_no, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                Return False
            End If
            '------------------------------------------------------
            ReadCampiFromControllo()
            Me.vaso.WriteOnDB(nomeDB)
            ' IDElemento is refreshed from the id after the write, with 0 mapped to -1; IIf
            ' returns Object, which is converted back to Integer.
            IDElemento = IIf(Me.vaso.Id = 0, -1, Me.vaso.Id)
            '--------------------------------------------------------------------------------
            Return MyBase.Salva
        Catch ex As Exception
            ' Any exception from reading or writing is logged and reported as a failed save, and
            ' Finally restores the cursor on every path, early returns included.
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Public Overrides Function Elimina() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The base Elimina runs only if the database delete reports success, so a failed
            ' delete leaves the control state untouched.
            If Not ArchivioGenerale.DAVasiEspansione.Delete(nomeDB, vaso.Id) Then
                Return False
            End If
            '-----------------------------------
            Return MyBase.Elimina
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Items are added in enum declaration order, and ReadCampiFromControllo casts SelectedIndex
    ''' straight back to TipoVasoEspansione. The round trip is therefore correct only while the enum
    ''' values run 0, 1, 2 in that order.
    ''' </summary>
    Private Sub PopolaComboTipologie()
        cmbTipo.DataSource = Nothing
        cmbTipo.Items.Clear()
        Dim tipi As System.Array = System.Enum.GetValues(GetType(TipoVasoEspansione))
        For Each te As TipoVasoEspansione In tipi
            cmbTipo.Items.Add(TERMOLOG.Archivi.Elementi.VasoEspansione.TipoVasoToString(te))
        Next
    End Sub

    ''' <summary>
    ''' The same index-to-enum mapping applies here: WriteCampiToControllo sets SelectedIndex from
    ''' DiametroRaccordo and ReadCampiFromControllo stores it back.
    ''' </summary>
    Private Sub PopolaComboRaccordi()
        cmbRaccordo.DataSource = Nothing
        cmbRaccordo.Items.Clear()
        Dim diametri As System.Array = System.Enum.GetValues(GetType(TERMOLOG.Archivi.Elementi.VasoEspansione.DiametroStandard))
        For Each d As DiametroStandard In diametri
            cmbRaccordo.Items.Add(TERMOLOG.Archivi.Elementi.VasoEspansione.DiametroStandardToString(d))
        Next
    End Sub

    ''' <summary>
    ''' Defaults for a new vessel: empty texts, zero numbers, first combo entries, a male fitting,
    ''' rectangular dimensions, and no image or attachments.
    ''' </summary>
    Private Sub InitCampiControllo()
        _campiIncompleti = False
        Me.lookupProduttore.Text = ""
        Me.txtNome.Text = ""
        Me.txtModello.Text = ""
        Me.txtCodice.Text = ""
        Me.cmbTipo.SelectedIndex = 0
        Me.chkPreferito.Checked = False
        Me.txtCapacita.Value = 0
        Me.txtAcquaInit.Value = 0
        Me.txtPmax.Value = 0
        Me.txtPrecarica.Value = 0
        Me.cmbRaccordo.SelectedIndex = 0
        Me.rdMaschio.Checked = True
        Me.chkCerchio.Checked = False
        Me.txtDim1.Value = 0
        Me.txtDim2.Value = 0
        Me.txtDim3.Value = 0
        Me.txtPeso.Value = 0
        Me.txtTmin.Value = 0
        Me.txtTmax.Value = 0
        Me.pictureBox.Immagine = Nothing
        Me.panelDocumenti.ClearListaParagrafi()
        Me.panelDisegni.ClearListaParagrafi()
    End Sub

    Private Sub WriteCampiToControllo()
        _campiIncompleti = False
        Try
            Me.lookupProduttore.ID = vaso.IDProduttore
            Me.txtNome.Text = vaso.Nome
            Me.txtModello.Text = vaso.Modello
            Me.txtCodice.Text = vaso.Codice
            Me.cmbTipo.SelectedIndex = vaso.Tipo
            Me.chkPreferito.Checked = vaso.Preferito
            Me.txtCapacita.Value = vaso.Capacita
            Me.txtAcquaInit.Value = vaso.VolAcquaInit
            Me.txtPmax.Value = vaso.PMax
            Me.txtPrecarica.Value = vaso.PPrecarica
            Me.cmbRaccordo.SelectedIndex = vaso.DiametroRaccordo
            If vaso.RaccordoMaschio Then rdMaschio.Checked = True Else rdFemmina.Checked = True
            ' Dimensioni is stored as "AxBxC" for a box or "AxC" for a circle. "400x600" checks
            ' chkCerchio and gives Dim1 400, Dim2 0, Dim3 600. "300x400x500" fills all three
            ' fields. A string with four or more parts matches neither branch, so the fields keep
            ' their earlier values.
            If Not String.IsNullOrEmpty(vaso.Dimensioni) AndAlso vaso.Dimensioni.Split("x"c).Length > 1 Then
                Dim dims As String() = vaso.Dimensioni.Split("x"c)
                If dims.Length = 2 Then
                    ' Checking the box fires chkCerchio_CheckedChanged, which hides Dim2 and
                    ' zeroes it before it is set to 0 again here.
                    Me.chkCerchio.Checked = True
                    Me.txtDim1.Value = dims(0)
                    Me.txtDim2.Value = 0
                    Me.txtDim3.Value = dims(1)
                ElseIf dims.Length = 3 Then
                    Me.chkCerchio.Checked = False
                    Me.txtDim1.Value = dims(0)
                    Me.txtDim2.Value = dims(1)
                    Me.txtDim3.Value = dims(2)
                End If
            Else
                Me.chkCerchio.Checked = False
                Me.txtDim1.Value = 0
                Me.txtDim2.Value = 0
                Me.txtDim3.Value = 0
            End If
            Me.txtPeso.Value = vaso.Peso
            Me.txtTmin.Value = vaso.TMin
            Me.txtTmax.Value = vaso.TMax
            Me.pictureBox.ByteImmagine = vaso.Immagine
            Me.panelDocumenti.SetListaParagrafi(vaso.Documenti)
            Me.panelDisegni.SetListaParagrafi(vaso.Disegni)
        Catch ex As Exception
            ' An error while filling is logged and shown, and Salva refuses to write the
            ' half-filled fields back.
            LogWriter.Log.WriteException(ex)
            ' A part that is not a number in Dimensioni also ends here, because assigning the
            ' string to Value throws.
            _campiIncompleti = True
            MsgBox("Alcuni dati del vaso non sono stati caricati.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End Try
    End Sub

    Private Sub ReadCampiFromControllo()
        vaso.IDProduttore = Me.lookupProduttore.ID
        vaso.Nome = Me.txtNome.Text
        vaso.Modello = Me.txtModello.Text
        vaso.Codice = Me.txtCodice.Text
        vaso.Tipo = CType(cmbTipo.SelectedIndex, TipoVasoEspansione)
        vaso.Preferito = Me.chkPreferito.Checked
        vaso.Capacita = Me.txtCapacita.Value
        vaso.VolAcquaInit = Me.txtAcquaInit.Value
        vaso.PMax = Me.txtPmax.Value
        vaso.PPrecarica = Me.txtPrecarica.Value
        vaso.DiametroRaccordo = cmbRaccordo.SelectedIndex
        vaso.RaccordoMaschio = Me.rdMaschio.Checked
        '-----------------
        If Me.chkCerchio.Checked Then
            ' Circle mode writes only Dim1 and Dim3, for example 400 and 600 give "400x600". This
            ' matches the two-part case that WriteCampiToControllo parses.
            vaso.Dimensioni = $"{Me.txtDim1.Value}x{Me.txtDim3.Value}"
        Else
            vaso.Dimensioni = $"{Me.txtDim1.Value}x{Me.txtDim2.Value}x{Me.txtDim3.Value}"
        End If
        vaso.Peso = Me.txtPeso.Value
        vaso.TMin = Me.txtTmin.Value
        vaso.TMax = Me.txtTmax.Value
        vaso.Immagine = Me.pictureBox.ByteImmagine()
        vaso.Documenti = Me.panelDocumenti.GetListaParagrafi()
        vaso.Disegni = Me.panelDisegni.GetListaParagrafi()
    End Sub

    ''' <summary>
    ''' Only Ctrl+S and Escape are passed to the base shortcut handling; all other keys stay in the
    ''' text box.
    ''' </summary>
    Private Function IsShortcutDaGestire(e As KeyEventArgs) As Boolean
        If (e.Control AndAlso e.KeyCode = Keys.S) Then
            Return True
        ElseIf e.KeyCode = Keys.Escape Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Shows or hides both pressure inputs together with their labels and unit labels.
    ''' </summary>
    Private Sub VisiblePressione(ByVal visible As Boolean)
        Me.lblP.Visible = visible
        Me.lblPP.Visible = visible
        Me.lblPum.Visible = visible
        Me.lblPPum.Visible = visible
        Me.txtPmax.Visible = visible
        Me.txtPrecarica.Visible = visible
    End Sub

    ''' <summary>
    ''' Any reported change, whatever the value of modificato, marks the base control as modified.
    ''' </summary>
    Private Sub DataChanged(ByVal controllo As Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
        MyBase.Modificato = True
    End Sub

    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNome.KeyDown, txtModello.KeyDown, txtCodice.KeyDown, txtCapacita.KeyDown, txtAcquaInit.KeyDown, txtPmax.KeyDown, txtPrecarica.KeyDown, txtDim1.KeyDown, txtDim2.KeyDown, txtDim3.KeyDown, txtPeso.KeyDown, txtTmin.KeyDown, txtTmax.KeyDown
        If IsShortcutDaGestire(e) Then
            MyBase.RaiseKeyDownShortcut(e)
        End If
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        ' The first vessel type has no pressure data: its fields are hidden and zeroed, so a
        ' record saved with that type stores PMax and PPrecarica as 0.
        If cmbTipo.SelectedIndex = 0 Then
            VisiblePressione(False)
            txtPmax.Value = 0
            txtPrecarica.Value = 0
        Else
            VisiblePressione(True)
        End If
    End Sub

    ''' <summary>
    ''' In circle mode, Dim1 is relabelled as the diameter and Dim2 is hidden and zeroed, so a value
    ''' typed there earlier is not kept.
    ''' </summary>
    Private Sub chkCerchio_CheckedChanged(sender As Object, e As EventArgs) Handles chkCerchio.CheckedChanged
        If chkCerchio.Checked Then
            lblDim1.Text = "Diametro"
            lblDim2.Visible = False
            txtDim2.Visible = False
            lblD2um.Visible = False
            txtDim2.Value = 0
        Else
            lblDim1.Text = "Larghezza"
            lblDim2.Visible = True
            txtDim2.Visible = True
            lblD2um.Visible = True
        End If
    End Sub
End Class
