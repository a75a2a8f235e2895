' Edits one manifold record of the archive in a dialog. The constructor takes a database id, where
' 0 means a new record, and prepares the combos and autocomplete lists. It then calls Mostra,
' which clears the fields, loads a clCollettore through readFromDB and copies its values into the
' controls. Registra validates with controlliCampi, copies the controls back into that same
' instance, writes it and keeps the stored id in p_Id; Duplica writes a separate instance built
' from the controls. The two coefficient boxes are read as Csi or kv0,01 according to
' cmbMetodoDiCalcolo, and any change to them or to the method redraws the loss chart through
' AggiornaGrafico.
Imports DevComponents.DotNetBar
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.clClasseBase

Namespace TERMOLOG.Impianti
Partial Public Class frmArchivioCollettori
    ''' <summary>
    ''' Record being edited: created by Mostra, filled and written by Registra, and released on
    ''' close.
    ''' </summary>
    Private istanzaColl As Archivi.clCollettore

    ''' <summary>
    ''' Converts 1.1 to text under the current culture and takes its second character, so it holds
    ''' the decimal separator: "1,1" gives ",", "1.1" gives ".".
    ''' </summary>
    Private p_SepDec = Mid(1.1, 2, 1)
    ''' <summary>
    ''' Set only by typing into an existing record; it makes btnChiudi ask before discarding.
    ''' </summary>
    Private p_Modificato As Boolean = False
    ''' <summary>
    ''' 0 means a record not yet stored; Registra and Duplica replace it with the id just written.
    ''' </summary>
    Private p_Id As Long

    ''' <summary>
    ''' The title is chosen from the id before anything loads. The combos and autocomplete lists are
    ''' prepared before Mostra, which then writes the loaded values into these same controls.
    ''' </summary>
    Public Sub New(ByVal _id As Long)
        InitializeComponent()
        p_Id = _id
        If p_Id = 0 Then
            Me.Text = My.Resources.ARCHIVIO_COLLETTORI_Inseriment
        Else
            Me.Text = My.Resources.ARCHIVIO_COLLETTORI_Modifica_e
        End If
        Varie.RiempiComboFi(txtDiametro)
        Varie.RiempiComboFi(txtDiametroDerivazioni)

        Varie.RiempiComboMateriali(cmbMateriale)
        cmbMateriale.SelectedIndex = 0
        txtProduttore.AutoCompleteCustomSource = Archivi.helper.AutoCompleta
        txtProduttore.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtProduttore.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtDescrizione.AutoCompleteCustomSource = Archivi.helper.AutoCompletaCollettori
        txtDescrizione.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtDescrizione.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Mostra()
    End Sub

    Private Sub frmArchivio_Template_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        istanzaColl = Nothing
    End Sub

#Region " Gestione generica dei textbox "

    ''' <summary>
    ''' In numeric fields both '.' (46) and ',' (44) are rewritten to p_SepDec, so on a comma
    ''' culture typing "2.5" yields "2,5". The free-text boxes are skipped so their punctuation
    ''' stays as typed.
    ''' </summary>
    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If txtProduttore.Focused Or txtModello.Focused Or txtCodice.Focused Or txtCapitolato.Focused Or _
            txtDescrizione.Focused Then
            Exit Sub
        End If


        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(p_SepDec) Then
                e.KeyChar = p_SepDec
            End If
        End If


    End Sub


    ''' <summary>
    ''' Selects the whole content on focus, so typing replaces the value instead of appending to it.
    ''' </summary>
    Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles txtKv001_mandata.GotFocus, _
        txtProduttore.GotFocus, txtModello.GotFocus, txtDescrizione.GotFocus

        CType(sender, TextBox).SelectAll()

    End Sub

