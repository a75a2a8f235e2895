' Dialog for choosing how a new opaque element is started: free layered creation, a precalculated
' structure, a catalogue structure built from category, subtype and thickness, or an OCR import
' from PDF, image or clipboard. Picking a category runs Abis, which fills the subtype combo. The
' subtype change then fills the thickness combo, and Crea reads both to build struttura. Clicking
' one of the large buttons checks its radio button and presses OK at once. After DialogResult OK,
' callers read nome, struttura, cosa, DisperdeVerso and the OCR properties.
Imports TERMOLOG.Archivi.Elementi.clCTI_r15
Imports TERMOLOG.Strumenti

Public Class frm_PrecalcolataOOpaca
    Inherits RensaTra.LogicalForm

    Public nome As String
    ''' <summary>
    ''' Set only by Crea, so it stays Nothing when OK is taken for free creation, precalculated or
    ''' OCR choices; callers must check it.
    ''' </summary>
    Public struttura As TERMOLOG.Archivi.Elementi.Opaca
    ''' <summary>
    ''' Assigned only inside Crea: wall by default, roof for COP and CIN codes, floor for any other
    ''' code.
    ''' </summary>
    Public cosa As frmTermolog.E_QUALE_STRUTTURA
    Public DisperdeVerso As String
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        RiempiComboCategorie(cmbTipologia)
        ' The entry with Tag -1 at index 0 means free creation. Abis treats any negative Tag as no
        ' catalogue type, and OK builds a structure only when the index is above 0.
        Dim L As New ListViewItem("Creazione libera")
        L.Tag = -1
        cmbTipologia.Items.Insert(0, L)
        cmbTipologia.SelectedIndex = 0
        cmbLivelloConoscenza.SelectedIndex = 0
        Archivi.ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, Termolog.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Nothing, Nothing, False, False)
        cmbDisperdeVerso.SelectedIndex = 0
        Me.BackColor = Color.FromArgb(&HFFEFEFEF)

    End Sub
    Public ReadOnly Property ImportazioneOCR() As Boolean
        Get
            Return RadioPDF.Checked OrElse RadioImmagine.Checked OrElse RadioClipboard.Checked
        End Get
    End Property
    ''' <summary>
    ''' Falls back to SELEZIONE when none of the three OCR radio buttons is checked.
    ''' </summary>
    Public ReadOnly Property ImportazioneOCR_Tipo() As frmWizard_OCR.OCR_TIPO_IMPORT
        Get
            Select Case True
                Case RadioPDF.Checked
                    Return frmWizard_OCR.OCR_TIPO_IMPORT.PDF
                Case RadioImmagine.Checked
                    Return frmWizard_OCR.OCR_TIPO_IMPORT.IMMAGINE
                Case RadioClipboard.Checked
                    Return frmWizard_OCR.OCR_TIPO_IMPORT.CLIPBOARD
                Case Else
                    Return frmWizard_OCR.OCR_TIPO_IMPORT.SELEZIONE
            End Select
        End Get
    End Property
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Without RadioOpaca, or with the free creation entry, the dialog closes with OK and
        ' struttura is left as it was.
        If RadioOpaca.Checked And cmbTipologia.SelectedIndex > 0 Then
            Me.Crea()
            ' A failed build keeps the dialog open, because Crea leaves struttura Nothing.
            If struttura Is Nothing Then Exit Sub
        End If
        nome = txtNome.Text
        Me.DisperdeVerso = cmbDisperdeVerso.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbTipologia_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTipologia.SelectedIndexChanged
        Abis()
    End Sub
    ''' <summary>
    ''' Enables the subtype and thickness combos only for a catalogue category while the category
    ''' combo itself is enabled. Selecting subtype index 0 raises cmbSottoTipo_SelectedIndexChanged,
    ''' which refills the thicknesses.
    ''' </summary>
    Private Sub Abis()
        On Error Resume Next
        Dim T As Integer
        If cmbTipologia.SelectedItem Is Nothing Then Exit Sub
        T = CInt(CType(cmbTipologia.SelectedItem, ListViewItem).Tag)
        cmbSottoTipo.Enabled = T >= 0 And cmbTipologia.Enabled
        cmbSpessori.Enabled = T >= 0 And cmbTipologia.Enabled
        ' Free creation clears both selections, so Crea would find no thickness and exit early.
        If T < 0 Then
            cmbSottoTipo.SelectedIndex = -1
            cmbSpessori.SelectedIndex = -1
        Else
            RiempiComboTipiInBaseACategoria(cmbSottoTipo, CType(T, E_CATEGORIA))
            cmbSottoTipo.SelectedIndex = 0

        End If
    End Sub

    Private Sub cmbSottoTipo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbSottoTipo.SelectedIndexChanged
        On Error Resume Next
        Dim S As E_CODICE_STRUTTURA
        Dim lstrSpes As List(Of String)
        If cmbSottoTipo.SelectedItem Is Nothing Then Exit Sub
        S = CType(CType(cmbSottoTipo.SelectedItem, ListViewItem).Tag, E_CODICE_STRUTTURA)
        ' The list is rebuilt for each subtype, and ';' separators in the allowed thickness
        ' strings become '-', the separator Crea splits on.
        cmbSpessori.Items.Clear()
        lstrSpes = New List(Of String)
        SpessoriAmmessi(S, lstrSpes)
        For i As Integer = 0 To lstrSpes.Count - 1
            cmbSpessori.Items.Add(lstrSpes(i).Replace(";", "-"))
        Next
        ' On an empty list this assignment raises an error that On Error Resume Next skips,
        ' leaving no thickness selected.
        cmbSpessori.SelectedIndex = 0
    End Sub

    Private Sub Crea()
        ' Errors are skipped line by line, so a failing builder leaves struttura Nothing while
        ' the name and code lines still run.
        On Error Resume Next
        Dim S As E_CODICE_STRUTTURA
        Dim strSpes As String
        Dim sw As Boolean
        Dim strSp() As String
        struttura = Nothing
        If cmbSpessori.SelectedItem Is Nothing Then Exit Sub
        strSpes = cmbSpessori.SelectedItem.ToString
        ' Layers written with '/' are replaced by 100, e.g. '12-20/30-2' becomes '12-100-2'.
        If strSpes.Contains("/") Then
            strSp = strSpes.Split("-")
            strSpes = ""
            For i As Integer = 0 To strSp.Length - 1
                If strSp(i).Contains("/") Then
                    strSpes = strSpes + "100-"
                Else
                    strSpes += strSp(i) + "-"
                End If
            Next
        Else
            ' Otherwise parentheses are dropped and '+' parts are summed, e.g. '(8+4)-30-2'
            ' becomes '12-30-2'.
            strSpes = strSpes.Replace("(", "")
            strSpes = strSpes.Replace(")", "")
            strSp = strSpes.Split("-")
            strSpes = ""
            For i As Integer = 0 To strSp.Length - 1
                If strSp(i).Contains("+") Then
                    Dim arrS() As String = Split(strSp(i), "+")
                    Dim Sp As Integer = 0
                    For j As Integer = 0 To arrS.Length - 1
                        ' Each part is converted from String to Integer by implicit conversion
                        ' before adding.
                        Sp += arrS(j)
                    Next
                    strSpes += Sp.ToString + "-"
                Else
                    strSpes += strSp(i) + "-"

                End If
            Next
        End If


        ' Both branches append '-' after every layer, so the last one is removed here.
        If strSpes.EndsWith("-") Then strSpes = strSpes.Substring(0, strSpes.Length - 1)
        ' Decimal points become the program's decimal separator before the string reaches the
        ' builders.
        strSpes = strSpes.Replace(".", Programma.Sep_Dec)
        S = CType(CType(cmbSottoTipo.SelectedItem, ListViewItem).Tag, E_CODICE_STRUTTURA)
        cosa = frmTermolog.E_QUALE_STRUTTURA.E_PARETE
        ' The code family picks the builder, and for COP and CIN it also changes cosa to roof.
        Select Case CType(S, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA)
            Case E_CODICE_STRUTTURA.MLP01, E_CODICE_STRUTTURA.MLP02, E_CODICE_STRUTTURA.MLP03
                struttura = Crea_MLP(S, Programma.Nome_db, strSpes)
            Case E_CODICE_STRUTTURA.MPI01, E_CODICE_STRUTTURA.MPI02, E_CODICE_STRUTTURA.MPI03, E_CODICE_STRUTTURA.MPI04, E_CODICE_STRUTTURA.MPI05
                struttura = Crea_MPI(S, Programma.Nome_db, strSpes)
            Case E_CODICE_STRUTTURA.MCO01, E_CODICE_STRUTTURA.MCO02, E_CODICE_STRUTTURA.MCO03, E_CODICE_STRUTTURA.MCO04, E_CODICE_STRUTTURA.MCO05
                struttura = Crea_MCO(S, Programma.Nome_db, strSpes)
            Case E_CODICE_STRUTTURA.MCV01, E_CODICE_STRUTTURA.MCV02, E_CODICE_STRUTTURA.MCV03, E_CODICE_STRUTTURA.MCV04, E_CODICE_STRUTTURA.MCV05, E_CODICE_STRUTTURA.MCV06
                struttura = Crea_MCV(S, Programma.Nome_db, strSpes)
            Case E_CODICE_STRUTTURA.MPF01, E_CODICE_STRUTTURA.MPF02, E_CODICE_STRUTTURA.MPF03, E_CODICE_STRUTTURA.MPF04
                struttura = Crea_MPF(S, Programma.Nome_db, strSpes)
            Case E_CODICE_STRUTTURA.COP01, E_CODICE_STRUTTURA.COP02, E_CODICE_STRUTTURA.COP03, E_CODICE_STRUTTURA.COP04, E_CODICE_STRUTTURA.COP05
                struttura = Crea_COP(S, Programma.Nome_db, strSpes, sw)
                cosa = frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
            Case E_CODICE_STRUTTURA.CIN01, E_CODICE_STRUTTURA.CIN02, E_CODICE_STRUTTURA.CIN03, E_CODICE_STRUTTURA.CIN04, E_CODICE_STRUTTURA.CIN05
                struttura = Crea_CIN(S, Programma.Nome_db, strSpes)
                cosa = frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
            ' Any code outside the listed families goes to Crea_SOL and is treated as a floor.
            Case Else
                struttura = Crea_SOL(S, Programma.Nome_db, strSpes, sw)
                cosa = frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
        End Select
        If txtNome.Text <> "" Then
            struttura.Nome = txtNome.Text
        Else
            struttura.Nome = ""
        End If
        ' Codice holds the enum's numeric value as text, not its name.
        struttura.Codice = CType(S, Integer).ToString
    End Sub

    ''' <summary>
    ''' Switching between opaque and precalculated enables the category combo only for opaque. Abis
    ''' then re-evaluates the subtype and thickness combos against it.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioOpaca.CheckedChanged, RadioPrecalcolata.CheckedChanged
        On Error Resume Next
        cmbTipologia.Enabled = RadioOpaca.Checked
        Abis()
    End Sub

    Private Sub ComboBoxEx1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbLivelloConoscenza.SelectedIndexChanged
        ' Level 0 selects opaque and level 1 precalculated; any other level leaves both radio
        ' buttons unchecked.
        RadioOpaca.Checked = cmbLivelloConoscenza.SelectedIndex = 0
        RadioPrecalcolata.Checked = cmbLivelloConoscenza.SelectedIndex = 1
    End Sub
    ''' <summary>
    ''' Each large button checks its matching radio button, so the properties read after closing
    ''' reflect the clicked choice.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonPrecalcolata.Click, ButtonOpaca.Click, ButtonPDF.Click, ButtonImmagine.Click, ButtonClipboard.Click
        Select Case True
            Case sender Is ButtonOpaca
                RadioOpaca.Checked = True
            Case sender Is ButtonPrecalcolata
                RadioPrecalcolata.Checked = True
            Case sender Is ButtonPDF
                RadioPDF.Checked = True
            Case sender Is ButtonImmagine
                RadioImmagine.Checked = True
            Case sender Is ButtonClipboard
                RadioClipboard.Checked = True

        End Select
        cambiaAltreImmagini(CType(sender, DevComponents.DotNetBar.ButtonX))
        ' DoEvents lets the swapped images repaint before OK closes the form.
        System.Windows.Forms.Application.DoEvents()
        ' Choosing a button confirms the dialog at once through the OK path, including Crea for a
        ' catalogue opaque choice.
        OK_Button.PerformClick()
    End Sub
    ''' <summary>
    ''' Restores the default image on every button except the clicked one, whose image is left
    ''' unchanged.
    ''' </summary>
    Private Sub cambiaAltreImmagini(button As DevComponents.DotNetBar.ButtonX)
        Select Case True
            Case button Is ButtonOpaca
                ButtonPrecalcolata.Image = My.Resources.Resources.nuova_pre
                ButtonPDF.Image = My.Resources.Resources.Raggruppa_108
                ButtonImmagine.Image = My.Resources.Resources.Raggruppa_110
                ButtonClipboard.Image = My.Resources.Resources.Raggruppa_109
            Case button Is ButtonPrecalcolata
                ButtonOpaca.Image = My.Resources.Resources.nuova_strat
                ButtonPDF.Image = My.Resources.Resources.Raggruppa_108
                ButtonImmagine.Image = My.Resources.Resources.Raggruppa_110
                ButtonClipboard.Image = My.Resources.Resources.Raggruppa_109
            Case button Is ButtonPDF
                ButtonOpaca.Image = My.Resources.Resources.nuova_strat
                ButtonPrecalcolata.Image = My.Resources.Resources.nuova_pre
                ButtonImmagine.Image = My.Resources.Resources.Raggruppa_110
                ButtonClipboard.Image = My.Resources.Resources.Raggruppa_109
            Case button Is ButtonImmagine
                ButtonOpaca.Image = My.Resources.Resources.nuova_strat
                ButtonPrecalcolata.Image = My.Resources.Resources.nuova_pre
                ButtonPDF.Image = My.Resources.Resources.Raggruppa_108
                ButtonClipboard.Image = My.Resources.Resources.Raggruppa_109
            Case button Is ButtonClipboard
                ButtonOpaca.Image = My.Resources.Resources.nuova_strat
                ButtonPrecalcolata.Image = My.Resources.Resources.nuova_pre
                ButtonPDF.Image = My.Resources.Resources.Raggruppa_108
                ButtonImmagine.Image = My.Resources.Resources.Raggruppa_110

        End Select
    End Sub
End Class
