' Edits one photovoltaic panel record of the archive in a dialog: an id of zero opens an empty
' form for a new panel, and any other id loads that record into the fields through Mostra, both
' from the constructor and again on Load. Saving runs controlliCampi first, then Registra copies
' the fields into the shared istanza object and writes it, replacing p_Id with the id the write
' returns. When the program mode check passes, the saved record is also uploaded to the cloud. The
' caller reads the outcome through DialogResult and idStruttura. p_Modificato, set by key presses
' on an existing record, makes Close ask before discarding edits.
Namespace TERMOLOG.Solare
Public Class frmArchivioPannelloFotovoltaico
    ''' <summary>
    ''' Record being edited: Mostra creates it for an existing id, Registra creates it on first save
    ''' of a new panel, and FormClosing releases it.
    ''' </summary>
    Dim istanza As TERMOLOG.Archivi.Elementi.clPannelloFotovoltaico
    ''' <summary>
    ''' Only set while editing a record that already has an id, so a new panel can be closed without
    ''' the discard prompt.
    ''' </summary>
    Dim p_Modificato As Boolean = False
    ''' <summary>
    ''' Zero means a new panel. After a save it holds the id returned by the write, and idStruttura
    ''' hands it to the caller.
    ''' </summary>
    Dim p_Id As Long

    Public Sub New(ByVal _id As Long)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        p_Id = _id
        If p_Id = 0 Then
            Me.Text = My.Resources.Archivio_pannelli_fotovoltaici
        Else
            Me.Text = My.Resources.Archivio_pannelli_fotovoltaici0
        End If

        ' The item order fixes the index stored as istanza.Tipo and the cases in
        ' cmbTipo_SelectedIndexChanged, so a new type must be appended at the end.
        cmbTipo.Items.Clear()
        cmbTipo.Items.Add(My.Resources.Silicio_monocristallino)
        cmbTipo.Items.Add(My.Resources.Silicio_policristallino)
        cmbTipo.Items.Add(My.Resources.Film_sottile_di_silicio_amorfo)
        cmbTipo.Items.Add(My.Resources.Altri_strati_di_film_sottile)
        cmbTipo.Items.Add(My.Resources.Film_sottile_di_diseleniuro_di)
        cmbTipo.Items.Add(My.Resources.Film_sottile_di_telluro_di_cad)

        ' Mostra returns at once for id zero, and Load calls it again, so an existing record is
        ' read twice.
        Mostra()

        txtMarca.AutoCompleteCustomSource = TERMOLOG.Archivi.helper.AutoCompleta()
        txtMarca.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtMarca.AutoCompleteMode = AutoCompleteMode.SuggestAppend

    End Sub
    Private Sub frmArchivio_Template_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        istanza = Nothing
    End Sub
    Private Sub frm_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Free-text fields keep the typed character as it is; in every other field a dot or comma
        ' becomes the program's decimal separator.
        If txtSitoWeb.Focused Then Exit Sub
        If txtNote.Focused Then Exit Sub
        If txtMarca.Focused Then Exit Sub
        If txtModello.Focused Then Exit Sub
        If txtDepliant.Focused Then Exit Sub

        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).SelectAll()
    End Sub
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        On Error Resume Next
        ' Without edits on an existing record the dialog closes without asking.
        If p_Modificato = True Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub btnRegistra_Click(sender As Object, e As System.EventArgs) Handles btnRegistra.Click
        On Error Resume Next
        ' controlliCampi also rewrites empty numeric fields to zero, so it must run before
        ' Registra reads them.
        If controlliCampi() = False Then Exit Sub
        Registra()
        ' The write returns 0 when the record could not be saved.
        If p_Id = 0 Then
            MsgBox("Errore nella registrazione del pannello.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
            Exit Sub
        End If
        If TERMOLOG.Strumenti.Programma.isLogical() Then

            ' Uploads the object just written, which carries the GUID assigned in Registra.
            TERMOLOG.Archivi.ctrCloud.SincronizzaElemento_UpLoad(istanza)
        End If
        p_Modificato = False
        ' OK tells the caller that idStruttura now holds the saved id.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Pulisci()
        On Error Resume Next
        txtMarca.Text = ""
        txtModello.Text = ""
        ' Choosing index 0 fires cmbTipo_SelectedIndexChanged and writes its default efficiency,
        ' and the later line then resets that field to zero.
        cmbTipo.SelectedIndex = 0
        txtCosto.Text = Format(0, "#,##0.00")
        txtSitoWeb.Text = ""
        txtDepliant.Tag = ""
        txtDepliant.Text = ""
        txtNote.Text = ""
        txtSupAssorbente.Text = Format(0, "#,##0.00")
        txtIncMin.Text = 0
        txtIncMax.Text = 0
        txtEffPannello.Text = Format(0, "#,##0.000")
        txtK1.Text = Format(0, "#,##0.00")
        txtNOCT.Text = Format(0, "#,##0.00")
        txtPeso.Text = Format(0, "")
    End Sub
    Private Sub Mostra()
        On Error Resume Next

        If p_Id = 0 Then Exit Sub
        Pulisci()
        istanza = New TERMOLOG.Archivi.Elementi.clPannelloFotovoltaico
        istanza.readFromDB(p_Id, Nothing)
        ' Guards against readFromDB leaving p_Id at zero, in which case the fields stay cleared.
        If p_Id = 0 Then Exit Sub

        Me.Text = My.Resources.Archivio_pannelli_fotovoltaici0
        txtMarca.Text = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(istanza.Marca, False)
        txtModello.Text = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(istanza.Modello, False)
        ' This fires cmbTipo_SelectedIndexChanged and overwrites txtEffPannello with the type
        ' default, so the stored efficiency must be written after this line.
        cmbTipo.SelectedIndex = istanza.Tipo
        txtCosto.Text = Format(istanza.Costo, "#,##0.00")
        txtSitoWeb.Text = istanza.Sitoweb
        txtDepliant.Tag = istanza.Depliant
        txtDepliant.Text = TERMOLOG.Strumenti.ControlliStringhe.sostituisciStringaDocumenti(istanza.Depliant)
        txtNote.Text = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(istanza.Note, False)
        txtSupAssorbente.Text = Format(istanza.SupAssorbente, "#,##0.00")
        txtIncMax.Text = istanza.InclMax
        txtIncMin.Text = istanza.InclMin
        txtK1.Text = Format(istanza.K1, "#,##0.00")
        ' Stored per thousand and shown as a fraction: a KpvMq of 150 displays as 0.150.
        txtEffPannello.Text = Format(istanza.KpvMq / 1000, "#,##0.000")
        ' Stored as a fraction and shown as a percentage: 0.18 displays as 18.000.
        txtRendimento.Text = Format(istanza.GradoRendimento * 100, "#,##0.000")
        txtNOCT.Text = Format(istanza.NOCT, "#,##0.00")
        txtBase.Text = istanza.Base
        txtAltezza.Text = istanza.Altezza
        txtPeso.Text = Format(istanza.Peso, "#,##0.0")
        txtCertificato.Text = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(istanza.Certificazione, False)
        chkPreferito.Checked = istanza.Preferito

    End Sub
    Private Sub Registra()
        On Error Resume Next
        If istanza Is Nothing Then
            istanza = New TERMOLOG.Archivi.Elementi.clPannelloFotovoltaico
        End If

        istanza.Marca = txtMarca.Text
        istanza.Modello = txtModello.Text
        istanza.Tipo = cmbTipo.SelectedIndex
        istanza.Costo = txtCosto.Text
        istanza.Sitoweb = txtSitoWeb.Text
        ' The Tag holds the full path, while the Text is only the shortened display form.
        istanza.Depliant = txtDepliant.Tag
        If String.IsNullOrEmpty(istanza.Depliant) Then
            istanza.Depliant = ""
        End If
        istanza.Note = txtNote.Text
        istanza.SupAssorbente = txtSupAssorbente.Text
        If istanza.SupAssorbente > 0 Then
            ' Example: efficiency 0.15 on a 1.6 absorbing surface gives kpv 0.15 × 1.6 × 1000 =
            ' 240. controlliCampi refuses surfaces of zero or less, so after its checks only this
            ' branch runs.
            istanza.kpv = CSng(Me.txtEffPannello.Text) * istanza.SupAssorbente * 1000
        Else
            istanza.kpv = CSng(Me.txtEffPannello.Text) * 1000
        End If

        ' Percentage in the field, fraction in the record: 18 is saved as 0.18.
        istanza.GradoRendimento = CSng(Me.txtRendimento.Text) / 100
        istanza.InclMax = txtIncMax.Text
        istanza.InclMin = txtIncMin.Text
        istanza.K1 = txtK1.Text
        istanza.NOCT = Me.txtNOCT.Text
        istanza.Base = txtBase.Text
        istanza.Altezza = txtAltezza.Text
        istanza.Peso = txtPeso.Text
        istanza.Certificazione = txtCertificato.Text

        istanza.Preferito = chkPreferito.Checked
        istanza.Programma = "TERMOLOG_EPIX_5"
        istanza.Bloccato = False
        istanza.Visibile = True
        ' The GUID is created only once, so later saves of the same record keep it.
        If istanza.GUID = "" Then
            istanza.GUID = System.Guid.NewGuid.ToString
        End If

        ' Per the comment in btnRegistra_Click, a failed write yields zero, which that caller then
        ' reports.
        p_Id = istanza.writeOnDB(Nothing, False, False)
        Me.Text = My.Resources.Archivio_pannelli_fotovoltaici0
    End Sub
    Private Function controlliCampi() As Boolean
        On Error Resume Next
        ' Leaving through Exit Function returns the default False, just as Return False does.
        If txtMarca.Text = "" Then
            MsgBox(My.Resources.Inserire_la_marca, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
            txtMarca.Focus()
            Exit Function
        End If
        If txtModello.Text = "" Then
            MsgBox(My.Resources.Inserire_il_modello, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
            txtModello.Focus()
            Exit Function
        End If

        If txtCosto.Text = "" Then
            txtCosto.Text = Format(0, "#,##0.00")
        ElseIf Not IsNumeric(txtCosto.Text) Then
            MsgBox(My.Resources.Inserire_un_valore_numerico_pe, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
            txtCosto.Focus()
            Exit Function
        End If

        If cmbTipo.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_la_tipologia_di_pann, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
            cmbTipo.Focus()
            Return False
        End If


        ' If CSng fails on non-numeric text, On Error Resume Next skips the assignment and appo
        ' keeps zero, so bad text is refused as if the surface were zero.
        Dim appo As Double = CSng(txtSupAssorbente.Text)
        If appo <= 0 Then
            MsgBox(My.Resources.La_superficie_assorbente_non_è, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
            txtSupAssorbente.Focus()
            Return False
        End If

        ' Resetting to zero before each conversion makes a failed conversion count as zero instead
        ' of reusing the previous field's value.
        appo = 0
        appo = CSng(txtRendimento.Text)
        If appo <= 0 Then
            MsgBox(My.Resources.L_efficienza_del_pannello_non_, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
            txtRendimento.Focus()
            Return False
        End If
        appo = 0
        appo = CSng(txtEffPannello.Text)
        If appo <= 0 Then
            MsgBox(My.Resources.Il_fattore_di_potenza_di_picco, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
            txtEffPannello.Focus()
            Return False
        End If

        ' As the cost, an empty weight, size, NOCT, K1 or tilt is saved as zero and other text is
        ' refused.
        For Each txt As TextBox In {txtPeso, txtBase, txtAltezza, txtNOCT, txtK1, txtIncMin, txtIncMax}
            If txt.Text = "" Then
                txt.Text = "0"
            ElseIf Not IsNumeric(txt.Text) Then
                MsgBox("Inserire un valore numerico.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
                txt.Focus()
                Return False
            End If
        Next

        Return True
    End Function

    Public Function idStruttura() As Integer
        Return p_Id
    End Function
    Private Sub frm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        txtMarca.Focus()
    End Sub
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        On Error Resume Next
        ' Only edits to an existing record mark the form as modified.
        If p_Id > 0 Then
            p_Modificato = True
        End If
        ' In the web address a comma is turned into a dot, which the form-level handler skips for
        ' this field.
        If CType(sender, TextBox).Name = "txtSitoWeb" Then
            If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
                e.KeyChar = "."
            End If
        End If
    End Sub
    Private Sub butEsploraSito_Click(sender As Object, e As System.EventArgs) Handles butEsploraSito.Click
        On Error Resume Next
        txtSitoWeb.Text = txtSitoWeb.Text.Trim

        If txtSitoWeb.Text = "" Then
            MsgBox(My.Resources.Digita_l_indirizzo_del_sito_da, vbInformation + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
            txtSitoWeb.Focus()
            Exit Sub
        End If


        Dim infoFiglio As New ProcessStartInfo()
        infoFiglio.CreateNoWindow = False
        ' The trimmed address is passed as the browser's command-line argument without further
        ' checks.
        infoFiglio.Arguments = txtSitoWeb.Text
        infoFiglio.FileName = "IExplore.exe"
        infoFiglio.WindowStyle = ProcessWindowStyle.Maximized

        Dim figlio As Process = Process.Start(infoFiglio)
    End Sub
    Private Sub butCambiaDepliant_Click(sender As Object, e As System.EventArgs) Handles butCambiaDepliant.Click
        OFD.DefaultExt = "*.jpg"
        OFD.Filter = "Immagine *.jpg|*.jpg|*.bmp|*.bmp|*.gif|*.gif|*.wmf|*.wmf"
        ' The Tag holds the full file path of the current brochure, which becomes the dialog's
        ' starting point.
        OFD.InitialDirectory = txtDepliant.Tag
        OFD.FileName = txtDepliant.Text

        Dim Risposta As DialogResult

        Risposta = OFD.ShowDialog

        If Risposta = Windows.Forms.DialogResult.OK Then
            txtDepliant.Tag = OFD.FileName
            Dim appo As String
            appo = TERMOLOG.Strumenti.ControlliStringhe.sostituisciStringaDocumenti(OFD.FileName)
            ' Paths over 55 characters show the first 25 and the last 25 joined by "...": an
            ' 80-character path is shown as 53 characters.
            If Len(appo) > 55 Then
                txtDepliant.Text = appo.Substring(0, 25) & "..." & appo.Substring(appo.Length - 25, 25)
            Else
                txtDepliant.Text = appo
            End If
        End If
    End Sub
    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next
        ' Default efficiencies as fractions, one per entry, in the order the constructor adds
        ' them; Mostra overwrites the default with the stored value when it loads a record.
        Select Case cmbTipo.SelectedIndex
            Case 0
                txtEffPannello.Text = 0.15
            Case 1
                txtEffPannello.Text = 0.13
            Case 2
                txtEffPannello.Text = 0.06
            Case 3
                txtEffPannello.Text = 0.035
            Case 4
                txtEffPannello.Text = 0.105
            Case 5
                txtEffPannello.Text = 0.095
        End Select

    End Sub
    Private Sub frmArchivioPannelloFotovoltaico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Mostra()
    End Sub
    Private Sub chkAltriDettagli_CheckedChanged(sender As Object, e As EventArgs) Handles chkAltriDettagli.CheckedChanged
        ' The extra fields appear only while the box is checked, and checking it scrolls them into
        ' view.
        PanelBottom.Visible = chkAltriDettagli.Checked
        If chkAltriDettagli.Checked Then
            Panel1.ScrollControlIntoView(PanelBottom)
        End If
    End Sub
End Class
End Namespace
