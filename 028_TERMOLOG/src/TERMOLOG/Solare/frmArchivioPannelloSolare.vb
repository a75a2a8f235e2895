' A dialog that creates or edits one solar panel record, kept in a clPannelloSolare instance. The
' constructor takes an id: 0 opens an empty insert form, any other value has Mostra read the
' record with readFromDB and copy it into the controls. On save, controlliCampi validates and
' normalises the text boxes first, then Registra copies them back into the instance and writes it
' with writeOnDB. Only after that do the save handler's optional cloud upload and the OK close
' happen. The fields p_Id, istanza and p_Modificato carry the record's identity, the loaded data
' and the dirty flag between these handlers.
Imports System.Data.SqlServerCe

Imports RensaTra

Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Strumenti.SQLCE

Namespace TERMOLOG.Solare
Public Class frmArchivioPannelloSolare
    Inherits LogicalForm

    ''' <summary>
    ''' The panel record shared by Mostra, Registra and the cloud upload. It stays Nothing for a new
    ''' record until Registra or the clear button creates it.
    ''' </summary>
    Private istanza As clPannelloSolare

    ''' <summary>
    ''' Dirty flag read by the close and clear buttons to ask before discarding edits. Only
    ''' txt_KeyPress sets it, and only for an existing record; a successful save clears it.
    ''' </summary>
    Private p_Modificato As Boolean = False


    ' ******************************************************************
    ' identificativo da attribuire ad un elemento
    ' ******************************************************************
    Private p_Id As Long

    ''' <summary>
    ''' Lets the caller read the record id after the dialog closes. After a successful save it is
    ''' the idDB that Registra copied into p_Id; for a new record that was never saved it stays 0.
    ''' </summary>
    Public Function idStruttura() As Integer
        Return p_Id
    End Function

    Public Sub New(ByVal _id As Long)

        InitializeComponent()
        p_Id = _id
        ' An id of 0 means insert mode, and it selects the insert title; any other id gets the
        ' edit title.
        If p_Id = 0 Then
            ' inserimento di una nuova struttura

            Me.Text = My.Resources.Archivio_pannelli_solari_termi

        Else
            Me.Text = My.Resources.Archivio_pannelli_solari_termi0

        End If

        ' Tipologie di pannello
        cmbTipo.Items.Clear()
        ' The order of these four items is the index stored in istanza.Tipo and the index
        ' cmbTipo_SelectedIndexChanged uses for its presets, so inserting or reordering items
        ' changes the meaning of saved data.
        cmbTipo.Items.Add(My.Resources.Collettore_piano_vetrato)
        cmbTipo.Items.Add(My.Resources.Collettore_a_tubi_sottovuoto_c)
        cmbTipo.Items.Add(My.Resources.Collettore_a_tubi_sottovuoto_c0)
        cmbTipo.Items.Add(My.Resources.Collettore_piano_non_vetrato)


        ' Brand suggestions come from Archivi.helper.AutoCompleta and are offered while typing,
        ' completing the text inline and listing matches.
        txtMarca.AutoCompleteCustomSource = Archivi.helper.AutoCompleta()
        txtMarca.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtMarca.AutoCompleteMode = AutoCompleteMode.SuggestAppend

        ' The Load handler calls Mostra again, so an existing record is read and copied into the
        ' controls twice on opening.
        Mostra()
    End Sub
    Private Sub frmArchivio_Template_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Releases the record reference when the form closes; idStruttura still works because it
        ' reads p_Id, not istanza.
        istanza = Nothing
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The five free-text boxes keep the characters typed. In every other field the separator
        ' swap below applies.
        If txtSitoWeb.Focused Then Exit Sub
        If txtNote.Focused Then Exit Sub
        If txtMarca.Focused Then Exit Sub
        If txtModello.Focused Then Exit Sub
        If txtDepliant.Focused Then Exit Sub

        ' Codes 46 and 44 are '.' and ','. Either key becomes the program's decimal separator from
        ' Programma.Sep_Dec, so numeric boxes can be typed with either key and still parse in the
        ' current culture.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec()) Then
                e.KeyChar = Programma.Sep_Dec()
            End If
        End If
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Selecting all the text on focus lets the user overwrite a preformatted value such as
        ' 0,00 in one go.
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        On Error Resume Next

        ' With unsaved edits, answering No keeps the dialog open. Otherwise it closes with Cancel
        ' and nothing is written.
        If p_Modificato = True Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, _
                       MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                       My.Resources.ATTENZIONE) = vbNo Then Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnRegistra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistra.Click
        On Error Resume Next

        ' Validation runs first because Registra assigns the box text directly to the record's
        ' properties. controlliCampi has already turned every empty numeric box into a zero and
        ' rejected text IsNumeric refuses.
        If controlliCampi() = False Then Exit Sub
        If Not Registra() Then
            MsgBox("Il pannello non è stato registrato nell'archivio.", MsgBoxStyle.Exclamation, My.Resources.ATTENZIONE)
            Exit Sub
        End If

        ' The upload happens only after a successful local write, so it sends the instance with
        ' its GUID and idDB already set. Under On Error Resume Next, a failure in the upload does
        ' not stop the dialog from closing with OK.
        If Programma.isLogical() Then
            ctrCloud.SincronizzaElemento_UpLoad(istanza)
        End If
        p_Modificato = False

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnPulisci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next

        If p_Modificato = True Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, _
                       MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                       My.Resources.ATTENZIONE) = vbNo Then Exit Sub
        End If

        ' Switches the dialog to insert mode with a fresh record read for id 0. A later save then
        ' writes a new record instead of updating the one previously shown.
        p_Id = 0
        istanza = New clPannelloSolare
        istanza.readFromDB(p_Id, Nothing)
        Me.Text = My.Resources.Archivio_pannelli_solari_termi
        Pulisci()
    End Sub

    Private Sub Pulisci()
        On Error Resume Next

        txtMarca.Text = ""
        txtModello.Text = ""
        ' Setting index 0 can fire cmbTipo_SelectedIndexChanged and fill its presets. The lines
        ' below then overwrite those four boxes with zeros, so after clearing they read zero
        ' rather than the presets.
        cmbTipo.SelectedIndex = 0
        txtCosto.Text = Format(0, "#,##0.00")
        txtSitoWeb.Text = ""
        txtDepliant.Tag = ""
        txtDepliant.Text = ""
        txtNote.Text = ""
        txtSupEsterna.Text = Format(0, "#,##0.00")
        txtSupApertura.Text = Format(0, "#,##0.00")
        txtSupAssorbente.Text = Format(0, "#,##0.00")
        ' Assigning the number 0 leaves plain "0" text in the inclination boxes, unformatted
        ' unlike the other numeric fields.
        txtIncMin.Text = 0
        txtIncMax.Text = 0
        txtContenutoAssorbitore.Text = Format(0, "#,##0.00")
        txtPeso.Text = Format(0, "#,##0.00")
        txtEta0.Text = Format(0, "#,##0.00")
        txtCapacitaTermica.Text = Format(0, "#,##0.00")
        txta1.Text = Format(0, "#,##0.0000")
        txta2.Text = Format(0, "#,##0.0000")
        txtMaxTempEsercizio.Text = Format(0, "#,##0.00")
        txtTempStagnazione.Text = Format(0, "#,##0.00")
        txtPortataVolumNominale.Text = Format(0, "#,##0.00")
        txtMaxSovrapressEserc.Text = Format(0, "#,##0.00")
        txtStimaApporto.Text = Format(0, "#,##0.00")
        txtIAM.Text = Format(0, "#,##0.00")
    End Sub


    Private Sub Mostra()
        On Error Resume Next

        ' For a new record the controls keep their designer values, istanza stays Nothing, and
        ' Registra creates the instance at save time.
        If p_Id = 0 Then
            '      nuovo pannello, esce senza fare nulla
            Exit Sub
        End If

        Pulisci()
        istanza = New clPannelloSolare
        istanza.readFromDB(p_Id, Nothing)

        If p_Id = 0 Then
            Exit Sub
        End If

        Me.Text = My.Resources.Archivio_pannelli_solari_termi0

        txtMarca.Text = istanza.Marca
        txtModello.Text = istanza.Modello
        ' Setting the type first matters. The index change can fire the preset handler, which
        ' overwrites efficiency, a1, a2 and IAM, and the stored values assigned further down then
        ' replace those presets.
        cmbTipo.SelectedIndex = istanza.Tipo
        txtCosto.Text = Format(istanza.Costo, "#,##0.00")
        txtSitoWeb.Text = istanza.Sitoweb
        txtDepliant.Tag = istanza.Depliant
        ' The brochure box shows the path after sostituisciStringaDocumenti, while the Tag keeps
        ' the stored path exactly as saved, and Registra reads it back from there.
        If istanza.Depliant <> "" Then
            txtDepliant.Text = sostituisciStringaDocumenti(istanza.Depliant)
        End If
        txtNote.Text = istanza.Note
        txtSupEsterna.Text = Format(istanza.SupEsterna, "#,##0.00")
        txtSupApertura.Text = Format(istanza.SupApertura, "#,##0.00")
        txtSupAssorbente.Text = Format(istanza.SupAssorbente, "#,##0.00")
        txtContenutoAssorbitore.Text = Format(istanza.ContenutoAssorbitore, "#,##0.00")
        txtPeso.Text = Format(istanza.Peso, "#,##0.00")
        txtEta0.Text = Format(istanza.GradoRendimento, "#,##0.00")
        txtCapacitaTermica.Text = Format(istanza.CapacitaTermica, "#,##0.00")
        ' The two loss coefficients show four decimals, e.g. 0.015 displays as 0,0150 under a
        ' comma-decimal culture, while the other measures show two.
        txta1.Text = Format(istanza.K1, "#,##0.0000")
        txta2.Text = Format(istanza.K2, "#,##0.0000")
        txtMaxTempEsercizio.Text = Format(istanza.MaxTempEsercizio, "#,##0.00")
        txtTempStagnazione.Text = Format(istanza.TempStagnazione, "#,##0.00")
        txtPortataVolumNominale.Text = Format(istanza.PortataVolumNominale, "#,##0.00")
        txtMaxSovrapressEserc.Text = Format(istanza.MaxSovrapressEserc, "#,##0.00")
        txtStimaApporto.Text = Format(istanza.StimaApporto, "#,##0.00")
        txtIAM.Text = Format(istanza.IAM, "#,##0.00")
        txtIncMax.Text = istanza.InclMax
        txtIncMin.Text = istanza.InclMin
        chkPreferito.Checked = istanza.Preferito
    End Sub

    Private Function Registra() As Boolean
        On Error Resume Next

        ' Reuses the instance loaded by Mostra, or created by the clear button, so an edit updates
        ' that same record; a brand-new record gets a new instance here.
        If istanza Is Nothing Then
            istanza = New clPannelloSolare
        End If

        istanza.Marca = txtMarca.Text
        istanza.Modello = txtModello.Text
        istanza.Tipo = cmbTipo.SelectedIndex
        ' Box text is assigned directly to the properties through Visual Basic's implicit
        ' conversion, which parses with the current culture. That matches the separator the form
        ' keypress enforces and the "#,##0.00" formatting used when showing values.
        istanza.Costo = txtCosto.Text
        istanza.Sitoweb = txtSitoWeb.Text
        istanza.Depliant = txtDepliant.Tag
        ' The Tag holds Nothing until a brochure is chosen or loaded, so it is normalised to an
        ' empty string before saving.
        If String.IsNullOrEmpty(istanza.Depliant) Then
            istanza.Depliant = ""
        End If
        istanza.Note = txtNote.Text
        istanza.SupEsterna = txtSupEsterna.Text
        istanza.SupApertura = txtSupApertura.Text
        istanza.SupAssorbente = txtSupAssorbente.Text
        istanza.InclMax = txtIncMax.Text
        istanza.InclMin = txtIncMin.Text
        istanza.ContenutoAssorbitore = txtContenutoAssorbitore.Text

        istanza.Peso = txtPeso.Text
        istanza.GradoRendimento = txtEta0.Text
        istanza.CapacitaTermica = txtCapacitaTermica.Text
        istanza.K1 = txta1.Text
        istanza.K2 = txta2.Text
        istanza.MaxTempEsercizio = txtMaxTempEsercizio.Text
        istanza.TempStagnazione = txtTempStagnazione.Text
        istanza.PortataVolumNominale = txtPortataVolumNominale.Text
        istanza.MaxSovrapressEserc = txtMaxSovrapressEserc.Text
        istanza.StimaApporto = txtStimaApporto.Text
        istanza.Preferito = chkPreferito.Checked

        istanza.IAM = txtIAM.Text

        ' Every save stamps the same program tag and marks the record as unlocked and visible,
        ' whatever values were loaded.
        istanza.Programma = "TERMOLOG_EPIX_5"
        istanza.Bloccato = False
        istanza.Visibile = True

        ' A GUID is created only once per record. Saving an existing or already saved instance
        ' again keeps its identifier.
        If istanza.GUID = "" Then
            istanza.GUID = System.Guid.NewGuid().ToString
        End If

        ' writeOnDB catches its own errors and gives 0 when nothing was written; the dialog then
        ' stays open.
        Dim idScritto As Integer = istanza.writeOnDB(Nothing, False, False)
        If idScritto = 0 Then Return False

        ' Taking the id back from the instance means a new record is treated as existing from here
        ' on, both by idStruttura and by the keypress dirty tracking.
        p_Id = istanza.idDB

        Me.Text = My.Resources.Archivio_pannelli_solari_termi0

        Return True
    End Function

    Private Function controlliCampi() As Boolean
        On Error Resume Next

        ' Ritorno turns True only when every check below passes. Each Exit Function returns the
        ' function's default False, and the matching message has already been shown.
        Dim Ritorno As Boolean = False

        ' Brand and model are mandatory and checked first. The checks stop at the first problem,
        ' so the user fixes one field at a time.
        If txtMarca.Text = "" Then
            MsgBox(My.Resources.Inserire_la_marca, _
                   MsgBoxStyle.Information, _
                   My.Resources.Attenzione0)
            TabControl1.SelectedIndex = 0
            txtMarca.Focus()
            Exit Function

        ElseIf txtModello.Text = "" Then
            MsgBox(My.Resources.Inserire_il_modello, _
                   MsgBoxStyle.Information, _
                   My.Resources.Attenzione0)
            TabControl1.SelectedIndex = 0
            txtModello.Focus()
            Exit Function

        Else
            ' With no type selected, the Tipo saved would be -1, so a selection is required. The
            ' tab is not switched here, unlike the other checks.
            If cmbTipo.SelectedIndex = -1 Then
                MsgBox(My.Resources.Seleziona_la_tipologia_di_pann, _
                       MsgBoxStyle.Information, _
                       My.Resources.Attenzione0)
                cmbTipo.Focus()
                Return False
            End If

            ' Each numeric box follows the same pattern. Empty becomes a formatted zero and counts
            ' as valid. Text IsNumeric rejects shows a message, selects the tab holding the box by
            ' its fixed index, focuses the box and fails. Zeros filled in before a later failure
            ' stay in the boxes.
            If txtCosto.Text = "" Then
                txtCosto.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtCosto.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe, _
                        MsgBoxStyle.Information, _
                        My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 0
                txtCosto.Focus()
                Exit Function
            End If

            If txtSupEsterna.Text = "" Then
                txtSupEsterna.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtSupEsterna.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe0, _
                       MsgBoxStyle.Information, _
                       My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 1
                txtSupEsterna.Focus()
                Exit Function
            End If

            If txtSupApertura.Text = "" Then
                txtSupApertura.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtSupApertura.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe1, _
                       MsgBoxStyle.Information, _
                       My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 1
                txtSupApertura.Focus()
                Exit Function
            End If

            If txtSupAssorbente.Text = "" Then
                txtSupAssorbente.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtSupAssorbente.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe2, _
                       MsgBoxStyle.Information, _
                       My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 1
                txtSupAssorbente.Focus()
                Exit Function
            End If

            If txtContenutoAssorbitore.Text = "" Then
                txtContenutoAssorbitore.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtContenutoAssorbitore.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe3, _
                       MsgBoxStyle.Information, _
                       My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 1
                txtContenutoAssorbitore.Focus()
                Exit Function
            End If

            If txtPeso.Text = "" Then
                txtPeso.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtPeso.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe4, _
                      MsgBoxStyle.Information, _
                      My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 3
                txtPeso.Focus()
                Exit Function
            End If

            If txtEta0.Text = "" Then
                txtEta0.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtEta0.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe5, _
                      MsgBoxStyle.Information, _
                      My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 2
                txtEta0.Focus()
                Exit Function
            End If

            If txtCapacitaTermica.Text = "" Then
                txtCapacitaTermica.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtCapacitaTermica.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe6, _
                     MsgBoxStyle.Information, _
                     My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 2
                txtCapacitaTermica.Focus()
                Exit Function
            End If

            If txta1.Text = "" Then
                txta1.Text = Format(0, "#,##0.0000")

            ElseIf IsNumeric(txta1.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe7, _
                    MsgBoxStyle.Information, _
                    My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 2
                txta1.Focus()
                Exit Function
            End If

            If txta2.Text = "" Then
                ' a2 is refilled here with the two-decimal pattern, while Pulisci and Mostra use
                ' four decimals for it.
                txta2.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txta2.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe8, _
                     MsgBoxStyle.Information, _
                     My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 2
                txta2.Focus()
                Exit Function
            End If

            If txtMaxTempEsercizio.Text = "" Then
                txtMaxTempEsercizio.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtMaxTempEsercizio.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe9, _
                   MsgBoxStyle.Information, _
                   My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 3
                txtMaxTempEsercizio.Focus()
                Exit Function
            End If

            If txtTempStagnazione.Text = "" Then
                txtTempStagnazione.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtTempStagnazione.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe10, _
                    MsgBoxStyle.Information, _
                    My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 3
                txtTempStagnazione.Focus()
                Exit Function
            End If

            If txtPortataVolumNominale.Text = "" Then
                txtPortataVolumNominale.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtPortataVolumNominale.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe11, _
                     MsgBoxStyle.Information, _
                     My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 3
                txtPortataVolumNominale.Focus()
                Exit Function
            End If

            If txtMaxSovrapressEserc.Text = "" Then
                txtMaxSovrapressEserc.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtMaxSovrapressEserc.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe12, _
                    MsgBoxStyle.Information, _
                    My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 3
                txtMaxSovrapressEserc.Focus()
                Exit Function
            End If

            If txtStimaApporto.Text = "" Then
                txtStimaApporto.Text = Format(0, "#,##0.00")

            ElseIf IsNumeric(txtStimaApporto.Text) = False Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe13, _
                    MsgBoxStyle.Information, _
                    My.Resources.Attenzione0)
                TabControl1.SelectedIndex = 3
                txtStimaApporto.Focus()
                Exit Function
            End If

            ' The last three boxes go through campoNumerico, which finds their tab from the
            ' control tree instead of a fixed index.
            If campoNumerico(txtIAM) = False Then Exit Function
            If campoNumerico(txtIncMin) = False Then Exit Function
            If campoNumerico(txtIncMax) = False Then Exit Function

            Ritorno = True

        End If

        Return Ritorno
    End Function

    Private Function campoNumerico(ByVal txt As TextBox) As Boolean
        ' An empty box becomes "0" and passes. Any text IsNumeric rejects shows a generic message.
        If txt.Text = "" Then txt.Text = "0"
        If IsNumeric(txt.Text) Then Return True
        MsgBox("Inserire un valore numerico", MsgBoxStyle.Information, My.Resources.Attenzione0)
        Dim c As Control = txt.Parent
        ' Walks up the parent chain to the nearest TabPage, e.g. a box inside a GroupBox on the
        ' second tab reaches that tab. If none is found, the tab is left as is and only the focus
        ' moves.
        Do While c IsNot Nothing AndAlso Not TypeOf c Is TabPage
            c = c.Parent
        Loop
        If c IsNot Nothing Then TabControl1.SelectedTab = CType(c, TabPage)
        txt.Focus()
        Return False
    End Function

    Private Sub frm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each time the form is activated, the brand box gets focus again.
        txtMarca.Focus()
    End Sub
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        On Error Resume Next

        ' Only edits to an existing record set the dirty flag, so closing an unsaved new record
        ' never asks for confirmation.
        If p_Id > 0 Then
            p_Modificato = True
        End If

        ' In the web site box both '.' and ',' become '.', so addresses are not hit by the decimal
        ' separator swap.
        If CType(sender, TextBox).Name = "txtSitoWeb" Then
            ' cambio automaticamente eventuali ',' e '.' in '.'
            If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
                e.KeyChar = "."
            End If
        End If
    End Sub

    Private Sub butEsploraSito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEsploraSito.Click
        On Error Resume Next

        ' The address is trimmed and written back, so the box shows exactly what is opened. An
        ' empty address only prompts the user.
        txtSitoWeb.Text = txtSitoWeb.Text.Trim

        If txtSitoWeb.Text = "" Then
            MsgBox(My.Resources.Digita_l_indirizzo_del_sito_da, _
                   MsgBoxStyle.Information, _
                   My.Resources.Attenzione0)
            txtSitoWeb.Focus()
            Exit Sub
        End If


        Dim pi As New System.Diagnostics.ProcessStartInfo

        pi.CreateNoWindow = False
        ' Embedded double quotes are stripped and the whole address wrapped in quotes, so it
        ' reaches the browser as a single argument even with spaces.
        pi.Arguments = """" & txtSitoWeb.Text.Replace("""", "") & """"
        ' The address is opened in IExplore.exe in a maximised window; the returned Process is not
        ' used further.
        pi.FileName = "IExplore.exe"
        pi.WindowStyle = ProcessWindowStyle.Maximized

        Dim p As Process = Process.Start(pi)
    End Sub

    Private Sub butCambiaDepliant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCambiaDepliant.Click

        OFD.DefaultExt = "*.jpg"
        OFD.Filter = "Immagine *.jpg|*.jpg|*.bmp|*.bmp|*.gif|*.gif|*.wmf|*.wmf"
        ' Both values come from the full brochure path held in Tag.
        Dim percorso As String = CStr(txtDepliant.Tag)
        OFD.InitialDirectory = ""
        OFD.FileName = ""
        ' The open dialog starts in the folder of the current brochure with its file name
        ' preselected; with no brochure it starts with empty values.
        If Not String.IsNullOrEmpty(percorso) Then
            OFD.InitialDirectory = System.IO.Path.GetDirectoryName(percorso)
            OFD.FileName = System.IO.Path.GetFileName(percorso)
        End If

        If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The Tag keeps the full chosen path for Registra to save, while the Text only shows a
            ' display form of it.
            txtDepliant.Tag = OFD.FileName
            Dim f As String
            f = sostituisciStringaDocumenti(OFD.FileName)
            ' Long names are shortened to their first 25 and last 25 characters joined by "...". A
            ' 70-character string shows characters 0 to 24, then "...", then characters 45 to 69,
            ' 53 characters in all.
            If Len(f) > 55 Then
                txtDepliant.Text = f.Substring(0, 25) & "..." & f.Substring(f.Length - 25, 25)
            Else
                txtDepliant.Text = f
            End If

        End If

    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next

        ' Choosing a type overwrites the optical efficiency, a1, a2 and IAM with that type's
        ' preset values, discarding what was typed there. Index -1 matches no case and changes
        ' nothing.
        Select Case cmbTipo.SelectedIndex
            Case 0
                '   Collettore piano vetrato
                txtEta0.Text = 78
                ' The numbers are converted to text with the current culture, so 3.5 appears as
                ' 3,5 where the comma is the decimal separator, matching what validation and
                ' Registra parse.
                txta1.Text = 3.5
                txta2.Text = 0.015
                txtIAM.Text = 0.94

            Case 1
                '     Collettore a tubi sottovuoto con assorbitore in vetro (a U)
                txtEta0.Text = 90
                txta1.Text = 1.8
                txta2.Text = 0.008
                txtIAM.Text = 0.97

            Case 2
                '    Collettore a tubi sottovuoto a heat-pipe
                txtEta0.Text = 90
                txta1.Text = 1.8
                txta2.Text = 0.008
                txtIAM.Text = 1

            Case 3
                '      non vetrato
                txtEta0.Text = 76
                txta1.Text = 15
                ' The unglazed type has no quadratic loss term, so a2 is set to zero.
                txta2.Text = 0
                txtIAM.Text = 1

        End Select

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' On a tab change the focus goes to a set box for indices 0, 1 and 2; any other tab leaves
        ' the focus where it was.
        Select Case TabControl1.SelectedIndex
            Case 0
                txtMarca.Focus()

            Case 1
                txtEta0.Focus()

            Case 2
                txtSitoWeb.Focus()


        End Select

    End Sub

    Private Sub frmArchivioPannelloSolare_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs after the constructor's own Mostra call and shows the record again; for id 0 it
        ' returns at once and changes nothing.
        Mostra()
    End Sub
End Class
End Namespace
