' Provides the editing panel for a single flue channel record (CanaleFumo) inside the
' SearchAndEdit framework. Nuovo, Modifica and Duplica load a record or defaults into the controls
' through WriteCampiToControllo or InitCampiControllo. They suspend the change listener while
' doing so, so that only user edits set Modificato. Salva validates the input, copies the controls
' back through ReadCampiFromControllo and writes to the database. The shape combo and the layer
' XML kept in strati decide the area, the labels and which fields are read-only.
Imports TERMOLOG.Archivi
Imports System.ComponentModel
Imports RensaTra

Namespace TERMOLOG.CanneFumarie
Public Class UcEditCanale
    Inherits SearchAndEdit.EditControlBase

    ''' <summary>
    ''' Database name read once at construction and passed to the DACanaleFumo existence and delete
    ''' calls.
    ''' </summary>
    Private nomeDB As String = ""
    ''' <summary>
    ''' Record being edited; the load methods replace or refill it, and Salva writes it back.
    ''' </summary>
    Private ilCanale As Archivi.Elementi.CanaleFumo
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
    ''' <summary>
    ''' Layer list serialized as XML by ResistenzaTermica.toXML; an empty string means no layers.
    ''' </summary>
    Private strati As String = ""

#Region "Costruttore"

    Public Sub New()
        InitializeComponent()
        ' The designer has no program database or resources, so all runtime setup is skipped
        ' there.
        If Not DesignMode() Then
            nomeDB = Strumenti.Programma.Nome_db
            ilCanale = New Archivi.Elementi.CanaleFumo
            dataListener = New RensaTra.Controlli.DataChangeListener
            dataListener.RegistraControllo(Me)
            PopolaComboServizi()
            lookupProduttore.AggiungiNormativa = False
            lookupProduttore.setFont()
            lookupProduttore.Margin = New Padding(3)

            btnPreferito.Image = Archivi.My.Resources.FavoriteStar_16x16

        End If
    End Sub

#End Region

