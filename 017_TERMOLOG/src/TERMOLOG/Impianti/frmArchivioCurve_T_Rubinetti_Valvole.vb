' A Windows Forms dialog edits one archive record of a fitting (tee, bend, tap or valve), chosen
' by the E_TIPO value passed to the constructor; an id of 0 means a new record. The constructor
' sets the title, the type choices and the autocomplete lists for that kind. On Load, Mostra
' clears the fields, creates a fresh model object of the matching class and, for an existing id,
' reads it from the database and copies it into the controls. Saving runs Registra, which
' validates with controlliCampi, copies the controls back into the same object through Leggi and
' persists it with writeOnDB. pCheCosa picks which of the four instance fields each of these steps
' works on.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
Public Class frmArchivioCurve_T_Rubinetti_Valvole
    ''' <summary>
    ''' Only the field matching pCheCosa is created by Mostra and used by Registra; the other three
    ''' stay Nothing for the life of the form.
    ''' </summary>
    Private istanzaT As clT
    Private istanzaCurva As clCurva
    Private istanzaRubinetto As clRubinetto
    Private istanzaValvola As clValvola
    ''' <summary>
    ''' Set by txt_KeyPress and read by btnChiudi_Click to decide whether to ask before discarding;
    ''' cleared after a successful save.
    ''' </summary>
    Private pModificato As Boolean = False
    ''' <summary>
    ''' 0 means a new record; after a successful Registra it holds the id returned in idDB.
    ''' </summary>
    Private pId As Long
    Private pCheCosa As E_TIPO

    Public Enum E_TIPO
        T
        Curve
        Rubinetti
        Valvole
    End Enum

    Public Sub New(_id As Long, _CheCosa As E_TIPO)
        ' This call is required by the designer.
        InitializeComponent()

        pId = _id
        pCheCosa = _CheCosa

        ' Only bends and taps carry a type index (tipocurva and TipoRubinetto), so the type label
        ' and combo are active for those two kinds alone.
        lblTipo.Enabled = pCheCosa = E_TIPO.Curve OrElse pCheCosa = E_TIPO.Rubinetti
        cmbTipo.Enabled = pCheCosa = E_TIPO.Curve OrElse pCheCosa = E_TIPO.Rubinetti

        txtDescrizione.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtDescrizione.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtDescrizione.AutoCompleteCustomSource = New AutoCompleteStringCollection()
        ' The title depends on pId here, and Mostra sets it again once an existing record has been
        ' read.
        Select Case pCheCosa
            Case E_TIPO.T
                If (pId = 0) Then
                    Me.Text = My.Resources.Archivio_T_Inserimento_nuova_T
                Else
                    Me.Text = My.Resources.Archivio_T_Modifica_eliminazio
                End If
                txtDescrizione.AutoCompleteCustomSource.AddRange({"Raccordo a T", "Raccordo a T ridotto"})
            Case E_TIPO.Curve
                If (pId = 0) Then
                    Me.Text = My.Resources.Archivio_Curve_Inserimento_nuo
                Else
                    Me.Text = My.Resources.Archivio_Curve_Modifica_elimin
                End If
                cmbTipo.Items.Add("Curva 130°")
                cmbTipo.Items.Add("Curva 90 °")
                cmbTipo.Items.Add("Curva doppia ampia")
                cmbTipo.Items.Add("Curva doppia stretta")
                cmbTipo.Items.Add("Curva doppia normale")
                cmbTipo.Items.Add("Curva 90 ° stretta")
                cmbTipo.Items.Add("Curva 90 ° larga")
                ' Selecting index 0 raises cmbTipo_SelectedIndexChanged, which builds the
                ' watermark texts; for tees and valves the combo stays empty and this event is not
                ' raised from here.
                cmbTipo.SelectedIndex = 0
                txtDescrizione.AutoCompleteCustomSource.AddRange({"Curva stretta", "Curva normale", "Curva larga", "Curva stretta a 90°", "Curva normale a 90°", "Curva ampia a 90°", "Curva stretta a 130°", "Curva normale a 130°", "Curva ampia a 130°", "Curva doppia ampia", "Curva doppia normale", "Curva doppia stretta"})
            Case E_TIPO.Rubinetti
                If (pId = 0) Then
                    Me.Text = My.Resources.Archivio_rubinetti_Inserimento
                Else
                    Me.Text = My.Resources.Archivio_rubinetti_Modifica_el
                End If
                cmbTipo.Items.Add("Rubinetto a maschio")
                cmbTipo.Items.Add("Rubinetto diritto")
                cmbTipo.SelectedIndex = 0
                txtDescrizione.AutoCompleteCustomSource.AddRange({"Rubinetto a maschio", "Rubinetto diritto", "Rubinetto a vitone", "Rubinetto a maschio", "Miscelatore monocomando", "Miscelatore termostatico", "Rubinetto a spillo", "Valvola a saracinesca", "Valvola a sfera", "Elettrovalvola"})
            Case E_TIPO.Valvole
                If (pId = 0) Then
                    Me.Text = My.Resources.Archivio_Valvole_Inserimento_n
                Else
                    Me.Text = My.Resources.Archivio_Valvole_Modifica_elim
                End If
                txtDescrizione.AutoCompleteCustomSource.AddRange({"Valvola di ritegno", "Valvola di sicurezza", "Valvola di intercettazione", "Valvola di sfiato", "Valvola di sicurezza"})
        End Select

        ' txtDiametro is a combo of commercial sizes; picking one fills txtFiInt through
        ' GetDiametro.
        RiempiComboFi(txtDiametro)
        RiempiComboMateriali(cmbMateriale)

        ' A default material is selected because controlliCampi refuses to save while the material
        ' index is -1.
        cmbMateriale.SelectedIndex = 0

        txtProduttore.AutoCompleteCustomSource = helper.AutoCompleta
        txtProduttore.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtProduttore.AutoCompleteMode = AutoCompleteMode.SuggestAppend

    End Sub

    Private Sub frmArchivioCurve_T_Rubinetti_Valvole_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Mostra()

    End Sub

    Private Sub frmArchivioCurve_T_Rubinetti_Valvole_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case pCheCosa
            Case E_TIPO.T
                istanzaT = Nothing
            Case E_TIPO.Curve
                istanzaCurva = Nothing
            Case E_TIPO.Rubinetti
                istanzaRubinetto = Nothing
            Case E_TIPO.Valvole
                istanzaValvola = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' A form-level KeyPress only sees keys typed into child controls when KeyPreview is on. The
    ''' free-text fields are skipped so they can keep a literal dot or comma.
    ''' </summary>
    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        If txtProduttore.Focused Or txtModello.Focused Or txtCodice.Focused Or txtCapitolato.Focused Or txtDescrizione.Focused Then Exit Sub

        ' Codes 46 and 44 are the dot and comma keys; either is replaced by the program's decimal
        ' separator. For example, typing "." when Sep_Dec is "," enters ",".
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) = False Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub

    Private Sub frmArchivioCurve_T_Rubinetti_Valvole_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        txtProduttore.Focus()
    End Sub

    ''' <summary>
    ''' Removing the accept button lets Enter work inside this field instead of triggering
    ''' btnRegistra; LostFocus puts it back.
    ''' </summary>
    Private Sub txtCapitolato_GotFocus(sender As Object, e As EventArgs) Handles txtCapitolato.GotFocus
        Me.AcceptButton = Nothing
    End Sub

    Private Sub txtCapitolato_LostFocus(sender As Object, e As EventArgs) Handles txtCapitolato.LostFocus
        Me.AcceptButton = btnRegistra
    End Sub

    ''' <summary>
    ''' Selecting all on focus means the first keystroke replaces the cost instead of adding to it.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCosto.GotFocus
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub txtDiametro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtDiametro.SelectedIndexChanged
        On Error Resume Next
        txtFiInt.Text = GetDiametro(txtDiametro.Text)

    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next

        ' Each watermark is rebuilt from its base text before the kind-specific example is
        ' appended, so repeated selections do not pile up suffixes.
        txtModello.WatermarkText = "modello dell'elemento (esempio: "
        txtDescrizione.WatermarkText = "descrizione libera (esempio: "
        Select Case pCheCosa
            Case E_TIPO.T
                txtModello.WatermarkText += "Raccordo a T)"
                txtDescrizione.WatermarkText += "Raccordo a T con adattatori)"
            Case E_TIPO.Curve
                txtModello.WatermarkText += "Raccordo curvo)"
                txtDescrizione.WatermarkText += "Raccordo curvo 90°)"
            Case E_TIPO.Rubinetti
                txtModello.WatermarkText += "Rubinetto con taglio a cacciavite)"
                txtDescrizione.WatermarkText += "Rubinetto con taglio a cacciavite...)"
            Case E_TIPO.Valvole
                txtModello.WatermarkText += "Valvola a sfera)"
                txtDescrizione.WatermarkText += "Valvola a sfera, con attacchi...)"
        End Select
        txtCodice.WatermarkText = "codice dell'elemento (esempio: R123)"

    End Sub

    Private Sub cmbMetodoDiCalcolo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMetodoDiCalcolo.SelectedIndexChanged
        On Error Resume Next

        ' Index 0 is the Cramer method: txtCsi then holds the local loss value, with its unit
        ' label and the lookup link shown. Any other index makes the same box hold the kv0,01
        ' value.
        Dim cramer As Boolean = (cmbMetodoDiCalcolo.SelectedIndex = 0)

        Label5.Visible = Not cramer
        LinkLabel1.Visible = cramer
        If cramer Then
            Label14.Text = "Perdita loc."
        Else
            Label14.Text = "kv0,01"
        End If
        lblUM.Visible = cramer

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        ' The helper dialog's value is copied into txtCsi only on OK. The explicit Dispose is
        ' needed because a form shown with ShowDialog is not disposed when it closes.
        Dim f As New frmPerditeLocalizzate

        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtCsi.Text = f.TextBox1.Text
        End If
        f.Dispose()


    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        On Error Resume Next
        ' The prompt appears only for edited existing records, since pModificato is never set
        ' while pId is 0.
        If pModificato Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnRegistra_Click(sender As Object, e As EventArgs) Handles btnRegistra.Click
        On Error Resume Next

        ' If validation or the database write fails, the form stays open with the entered values.
        If Registra() = False Then Exit Sub

        pModificato = False

        ' An OK result tells the caller of ShowDialog that a record was written; btnChiudi returns
        ' Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCosto.KeyPress, txtDescrizione.KeyPress, txtProduttore.KeyPress, txtModello.KeyPress, txtFiInt.KeyPress, txtCsi.KeyPress, txtCodice.KeyPress, txtCapitolato.KeyPress, txtDiametro.KeyPress
        On Error Resume Next
        ' Keystrokes in the text fields mark the record as changed, but only when editing an
        ' existing one (pId > 0). A new record closes without the confirmation prompt.
        If pId > 0 Then pModificato = True
    End Sub

    ''' <summary>
    ''' Resets every control to its empty default. Setting the method index to 0 raises its change
    ''' handler, which restores the Cramer labels.
    ''' </summary>
    Private Sub Pulisci()
        On Error Resume Next

        txtDescrizione.Text = ""
        txtProduttore.Text = ""
        txtModello.Text = ""
        cmbMateriale.SelectedIndex = 0
        txtDiametro.SelectedIndex = -1
        txtFiInt.Text = 0
        txtCosto.Text = Format(0, "#,##0")
        Checkprf.Checked = False
        txtCsi.Text = 0
        txtCapitolato.Text = ""
        txtCodice.Text = ""

        cmbMetodoDiCalcolo.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' A new model object is created on each call, so values from an earlier record never leak in.
    ''' For a new record it stays empty until Leggi fills it and writeOnDB stores it.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        Pulisci()

        Select Case pCheCosa
            Case E_TIPO.T
                istanzaT = New clT
            Case E_TIPO.Curve
                istanzaCurva = New clCurva
            Case E_TIPO.Rubinetti
                istanzaRubinetto = New clRubinetto
            Case E_TIPO.Valvole
                istanzaValvola = New clValvola
        End Select

        If pId = 0 Then Exit Sub

        Select Case pCheCosa
            Case E_TIPO.T
                istanzaT.readFromDB(pId, Nothing)
                MostraElemento(istanzaT)
                Me.Text = My.Resources.Archivio_T_Modifica_eliminazio
            Case E_TIPO.Curve
                istanzaCurva.readFromDB(pId, Nothing)
                MostraElemento(istanzaCurva)
                Me.Text = My.Resources.Archivio_Curve_Modifica_elimin
            Case E_TIPO.Rubinetti
                istanzaRubinetto.readFromDB(pId, Nothing)
                MostraElemento(istanzaRubinetto)
                Me.Text = My.Resources.Archivio_Rubinetti_Modifica_el0
            Case E_TIPO.Valvole
                istanzaValvola.readFromDB(pId, Nothing)
                MostraElemento(istanzaValvola)
                Me.Text = My.Resources.Archivio_Valvole_Modifica_elim
        End Select

    End Sub

    ''' <summary>
    ''' The parameter is a late-bound Object so one routine serves all four model classes. Under On
    ''' Error Resume Next, a missing member or a failed conversion skips only that line.
    ''' </summary>
    Private Sub MostraElemento(istanza As Object)
        On Error Resume Next

        cmbMetodoDiCalcolo.SelectedIndex = istanza.MetodoDiCalcolo
        ' The same text box shows Csi under the Cramer method and kv001 otherwise, matching the
        ' choice Leggi makes when saving.
        If istanza.MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.CRAMER Then
            ' The value is shown in full with the current culture's separator, for example 0.75
            ' becomes 0,75. Leggi reads back that text, so saving without editing stores 0.75.
            txtCsi.Text = CSng(istanza.Csi).ToString("R")
        Else
            txtCsi.Text = CSng(istanza.kv001).ToString("R")
        End If
        txtDescrizione.Text = istanza.Descrizione
        txtProduttore.Text = istanza.Marca
        txtModello.Text = istanza.Modello
        cmbMateriale.Text = istanza.Materiale
        txtDiametro.Text = istanza.DiametroCommerciale
        txtFiInt.Text = istanza.Diametro
        ' The cost is shown with two decimals and grouping in the current culture; for example
        ' 1234.5 appears as 1.234,50 under an Italian culture.
        txtCosto.Text = Format(CDbl(istanza.Costo), "#,##0.00")
        Checkprf.Checked = istanza.Preferito
        CtrImage1.NomeImmagine = istanza.Immagine
        txtCapitolato.Text = istanza.Capitolato
        txtCodice.Text = istanza.codice
        cmbMetodoDiCalcolo.SelectedIndex = istanza.MetodoDiCalcolo

        ' Only taps and bends store a type index, and both map it straight onto the combo
        ' position.
        If TypeOf (istanza) Is clRubinetto Then
            cmbTipo.SelectedIndex = istanza.TipoRubinetto
        End If
        If TypeOf (istanza) Is clCurva Then
            cmbTipo.SelectedIndex = istanza.tipocurva
        End If

    End Sub

    ''' <summary>
    ''' Returns False when validation fails or when writeOnDB returns 0; the form then stays open.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next

        If controlliCampi() = False Then Return False

        Select Case pCheCosa
            Case E_TIPO.T
                Leggi(txtModello.Text, istanzaT)
                If istanzaT.writeOnDB(Nothing, False) = 0 Then Return False
                ' Keeping the new id in pId means later keystrokes count as edits of an existing
                ' record.
                pId = istanzaT.idDB
                Me.Text = My.Resources.Archivio_T_Modifica_eliminazio
            Case E_TIPO.Curve
                Leggi(txtModello.Text, istanzaCurva)
                If istanzaCurva.writeOnDB(Nothing, False) = 0 Then Return False
                pId = istanzaCurva.idDB
                Me.Text = My.Resources.Archivio_Curve_Modifica_elimin
            Case E_TIPO.Rubinetti
                Leggi(txtModello.Text, istanzaRubinetto)
                If istanzaRubinetto.writeOnDB(Nothing, False) = 0 Then Return False
                pId = istanzaRubinetto.idDB
                Me.Text = My.Resources.Archivio_Rubinetti_Modifica_el0
            Case E_TIPO.Valvole
                Leggi(txtModello.Text, istanzaValvola)
                If istanzaValvola.writeOnDB(Nothing, False) = 0 Then Return False
                pId = istanzaValvola.idDB
                Me.Text = My.Resources.Archivio_Valvole_Modifica_elim
        End Select

        Return True

    End Function

    ''' <summary>
    ''' Copies the controls into the given object and returns that same object; Registra ignores the
    ''' return value. CSng parses by the current culture, so grouped text such as the cost written
    ''' by MostraElemento converts back.
    ''' </summary>
    Private Function Leggi(nuovoModello As String, istanza As Object) As Object
        On Error Resume Next

        istanza.Descrizione = txtDescrizione.Text
        istanza.Marca = txtProduttore.Text
        istanza.Modello = nuovoModello
        istanza.Materiale = cmbMateriale.Text
        istanza.Diametro = CSng(txtFiInt.Text)
        istanza.DiametroCommerciale = txtDiametro.Text
        istanza.Costo = CSng(txtCosto.Text)
        istanza.Preferito = Checkprf.Checked
        istanza.MetodoDiCalcolo = cmbMetodoDiCalcolo.SelectedIndex
        istanza.Csi = CSng(txtCsi.Text)
        istanza.Immagine = CtrImage1.NomeImmagine
        istanza.Capitolato = txtCapitolato.Text
        istanza.codice = txtCodice.Text

        ' Index 0 stands for the Cramer method, as in MostraElemento; any other index treats the
        ' box value as the kv0,01 figure.
        If cmbMetodoDiCalcolo.SelectedIndex = 0 Then
            istanza.Csi = CSng(txtCsi.Text)
        Else
            istanza.kv001 = CSng(txtCsi.Text)
        End If

        If TypeOf (istanza) Is clRubinetto Then
            istanza.TipoRubinetto = cmbTipo.SelectedIndex
        End If
        If TypeOf (istanza) Is clCurva Then
            istanza.tipocurva = cmbTipo.SelectedIndex
        End If

        Return istanza

    End Function

    ''' <summary>
    ''' The function name serves as the result and starts False, so every Exit Function below
    ''' rejects the save. The checks run in order, and the first failure shows its message and
    ''' stops.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        On Error Resume Next

        controlliCampi = False

        If cmbMateriale.SelectedIndex = -1 Then
            MsgBox(My.Resources.Selezionare_il_materiale, MsgBoxStyle.Information, My.Resources.Attenzione0)
            cmbMateriale.Focus()
            Exit Function
        End If

        ' The text is checked for emptiness here, and the numeric fields are checked below so
        ' that Leggi's conversions do not skip a value.
        If txtFiInt.Text = "" Then
            MsgBox(My.Resources.Inserire_il_diametro, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtFiInt.Focus()
            Exit Function
        End If

        ' IsNumeric uses the current culture, so a value written with the local decimal separator
        ' passes here and then converts in Leggi.
        If Not IsNumeric(txtFiInt.Text) OrElse Not IsNumeric(txtCosto.Text) OrElse Not IsNumeric(txtCsi.Text) Then
            MsgBox(My.Resources.Inserire_un_valore_numerico_pe, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Function
        End If

        controlliCampi = True

    End Function

End Class


End Namespace
