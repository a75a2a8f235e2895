' Edits the data held in clCamino: the municipality and address fields map to
' clCamino.InfoAggiuntiveStampa, and the numeric and combo inputs map to clCamino.CalcoloPotenza.
' New_Load copies the stored values into the controls. Every value or selection change then calls
' Calcola, which writes all controls back through Registra, runs the model's calculation and shows
' the results in the labels. Typing a municipality and pressing Enter, or leaving a changed
' municipality field, looks it up in the SQL CE database and fills in province, postal code and
' altitude.
Imports TERMOLOG.Archivi.Elementi
Imports DevComponents.DotNetBar
Imports RensaTra

Namespace LogicalTool.Camino
Public Class ctrCalcoloPotenzaCamino
    ''' <summary>
    ''' Holds the last municipality that was loaded or successfully looked up; the Validated handler
    ''' compares the text against it, so a lookup only happens after the text has changed.
    ''' </summary>
    Private ComuneCorrente As String = ""
    ''' <summary>
    ''' True only while New_Load fills the inputs; during that time Calcola returns at once.
    ''' </summary>
    Private Caricamento As Boolean = False

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()
    End Sub

    Private Sub Init()
        On Error Resume Next


        txtComune.WatermarkText = "Digita il nome del comune e premi INVIO"
        txtProv.Enabled = False
        txtProv.WatermarkText = "PROV"
        txtProv.TextAlign = HorizontalAlignment.Center
        txtCAP.Enabled = False
        txtCAP.WatermarkText = "CAP"
        txtCAP.TextAlign = HorizontalAlignment.Center
        txtIndirizzo.WatermarkText = "Digita l'indirizzo"
        txtCivico.WatermarkText = "Nr civico"

        HelperUserControl.HelperTextBox.InitNumericTextbox(txtAltitudine, 10000, 0, 0)

        ' Item order matters: Registra stores SelectedIndex, so 0 means the first entry (Aperto,
        ' Solido) in the model, and New_Load restores the selection by the same index.
        cmbCaminetto.Items.AddRange(New Object() {"Aperto", "Chiuso"})
        cmbCombustibile.Items.AddRange(New Object() {"Solido", "Liquido"})

        HelperUserControl.HelperTextBox.InitNumericTextbox(txtArea, 1000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtAltezza, 1000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtCurve, 1000000, 0, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtLunghezza, 1000000, 2, 0)
    End Sub

    Public Sub New_Load()
        On Error Resume Next

        ' The autocomplete list is read from the database only on the first load; later calls
        ' reuse it.
        If txtComune.AutoCompleteCustomSource.Count = 0 Then
            Comune.elencaComuniAutoComplete_SqlCE(txtComune)
            txtComune.AutoCompleteMode = AutoCompleteMode.Suggest
            txtComune.AutoCompleteSource = AutoCompleteSource.CustomSource
        End If

        With clCamino.InfoAggiuntiveStampa
            ComuneCorrente = .Comune

            txtComune.Text = .Comune
            txtProv.Text = .Provincia
            txtCAP.Text = .CAP
            txtIndirizzo.Text = .Indirizzo
            txtCivico.Text = .NrCivico
        End With

        ' Each assignment below raises ValueChanged or SelectedIndexChanged; Calcola is skipped
        ' while loading and run once at the end.
        Caricamento = True
        With clCamino.CalcoloPotenza
            txtAltitudine.Value = .AltitudineSlm
            cmbCaminetto.SelectedIndex = .Caminetto
            cmbCombustibile.SelectedIndex = .Combustibile
            txtArea.Value = .AreaCanna
            txtAltezza.Value = .Altezza
            txtCurve.Value = .Curve
            txtLunghezza.Value = .Lunghezza
        End With
        Caricamento = False
        Calcola()
    End Sub

    Public Function Controlla() As Boolean
        Return True
    End Function

    Public Sub Registra()
        On Error Resume Next

        With clCamino.InfoAggiuntiveStampa
            .Comune = txtComune.Text
            .Provincia = txtProv.Text
            .CAP = txtCAP.Text
            .Indirizzo = txtIndirizzo.Text
            .NrCivico = txtCivico.Text
        End With

        With clCamino.CalcoloPotenza
            ' Under On Error Resume Next, a failing conversion skips only that assignment and
            ' keeps the previous model value, while the remaining fields are still copied.
            .AltitudineSlm = CInt(txtAltitudine.Value)
            .Caminetto = cmbCaminetto.SelectedIndex
            .Combustibile = cmbCombustibile.SelectedIndex
            .AreaCanna = CSng(txtArea.Value)
            .Altezza = txtAltezza.Value
            .Curve = CInt(txtCurve.Value)
            .Lunghezza = txtLunghezza.Value
        End With
    End Sub

    '   Visualizza sui controlli i dati relativi al Comune indicato, prelevadoli dal DB.
    ' Il campo viene inizializzato con il valore digitato e verrano visualizzati i dati del primo comune
    ' che corrisponde al testo digitato. La stringa può essere composta anche dai primi caratteri del nome del comune
    Private Sub Mostra_Comune()
        On Error Resume Next
        If Not String.IsNullOrEmpty(txtComune.Text) Then
            Dim ComuneTrovato As New Comune

            ComuneTrovato.RetrieveFromDbSqlCE(txtComune.Text, TERMOLOG.Strumenti.Programma.Nome_db)

            ' An ID of 0 or less means nothing matched; the province, postal code, altitude and
            ' ComuneCorrente then stay unchanged.
            If ComuneTrovato.ID > 0 Then
                txtProv.Text = ComuneTrovato.Provincia
                txtCAP.Text = ComuneTrovato.CAP
                ' Setting the altitude raises ValueChanged, so the power is recalculated with the
                ' municipality's altitude.
                txtAltitudine.Value = ComuneTrovato.Altezza

                ComuneCorrente = txtComune.Text
            End If
        End If
    End Sub

    Private Sub Calcola()
        On Error Resume Next

        If Caricamento Then Exit Sub

        ' Registra runs first so the model holds the current control values before its own Calcola
        ' computes from them.
        Registra()
        clCamino.CalcoloPotenza.Calcola()

        With clCamino.CalcoloPotenza
            ' N is a fraction shown as a rounded percentage: N = 0.756 becomes 75.6, which N0
            ' formats as 76.
            lblN.Text = String.Format("Rendimento = {0} %", (.N * 100).ToString("N0"))
            lblK.Text = String.Format("K = {0}", .K)
            lblS.Text = String.Format("{0}", .S.ToString("N2"))
            lblH.Text = String.Format("{0}", .H.ToString("N2"))

            ' When the model yields NaN, all three power labels show a dash instead of a number.
            If Single.IsNaN(.PotenzaFocolare) Then
                lblP.Text = "-"
                lblPkW.Text = "-"
                lblPutile.Text = "-"
            Else
                lblP.Text = .PotenzaFocolare.ToString("N2")
                lblPkW.Text = .PotenzaFocolarekW.ToString("N2")
                lblPutile.Text = .PotenzaUtileFocolare.ToString("N2")
            End If
        End With
    End Sub

    Private Sub txtComune_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtComune.KeyDown
        On Error Resume Next
        ' Enter always triggers the lookup, even when the text matches ComuneCorrente.
        If e.KeyCode = Keys.Enter Then Mostra_Comune()
    End Sub

    Private Sub txtComune_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComune.Validated
        On Error Resume Next
        ' If ComuneCorrente is empty (nothing loaded or found yet), leaving the field does no
        ' lookup and only Enter does. If the text differs from the stored name, a lookup runs; if
        ' it is unchanged, nothing happens.
        If Not String.IsNullOrEmpty(ComuneCorrente) AndAlso ComuneCorrente <> txtComune.Text Then
            Mostra_Comune()
        End If
    End Sub

    Private Sub cmb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCaminetto.SelectedIndexChanged, cmbCombustibile.SelectedIndexChanged
        Calcola()
    End Sub

    Private Sub txt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltitudine.ValueChanged, txtArea.ValueChanged, txtAltezza.ValueChanged, txtCurve.ValueChanged, txtLunghezza.ValueChanged
        Calcola()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Fills in a fixed sample set of inputs. There is no Caricamento guard here, so each index
        ' or value assignment already triggers Calcola; the final call also registers the
        ' text-only fields, which raise no recalculation.
        cmbCaminetto.SelectedIndex = 0
        cmbCombustibile.SelectedIndex = 0
        txtArea.Value = 700
        txtCAP.Text = "23862"
        txtCivico.Text = ""
        txtComune.Text = "Civate"
        txtIndirizzo.Text = ""
        txtProv.Text = "LC"
        txtCurve.Value = 2
        txtAltitudine.Value = 600
        txtAltezza.Value = 5
        txtLunghezza.Value = 0.5
        Calcola()
    End Sub

End Class
End Namespace