#Region "Funzioni"

    ''' <summary>
    ''' A fresh CanaleFumo is created so that no ID or value from the previous record reaches the
    ''' next save.
    ''' </summary>
    Public Overrides Sub Nuovo()
        MyBase.Nuovo()
        ilCanale = New Archivi.Elementi.CanaleFumo
        dataListener.SospendiListener()
        InitCampiControllo()
        dataListener.AttivaListener()
        txtNome.Focus()
    End Sub

    Public Overrides Sub Modifica(IDElemento As Integer)
        MyBase.Modifica(IDElemento)
        ilCanale.RetrieveFromDb(IDElemento)
        dataListener.SospendiListener()
        WriteCampiToControllo()
        dataListener.AttivaListener()
        txtNome.Focus()

    End Sub

    ''' <summary>
    ''' Loads the source record, then clears its ID so the following save no longer targets the
    ''' source row.
    ''' </summary>
    Public Overrides Sub Duplica(IDElemento As Integer)
        MyBase.Duplica(IDElemento)
        ilCanale.RetrieveFromDb(IDElemento)
        dataListener.SospendiListener()
        WriteCampiToControllo()
        ilCanale.ID = 0
        Dim nuovonome As String = "Copia di " & ilCanale.Nome
        ' Remove(49) keeps the first 49 characters, e.g. a 45-character name gives 54 characters,
        ' cut to 49.
        If nuovonome.Length > 50 Then
            txtNome.Text = nuovonome.Remove(49)
        Else
            txtNome.Text = nuovonome
        End If
        dataListener.AttivaListener()
        txtNome.Focus()
    End Sub

    ''' <summary>
    ''' The order matters: required fields, then name uniqueness, then copying the controls into the
    ''' record, then the database write. Any exception is logged and reported as False, and the
    ''' Finally block always restores the cursor.
    ''' </summary>
    Public Overrides Function Salva() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try
            If Not RensaTra.HelperUserControl.HelperTextBox.CampiObbligatoriCompilati(Me) Then
                MsgBox("Alcuni campi obbligatori non sonos tati compilati", MsgBoxStyle.Exclamation,
                   "Attenzione")
                Return False
            End If
            If Not CheckCampi() Then
                Return False
            End If
            ReadCampiFromControllo()
            ilCanale.WriteOnDB()
            ' An ID still 0 after the write is passed on as -1.
            Me.IDElemento = IIf(ilCanale.ID = 0, -1, ilCanale.ID)
            Return MyBase.Salva()
        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' The base Elimina runs only when the database delete reports success.
    ''' </summary>
    Public Overrides Function Elimina() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try
            If Not ArchivioGenerale.DACanaleFumo.Delete(nomeDB, ilCanale.ID) Then
                Return False
            Else
                Return MyBase.Elimina()
            End If
        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Passes the current ID so the existence check receives which record is being edited; a match
    ''' blocks the save.
    ''' </summary>
    Private Function CheckCampi() As Boolean
        Dim testoNome As String = txtNome.Text
        If ArchivioGenerale.DACanaleFumo.EsisteNomeCanaleFumo(nomeDB, ilCanale.ID, testoNome) Then
            Dim message As String = String.Format("Esiste già un elemento con questo nome", testoNome)
            MsgBox(message, MsgBoxStyle.Exclamation, "Attenzione")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' TipoTubo values are added in enum order, and Tipo is stored as the combo index, so the item
    ''' order must follow that enum. Forma is likewise index 0 for rectangular and 1 for circular.
    ''' </summary>
    Private Sub PopolaComboServizi()
        Me.cmbServizio.DataSource = Nothing
        Me.cmbServizio.Items.Clear

        For Each s In [Enum].GetValues(GetType(Archivi.Elementi.CanaleFumo.TipoTubo))
            cmbServizio.Items.Add(CType(s, Archivi.Elementi.CanaleFumo.TipoTubo).ToString)
        Next

        Me.cmbForma.Items.Clear
        cmbForma.Items.Add("▭ Rettangolare")
        cmbForma.Items.Add("◯ Circolare")
    End Sub

    Private Sub InitCampiControllo()
        strati = ""
        lookupProduttore.ID = -1
        txtNome.Text = ""
        txtModello.Text = ""
        cmbServizio.SelectedIndex = 0
        cmbForma.SelectedIndex = 0
        txtFiInt.Value = 0
        txtFiEst.Value = 0
        txtTempMax.Value = 0
        txtRugosita.Value = 0
        txtResistenza.ReadOnly = False
        txtResistenza.Value = 0
        txtSpessore.ReadOnly = False
        txtSpessore.Value = 0
        txtPmax.Value = 0
        txtArea.Value = 0


        pictureBox.Immagine = Nothing
        ' The image is refreshed explicitly because CheckedChanged does not fire when the button
        ' is already checked.
        btnPreferito.Checked = True
        CambiaImmaginePreferito()

    End Sub

    ''' <summary>
    ''' Fills every control from ilCanale. It then runs calcolaArea, which for a circular channel
    ''' recomputes the outer diameter, and sistemalabel, which sets the labels and the read-only
    ''' state. An exception is logged and leaves the remaining fields untouched.
    ''' </summary>
    Private Sub WriteCampiToControllo()
        Try
            lookupProduttore.ID = ilCanale.IDProduttore
            txtNome.Text = ilCanale.Nome
            txtModello.Text = ilCanale.Modello
            cmbServizio.SelectedIndex = ilCanale.Tipo
            cmbForma.SelectedIndex = ilCanale.Forma
            txtRugosita.Value = ilCanale.Rugosita
            txtFiInt.Value = ilCanale.FiInt
            txtFiEst.Value = ilCanale.FiEst
            txtResistenza.ReadOnly = False
            txtResistenza.Value = ilCanale.Resistenza
            txtSpessore.ReadOnly = False
            txtSpessore.Value = ilCanale.Spessore
            pictureBox.ByteImmagine = ilCanale.Immagine
            txtPmax.Value = ilCanale.PressioneMax
            txtTempMax.Value = ilCanale.TemperaturaMax
            btnPreferito.Checked = ilCanale.Preferito
            strati = ilCanale.Strati
            CambiaImmaginePreferito()

            If ilCanale.Immagine IsNot Nothing Then pictureBox.ByteImmagine = ilCanale.Immagine Else pictureBox.ByteImmagine = Nothing

            calcolaArea()
            sistemalabel()

        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Private Sub ReadCampiFromControllo()
        ' With Resume Next a failing assignment is skipped and the later fields are still copied.
        On Error Resume Next
        ilCanale.Codice = ""
        ilCanale.IDProduttore = lookupProduttore.ID
        ilCanale.Nome = txtNome.Text
        ilCanale.Modello = txtModello.Text
        ilCanale.Tipo = cmbServizio.SelectedIndex
        ilCanale.Forma = cmbForma.SelectedIndex
        ilCanale.FiInt = txtFiInt.Value
        ilCanale.FiEst = txtFiEst.Value
        ilCanale.Resistenza = txtResistenza.Value
        ilCanale.Rugosita = txtRugosita.Value
        ilCanale.Spessore = txtSpessore.Value
        ilCanale.PressioneMax = txtPmax.Value
        ilCanale.TemperaturaMax = txtTempMax.Value
        ilCanale.Immagine = pictureBox.ByteImmagine
        ilCanale.Preferito = btnPreferito.Checked
        ilCanale.Immagine = pictureBox.ByteImmagine
        ilCanale.Strati = strati

    End Sub

    ''' <summary>
    ''' Only Ctrl+S and Escape are forwarded to the base control as shortcuts.
    ''' </summary>
    Private Function IsShortcutDaGestire(e As KeyEventArgs) As Boolean
        If e.Control AndAlso e.KeyCode = Keys.S Then
            Return True
        ElseIf e.KeyCode = Keys.Escape Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' For a rectangle the area is the product of the two sides, e.g. 20 × 30 = 600, divided by 100
    ''' gives 6. For a circle of inner diameter 20 the radius is 10, π × 100 ≈ 314.16, divided by
    ''' 100 ≈ 3.14. The outer diameter is also set to inner + 2 × thickness, e.g. 20 + 2 × 2 = 24.
    ''' </summary>
    Private Sub calcolaArea()
        On Error Resume Next
        Dim assex As Single
        Select Case cmbForma.SelectedIndex
            Case 0 'rettangolare
                assex = txtFiEst.Value * txtFiInt.Value
            Case 1 ''circolare
                Dim raggio_x As Single = (txtFiInt.Value / 2.0)
                assex = Math.PI * raggio_x ^ 2
                txtFiEst.Value = txtFiInt.Value + 2.0 * txtSpessore.Value
        End Select

        assex = assex / 100.0
        txtArea.Value = assex
        ' Thickness and resistance are locked whenever layers exist, because btnCalcola then
        ' supplies them from the layer dialog.
        txtSpessore.ReadOnly = haStrati()
        txtResistenza.ReadOnly = haStrati()

    End Sub

    Private Sub sistemalabel()
        On Error Resume Next
        Select Case cmbForma.SelectedIndex
            Case 0 'rettangolare
                lblDiamInt.Text = "Larghezza"
                lblDiamEst.Text = "Altezza"
                txtFiEst.ReadOnly = False
            Case 1 'circolare
                lblDiamInt.Text = "Diametro interno"
                lblDiamEst.Text = "Diametro esterno"
                ' For a circle the outer diameter is derived in calcolaArea, so it cannot be
                ' typed.
                txtFiEst.ReadOnly = True
        End Select
        txtSpessore.ReadOnly = haStrati()
        txtResistenza.ReadOnly = haStrati()

    End Sub

    ''' <summary>
    ''' An empty strati string gives an empty list, so the result is False without parsing any XML.
    ''' </summary>
    Private Function haStrati() As Boolean
        On Error Resume Next
        Dim listastrati As Archivi.CanneFumarie.ResistenzaTermica
        If strati = "" Then
            listastrati = New Archivi.CanneFumarie.ResistenzaTermica
        Else
            listastrati = Archivi.CanneFumarie.ResistenzaTermica.fromXML(strati)
        End If
        Return listastrati.Count > 0
    End Function