#End Region


    Private Sub frmArchivioCollettori_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtProduttore.Focus()
    End Sub

    ''' <summary>
    ''' Each click toggles the chart between its designed size and filling the form; BringToFront
    ''' keeps it above the other controls while it fills.
    ''' </summary>
    Private Sub CtrGraficoPerditePortate1_MouseUp(sender As Object, e As MouseEventArgs) Handles CtrGraficoPerditePortate1.eMouseUp
        CtrGraficoPerditePortate1.BringToFront()
        If CtrGraficoPerditePortate1.Dock = DockStyle.None Then
            CtrGraficoPerditePortate1.Dock = DockStyle.Fill
        Else
            CtrGraficoPerditePortate1.Dock = DockStyle.None
        End If
    End Sub

    Private Sub txtKv001_mandata_TextChanged(sender As Object, e As EventArgs) Handles txtKv001_mandata.TextChanged, txtKv001_ritorno.TextChanged
        AggiornaGrafico()
    End Sub

    ''' <summary>
    ''' The helper's result becomes e.Handled, so a True result drops the key. It receives the
    ''' trimmed Strumenti.Programma.Sep_Dec, not p_SepDec.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox_NEGATIVE(sender As Object, e As KeyPressEventArgs) Handles txtKv001_mandata.KeyPress, _
        txtInterasse.KeyPress, txtFiInt.KeyPress, txtL.KeyPress, txtH.KeyPress, txtKv001_ritorno.KeyPress, TextBoxX1.KeyPress

        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(Strumenti.Programma.Sep_Dec))
    End Sub

    Private Sub btnChiudi_Click(sender As System.Object, e As System.EventArgs) Handles btnChiudi.Click
        On Error Resume Next
        ' Asks only when p_Modificato is set; answering No leaves the form open, otherwise it
        ' closes with Cancel.
        If p_Modificato Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnRegistra_Click(sender As System.Object, e As System.EventArgs) Handles btnRegistra.Click
        On Error Resume Next
        ' On a failed save the dialog stays open, because Registra or controlliCampi has already
        ' shown the message; on success the caller sees OK.
        If Not Registra() Then Exit Sub

        p_Modificato = False
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txt_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtKv001_mandata.KeyPress, _
            txtProduttore.KeyPress, txtModello.KeyPress, txtDescrizione.KeyPress, txtKv001_ritorno.KeyPress, _
            txtCodice.KeyPress, txtDiametro.KeyPress, txtDiametroDerivazioni.KeyPress, txtFiInt.KeyPress, _
            txtL.KeyPress, txtH.KeyPress, txtInterasse.KeyPress

        On Error Resume Next
        ' Only records that already have an id are marked modified, so closing a new, unsaved
        ' record asks nothing. Only typed keys count: choosing a combo item or using the up-down
        ' control does not set the flag.
        If p_Id > 0 Then p_Modificato = True
    End Sub


    Private Sub txtDiametro_SelectedIndexChanged_1(sender As System.Object, e As System.EventArgs) Handles txtDiametro.SelectedIndexChanged
        On Error Resume Next
        ' Fills the internal diameter from the chosen commercial size through Varie.GetDiametro.
        txtFiInt.Text = Varie.GetDiametro(txtDiametro.Text)
    End Sub

#Region " METODI PER MOSTRARE E MODIFICARE IL RADIATORE "


    ''' <summary>
    ''' Defaults: 2 derivations, interasse 50, coefficients and sizes 0, no image, and method index
    ''' 1, the kv0,01 mode.
    ''' </summary>
    Private Sub Pulisci()
        On Error Resume Next
        txtProduttore.Text = ""
        txtModello.Text = ""
        txtDescrizione.Text = ""
        txtCodice.Text = ""
        txtCapitolato.Text = ""
        cmbMateriale.SelectedIndex() = 0
        UpDownDerivazioni.Value = 2
        txtDiametroDerivazioni.Text = ""
        txtDiametro.Text = ""
        txtKv001_mandata.Text = "0"
        txtKv001_ritorno.Text = "0"
        txtInterasse.Text = "50"
        txtFiInt.Text = "0"
        txtH.Text = "0"
        txtL.Text = "0"
        CtrImage1.NomeImmagine = ""
        Checkprf.Checked = False
        cmbMetodoDiCalcolo.SelectedIndex = 1

    End Sub

    Private Sub Mostra()
        On Error Resume Next
        Pulisci()

        ' A fresh instance is read even for id 0, so Registra has an object to fill; for a new
        ' record the controls keep Pulisci's defaults.
        istanzaColl = New Archivi.clCollettore
        istanzaColl.readFromDB(CInt(p_Id), Nothing)
        If p_Id = 0 Then Exit Sub

        Me.Text = My.Resources.ARCHIVIO_COLLETTORI_Modifica_e
        txtProduttore.Text = istanzaColl.Marca
        txtModello.Text = istanzaColl.Modello
        txtDescrizione.Text = istanzaColl.Descrizione
        UpDownDerivazioni.Value = istanzaColl.Derivazioni
        txtDiametro.Text = istanzaColl.DiametroCommerciale
        txtDiametroDerivazioni.Text = istanzaColl.DiametroDerivazioni
        txtFiInt.Text = istanzaColl.DiametroInterno.ToString("R")
        ' The same two boxes show either the Csi pair or the kv0,01 pair, chosen by the stored
        ' method. The Csi values are converted to Single before the "R" format.
        If istanzaColl.MetodoDiCalcolo = E_METODO_CALCOLO_PERDITE.Csi Then
            txtKv001_mandata.Text = CSng(istanzaColl.Csi).ToString("R")
            txtKv001_ritorno.Text = CSng(istanzaColl.CsiRitorno).ToString("R")
        Else ' kv 
            txtKv001_mandata.Text = istanzaColl.kv001_mandata.ToString("R")
            txtKv001_ritorno.Text = istanzaColl.kv001_ritorno.ToString("R")
        End If

        cmbMateriale.Text = istanzaColl.Materiale
        Checkprf.Checked = istanzaColl.Preferito
        txtH.Text = istanzaColl.Altezza.ToString("0")
        txtL.Text = istanzaColl.Larghezza.ToString("0")
        txtInterasse.Text = istanzaColl.Interasse.ToString("0")
        CtrImage1.NomeImmagine = istanzaColl.Immagine
        txtCodice.Text = istanzaColl.codice
        txtCapitolato.Text = istanzaColl.Capitolato
        ' Set last: changing the index fires cmbMetodoDiCalcolo_SelectedIndexChanged, which
        ' relabels and redraws with the values already loaded. The combo index and the stored
        ' method are the same integer, because Registra writes SelectedIndex back.
        cmbMetodoDiCalcolo.SelectedIndex = CInt(istanzaColl.MetodoDiCalcolo)
    End Sub

    Private Function Registra() As Boolean

        ' A runtime error, such as CSng on "abc" in txtH, jumps to ErroreRegistra, shows
        ' Err.Description and returns False. Fields copied before the error stay on istanzaColl,
        ' but writeOnDB is not reached.
        On Error GoTo ErroreRegistra

        If Not controlliCampi() Then Return False
        istanzaColl.Marca = txtProduttore.Text
        istanzaColl.Modello = txtModello.Text
        istanzaColl.Descrizione = txtDescrizione.Text
        istanzaColl.Derivazioni = UpDownDerivazioni.Value
        istanzaColl.DiametroCommerciale = txtDiametro.Text
        istanzaColl.DiametroInterno = CSng(txtFiInt.Text)
        istanzaColl.DiametroDerivazioni = txtDiametroDerivazioni.Text
        ' Index 0 is Csi. Only the pair for the selected method is overwritten; the other pair
        ' keeps the values read in Mostra.
        If cmbMetodoDiCalcolo.SelectedIndex = 0 Then
            istanzaColl.Csi = CSng(txtKv001_mandata.Text)
            istanzaColl.CsiRitorno = CSng(txtKv001_ritorno.Text)
        Else
            istanzaColl.kv001_mandata = CSng(txtKv001_mandata.Text)
            istanzaColl.kv001_ritorno = CSng(txtKv001_ritorno.Text)
        End If

        istanzaColl.Materiale = cmbMateriale.Text
        istanzaColl.Preferito = Checkprf.Checked
        istanzaColl.Altezza = CSng(txtH.Text)
        istanzaColl.Larghezza = CSng(txtL.Text)
        istanzaColl.Interasse = CSng(txtInterasse.Text)
        istanzaColl.Immagine = CtrImage1.NomeImmagine
        istanzaColl.codice = txtCodice.Text
        istanzaColl.Capitolato = txtCapitolato.Text
        istanzaColl.MetodoDiCalcolo = cmbMetodoDiCalcolo.SelectedIndex
        ' A return of 0 counts as a failed write. On success idDB becomes p_Id, so the title
        ' switches to edit mode and Duplica becomes available.
        If istanzaColl.writeOnDB(Nothing, False) = 0 Then Return False
        p_Id = istanzaColl.idDB
        Me.Text = My.Resources.ARCHIVIO_COLLETTORI_Modifica_e

        Return True
ErroreRegistra:
        MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.ATTENZIONE)
        Return False
    End Function

    Public Sub Duplica()
        On Error Resume Next
        ' Works only on a record that has an id. InputBox returns "" on Cancel or on cleared text,
        ' which aborts the copy.
        If p_Id = 0 Then Exit Sub
        Dim descr As String = InputBox(txtProduttore.Text & " - " & txtModello.Text, _
                                       My.Resources.Duplica, _
                                       My.Resources.Copia_di & txtModello.Text)
        If descr = "" Then Exit Sub
        If Not controlliCampi() Then Exit Sub
        Dim OGG As Archivi.clCollettore
        OGG = New Archivi.clCollettore
        OGG.pathDB = ""
        OGG.Marca = txtProduttore.Text
        ' The entered text becomes the copy's model. Codice and Capitolato are not set on the
        ' copy.
        OGG.Modello = descr
        OGG.Descrizione = txtDescrizione.Text
        OGG.Derivazioni = UpDownDerivazioni.Value
        OGG.DiametroCommerciale = txtDiametro.Text
        OGG.DiametroDerivazioni = txtDiametroDerivazioni.Text
        OGG.DiametroInterno = CSng(txtFiInt.Text)
        If cmbMetodoDiCalcolo.SelectedIndex = 0 Then
            OGG.Csi = CSng(txtKv001_mandata.Text)
            OGG.CsiRitorno = CSng(txtKv001_ritorno.Text)
        Else
            OGG.kv001_mandata = CSng(txtKv001_mandata.Text)
            OGG.kv001_ritorno = CSng(txtKv001_ritorno.Text)
        End If
        OGG.Materiale = cmbMateriale.Text
        OGG.Preferito = Checkprf.Checked
        OGG.Immagine = CtrImage1.NomeImmagine
        OGG.Altezza = CSng(txtH.Text)
        OGG.Larghezza = CSng(txtL.Text)
        OGG.Interasse = CSng(txtInterasse.Text)
        OGG.MetodoDiCalcolo = cmbMetodoDiCalcolo.SelectedIndex
        ' p_Id switches to the copy's idDB, while istanzaColl stays the object loaded by Mostra.
        OGG.writeOnDB(Nothing, False)
        p_Id = OGG.idDB
        Me.Text = My.Resources.ARCHIVIO_COLLETTORI_Modifica_e
    End Sub

    ''' <summary>
    ''' Returns True only when producer, description and both diameters are filled and mandata is
    ''' empty or numeric. The first failing field gets focus. An empty mandata becomes a formatted
    ''' zero, for example "0,00" under a comma culture.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        On Error Resume Next
        controlliCampi = False
        If txtProduttore.Text = "" Then
            MsgBox(My.Resources.Inserire_il_nome_del_produttor, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtProduttore.Focus()
            Exit Function
        End If

        If txtDescrizione.Text = "" Then
            MsgBox(My.Resources.Inserire_la_descrizione, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDescrizione.Focus()
            Exit Function
        End If

        If txtDiametro.Text = "" Then
            MsgBox(My.Resources.Inserire_il_diametro, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametro.Focus()
            Exit Function
        End If

        If txtDiametroDerivazioni.Text = "" Then
            MsgBox(My.Resources.Inserire_il_diametro, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroDerivazioni.Focus()
            Exit Function
        End If

        If txtKv001_mandata.Text = "" Then
            txtKv001_mandata.Text = Format(0, "#,##0.00")
        Else
            If Not IsNumeric(txtKv001_mandata.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtKv001_mandata.Focus()
                Exit Function
            End If
        End If

        controlliCampi = True
    End Function

    ''' <summary>
    ''' Rebuilds the chart's lists from scratch on each call, then reloads it with New_Load.
    ''' Regolazione runs parallel to whichever list is filled: Csi mode with mandata "2" and ritorno
    ''' "x" gives Csi {2} and Regolazione {"mandata"}.
    ''' </summary>
    Private Sub AggiornaGrafico()
        On Error Resume Next
        CtrGraficoPerditePortate1.Csi = New List(Of Double)
        CtrGraficoPerditePortate1.Regolazione = New List(Of String)
        CtrGraficoPerditePortate1.Kv001 = New List(Of Double)

        If cmbMetodoDiCalcolo.SelectedIndex = 0 Then
            ' Csi mode sets the chart's velocity bounds, 0.3 to 8.
            CtrGraficoPerditePortate1.velocitaMassima = 8
            CtrGraficoPerditePortate1.velocitaMinima = 0.3
            Dim temp As Double
            If IsNumeric(txtKv001_mandata.Text) Then
                ' The text is converted to Double under the current culture, which IsNumeric just
                ' accepted.
                temp = CStr(txtKv001_mandata.Text)
                CtrGraficoPerditePortate1.Csi.Add(temp)
                CtrGraficoPerditePortate1.Regolazione.Add("mandata")
            End If
            If IsNumeric(txtKv001_ritorno.Text) Then
                temp = CStr(txtKv001_ritorno.Text)
                CtrGraficoPerditePortate1.Csi.Add(temp)
                CtrGraficoPerditePortate1.Regolazione.Add("ritorno")
            End If
        Else
            ' kv0,01 mode sets flow bounds, 20 to 600, and fills Kv001 instead of Csi.
            CtrGraficoPerditePortate1.PortataMassima = 600
            CtrGraficoPerditePortate1.PortataMinima = 20
            Dim temp As Double
            If IsNumeric(txtKv001_mandata.Text) Then
                temp = CStr(txtKv001_mandata.Text)
                CtrGraficoPerditePortate1.Kv001.Add(temp)
                CtrGraficoPerditePortate1.Regolazione.Add("mandata")
            End If
            If IsNumeric(txtKv001_ritorno.Text) Then
                temp = CStr(txtKv001_ritorno.Text)
                CtrGraficoPerditePortate1.Kv001.Add(temp)
                CtrGraficoPerditePortate1.Regolazione.Add("ritorno")
            End If
        End If

        CtrGraficoPerditePortate1.New_Load()
    End Sub


#End Region

    Private Sub cmbMetodoDiCalcolo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMetodoDiCalcolo.SelectedIndexChanged
        On Error Resume Next
        ' Index 0 is Csi mode: the Csi loss labels appear and the captions read as losses; any
        ' other index shows the kv0,01 captions.
        Dim Visib As Boolean = (cmbMetodoDiCalcolo.SelectedIndex = 0)
        lblPerdite1.Visible = Visib
        lblPerdite2.Visible = Visib
        lblPerditeCsi1.Visible = Visib
        lblPerditeCsi2.Visible = Visib
        If Visib Then
            lblPerditeNome1.Text = "Perdita mandata"
            lblPerditeNome2.Text = "Perdita ritorno"
        Else
            lblPerditeNome1.Text = "kv0,01 mandata"
            lblPerditeNome2.Text = "kv0,01 ritorno"
        End If
        ' Redraws so the same two boxes are plotted under the newly chosen method.
        AggiornaGrafico()


    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

    End Sub
End Class
End Namespace