#End Region

#Region "Event Handler"

    ''' <summary>
    ''' Fires only while the listener is active; programmatic fills during loading never set
    ''' Modificato.
    ''' </summary>
    Private Sub DataChanged(controllo As Control, modificato As Boolean) Handles dataListener.DataChanged
        Me.Modificato = True
    End Sub

    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNome.KeyDown, txtModello.KeyDown, _
        txtFiInt.KeyDown, txtFiEst.KeyDown, txtResistenza.KeyDown, txtRugosita.KeyDown, txtSpessore.KeyDown, txtArea.KeyDown
        If IsShortcutDaGestire(e) Then
            MyBase.RaiseKeyDownShortcut(e)
        End If

    End Sub

    Private Sub btnPreferito_CheckedChanged(sender As Object, e As EventArgs) Handles btnPreferito.CheckedChanged
        CambiaImmaginePreferito()
    End Sub

    Private Sub CambiaImmaginePreferito()
        If btnPreferito.Checked Then
            btnPreferito.Image = Archivi.My.Resources.FavoriteStar_16x16
        Else
            btnPreferito.Image = Archivi.My.Resources.NOFavoriteStar_16x16
        End If
    End Sub

    ''' <summary>
    ''' The dialog starts from the current layers, or from an empty list when strati is empty. On OK
    ''' its Rt and S values fill resistance and thickness, and the edited layers are saved back to
    ''' strati as XML.
    ''' </summary>
    Private Sub btnCalcola_Click(sender As Object, e As EventArgs) Handles btnCalcola.Click
        On Error Resume Next
        Dim form As New frmResistenzaTermica

        If strati = "" Then
            form.Strati = New Archivi.CanneFumarie.ResistenzaTermica
        Else
            form.Strati = Archivi.CanneFumarie.ResistenzaTermica.fromXML(strati)
        End If

        If form.ShowDialog = DialogResult.OK Then
            txtResistenza.Value = form.Strati.Rt
            txtSpessore.Value = form.Strati.S
            strati = Archivi.CanneFumarie.ResistenzaTermica.toXML(form.Strati)

        End If
    End Sub

    ''' <summary>
    ''' In circular mode calcolaArea itself writes txtFiEst, so that box's TextChanged is ignored to
    ''' avoid recalculating from its own output.
    ''' </summary>
    Private Sub txtFiInt_TextChanged(sender As Object, e As EventArgs) Handles txtFiInt.TextChanged, txtFiEst.TextChanged, txtSpessore.TextChanged
        If cmbForma.SelectedIndex = 1 Then
            If sender Is txtFiEst Then Return
        End If
        calcolaArea()
    End Sub

    ''' <summary>
    ''' Labels and read-only state are updated before the area, since calcolaArea branches on the
    ''' same shape index.
    ''' </summary>
    Private Sub cmbForma_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbForma.SelectedIndexChanged
        sistemalabel()
        calcolaArea()
    End Sub

#End Region

End Class
End Namespace
