' Shows the cogenerator units of one collection in a list, edits them through a modal
' frmCogenerazione dialog, and holds one pair of design supply and return temperatures shared by
' all units. init must run first: it stores the references, sets the title and calls initForm,
' which calls Mostra to fill the list and the temperature boxes. Add, edit and delete change the
' collection, then Mostra rebuilds the list and the modified flag is set, which raises
' ModificatoDaUtente. Registra validates the two temperatures and copies them onto every unit.
Imports System.ComponentModel
Imports System.Resources
Imports TERMOLOG.Strumenti

Public Class ctrGEN_Cogeneratori

    ''' <summary>
    ''' Variabili generiche interne al modulo 
    ''' </summary>
    Public istanzaCogeneratori As Archivi.clCogeneratori

    ''' <summary>
    ''' These references come from init and are passed on to each editing dialog.
    ''' </summary>
    Dim Edificio As Archivi.Edificio.Edificio
    Dim progettoCorrente As Archivi.clProgetto
    Dim folderTemp As String = ""
    ''' <summary>
    ''' Raised by FlipModificato only when the flag is set to True, not when it is cleared.
    ''' </summary>
    Public Event ModificatoDaUtente()
    Dim pModificato As Boolean
    ''' <summary>
    ''' True only while init runs, so TextChanged events fired while the boxes are filled do not
    ''' mark the control as modified.
    ''' </summary>
    Private pEsci As Boolean
    Property Modificato() As Boolean
        Get
            Return pModificato
        End Get
        Set(ByVal value As Boolean)
            pModificato = value
        End Set
    End Property

    ''' <summary>
    ''' Ignored while pEsci is set; otherwise it stores the flag and raises the event only for True.
    ''' </summary>
    Sub FlipModificato(ByVal Valore As Boolean)
        If pEsci Then Exit Sub
        Dim old As Boolean = pModificato
        pModificato = Valore
        If Valore = True Then
            RaiseEvent ModificatoDaUtente()
        End If
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' The references are stored before the title and initForm, because Mostra reads them. Under On
    ''' Error Resume Next a failing step is skipped and the rest still runs. The flag is cleared at
    ''' the end, after pEsci is reset, so the control starts unmodified.
    ''' </summary>
    Public Sub init(ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _FolderTemp As String, ByVal _progettoCorrente As Archivi.clProgetto, ByVal _istanzaCogeneratori As Archivi.clCogeneratori)
        On Error Resume Next
        pEsci = True
        Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        folderTemp = _FolderTemp
        istanzaCogeneratori = _istanzaCogeneratori
        lblTITOLO.Text = istanzaCogeneratori.Appartenenza_Categoria_Produzione(Edificio, progettoCorrente)
        initForm()
        pEsci = False
        FlipModificato(False)
    End Sub

    ''' <summary>
    ''' Loads the button icons and tooltips, then calls Mostra to fill the list and the temperature
    ''' boxes.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        btnAdd.Image = Archivi.My.Resources.nuovo_
        btnDel.Image = Archivi.My.Resources.elimina_16
        btnMod.Image = Archivi.My.Resources.modifica_16
        Call Strumenti.Tooltip.Tooltip_Crea(btnAdd, My.Resources.Aggiungi, My.Resources.Aggiunge_un_cogeneratore, "", True)
        Call Strumenti.Tooltip.Tooltip_Crea(btnDel, My.Resources.Elimina0, My.Resources.Elimina_il_cogeneratore_selezi, "", True)
        Call Strumenti.Tooltip.Tooltip_Crea(btnMod, My.Resources.Modifica, My.Resources.Modifica_il_cogeneratore_selez, "", True)
        Call Mostra()
        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
        ToolStrip1.ShowItemToolTips = True
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from the collection. Each item's Tag holds its index into
    ''' Cogeneratori, which Modifica and Elimina use. Those indices stay correct because the list is
    ''' rebuilt after every change.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        ListView1.FullRowSelect = True
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        Dim i As Integer
        Dim l As ListViewItem

        For i = 0 To istanzaCogeneratori.Cogeneratori.Count - 1
            l = New ListViewItem
            l.Text = istanzaCogeneratori.Cogeneratori(i).NomeGeneratore
            ' An unnamed unit is shown by its 1-based position; for example, an unnamed unit at
            ' index 2 shows "Cogeneratore 3".
            If l.Text = "" Then l.Text = "Cogeneratore " & (i + 1).ToString
            Dim s As String = ""
            ' A TipoMotore outside these four cases leaves the type column empty.
            Select Case istanzaCogeneratori.Cogeneratori(i).TipoMotore
                Case Archivi.clSingoloCogeneratore.E_TipoMotore.Altro
                    s = "Altro"
                Case Archivi.clSingoloCogeneratore.E_TipoMotore.CombustioneInterna
                    s = "Combustione interna"
                Case Archivi.clSingoloCogeneratore.E_TipoMotore.Stirling
                    s = "Stirling"
                Case Archivi.clSingoloCogeneratore.E_TipoMotore.TurbinaGas
                    s = "Turbina a gas"
            End Select
            l.SubItems.Add(s)
            ' The third column shows Fi_CG_ter_out_nom with two decimals.
            l.SubItems.Add(istanzaCogeneratori.Cogeneratori(i).Fi_CG_ter_out_nom.ToString("0.00"))
            l.Tag = i
            ListView1.Items.Add(l)
        Next
        ListView1.EndUpdate()

        ' aggiorna temperature 
        If istanzaCogeneratori.Cogeneratori.Count > 0 Then
            ' Only the first unit is read, because Registra writes the same two temperatures to
            ' every unit.
            txtTMandataProgetto.Text = istanzaCogeneratori.Cogeneratori(0).T_CG_out_max.ToString("0.0")
            txtTRitornoProgetto.Text = istanzaCogeneratori.Cogeneratori(0).T_d_out_avg.ToString("0.0")
        Else
            ' prova a ricavare temperature dall'impianto
            Dim CentraleTermica As Archivi.cl_CentraleTermica
            ' With no units yet, the temperatures are taken from the central plant whose key is
            ' GUID_appartenenza, searched in the global edificio rather than the Edificio field.
            CentraleTermica = Archivi.ClGlobal.edificio.CentraliTermiche.Find(istanzaCogeneratori.GUID_appartenenza)
            If Not IsNothing(CentraleTermica) Then
                Dim TM As Double, TR As Double
                ' The values left in TM and TR after this call are the ones displayed.
                CentraleTermica.dammiTemperatureTerminaleH(TM, TR)
                txtTMandataProgetto.Text = Format(TM, "0.0")
                txtTRitornoProgetto.Text = Format(TR, "0.0")
            Else
                ' With no units and no matching plant, both boxes show 0.0.
                txtTMandataProgetto.Text = Format(0, "0.0")
                txtTRitornoProgetto.Text = Format(0, "0.0")
            End If
        End If


    End Sub

    ''' <summary>
    ''' Checks the temperatures in a fixed order and stops at the first failure, showing a message
    ''' and focusing the offending box. An empty collection is rejected before any temperature
    ''' check. Values are written to the units only when every check passes.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next
        Dim i As Integer
        If istanzaCogeneratori.Cogeneratori.Count > 0 Then
            If txtTMandataProgetto.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_la_tempe, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTMandataProgetto.Focus()
                Return False
            End If
            ' The text must be numeric and strictly positive, so 0 and negative values are
            ' rejected.
            If Not IsNumeric(txtTMandataProgetto.Text) OrElse CDbl(txtTMandataProgetto.Text) <= 0 Then
                MsgBox(My.Resources.La_temperatura_di_mandata_di_p, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTMandataProgetto.Focus()
                Return False
            End If
            If txtTRitornoProgetto.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_la_tempe0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Return False
            End If
            If Not IsNumeric(txtTRitornoProgetto.Text) OrElse CDbl(txtTRitornoProgetto.Text) <= 0 Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Return False
            End If
            ' Return must not be above supply; for example, supply 60 with return 70 is rejected.
            If CDbl(txtTRitornoProgetto.Text) > CDbl(txtTMandataProgetto.Text) Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Return False
            End If
            ' The gap must be at least 1 degree; for example, supply 70 with return 69.5 gives 0.5
            ' and is rejected, while 70 and 60 passes.
            If Math.Abs(CDbl(txtTRitornoProgetto.Text) - CDbl(txtTMandataProgetto.Text)) < 1 Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Return False
            End If
        Else
            MsgBox(My.Resources.E_necessario_inserire_i_genera, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End If
        ' Every unit gets the same pair, which keeps the values Mostra reads from unit 0 valid for
        ' all units.
        For i = 0 To istanzaCogeneratori.Cogeneratori.Count - 1
            istanzaCogeneratori.Cogeneratori(i).T_CG_out_max = CDbl(txtTMandataProgetto.Text)
            istanzaCogeneratori.Cogeneratori(i).T_d_out_avg = CDbl(txtTRitornoProgetto.Text)
        Next
        FlipModificato(False)
        Return True
    End Function

    ''' <summary>
    ''' Enter, Insert and Delete go through PerformClick, so they follow the same path as the
    ''' buttons.
    ''' </summary>
    Private Sub frmListaCogeneratori_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        On Error Resume Next
        Select Case (e.KeyCode)
            Case Windows.Forms.Keys.Enter
                btnMod.PerformClick()
            Case Windows.Forms.Keys.Insert
                btnAdd.PerformClick()
            Case Windows.Forms.Keys.Delete
                btnDel.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Public entry point for Registra, so callers can validate and store the temperatures.
    ''' </summary>
    Public Function RegistraGeneratore() As Boolean
        Return Registra()
    End Function

    ''' <summary>
    ''' Returns False when SalvaXML fails; On Error Resume Next records the failure in Err.
    ''' </summary>
    Public Function RegistraXML(ByVal GUID_XML As String) As Boolean
        On Error Resume Next
        ' Clearing first keeps an error left in Err by earlier code from making the result False.
        Err.Clear()
        istanzaCogeneratori.SalvaXML(GUID_XML)
        Return Err.Number = 0
    End Function

    ''' <summary>
    ''' Builds a new unit from the collection's folder, GUID_appartenenza and Servizio. The default
    ''' name uses count + 1, so with two units present it ends in 3. The unit is added only if the
    ''' dialog returns OK; otherwise it is discarded.
    ''' </summary>
    Private Sub Nuovo()
        On Error Resume Next
        Dim GeneratoreSingolo As New Archivi.clSingoloCogeneratore(folderTemp, istanzaCogeneratori.GUID_appartenenza, istanzaCogeneratori.Servizio)
        Dim frm As New frmCogenerazione(Edificio, folderTemp, progettoCorrente, GeneratoreSingolo)
        frm.CtrCogeneratore1.txtNomeGeneratore.Text = My.Resources.Cogeneratore & (istanzaCogeneratori.Cogeneratori.Count + 1).ToString("0")
        frm.CtrCogeneratore1.noUnità = (istanzaCogeneratori.Cogeneratori.Count > 0)
        ' When units already exist, the fuel is locked to the first unit's Combustibile, so all
        ' units share one fuel.
        If istanzaCogeneratori.Cogeneratori.Count > 0 Then
            frm.CtrCogeneratore1.cmbTipoCombustibile.Text = istanzaCogeneratori.Cogeneratori(0).Combustibile
            frm.CtrCogeneratore1.cmbTipoCombustibile.Enabled = False
            frm.CtrCogeneratore1.pctComb.Enabled = False
        Else
            frm.CtrCogeneratore1.cmbTipoCombustibile.Enabled = True
            frm.CtrCogeneratore1.pctComb.Enabled = True
        End If
        ' The current temperatures are copied onto the new unit. Under On Error Resume Next, a
        ' non-numeric box leaves the property unchanged.
        GeneratoreSingolo.T_CG_out_max = CDbl(txtTMandataProgetto.Text)
        GeneratoreSingolo.T_d_out_avg = CDbl(txtTRitornoProgetto.Text)
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            istanzaCogeneratori.Cogeneratori.Add(GeneratoreSingolo)
            Call Mostra()
            FlipModificato(True)
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Edits the unit found through the selected item's Tag. The list is rebuilt and the flag set
    ''' only when the dialog returns OK.
    ''' </summary>
    Private Sub Modifica()
        On Error Resume Next
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox(My.Resources.Seleziona_l_elemento_da_modifi, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        Dim Indice As Integer = ListView1.SelectedItems(0).Tag
        Dim Generatore As Archivi.clSingoloCogeneratore
        Generatore = istanzaCogeneratori.Cogeneratori(Indice)
        Dim frm As New frmCogenerazione(Edificio, folderTemp, progettoCorrente, Generatore)
        ' noUnità is True only when the collection holds more than one unit.
        frm.CtrCogeneratore1.noUnità = (istanzaCogeneratori.Cogeneratori.Count > 1)
        ' Only the unit at index 0 may change the fuel; every other unit is shown with the first
        ' unit's fuel and the choice disabled.
        If Indice > 0 Then
            frm.CtrCogeneratore1.cmbTipoCombustibile.Text = istanzaCogeneratori.Cogeneratori(0).Combustibile
            frm.CtrCogeneratore1.cmbTipoCombustibile.Enabled = False
            frm.CtrCogeneratore1.pctComb.Enabled = False
        Else
            frm.CtrCogeneratore1.cmbTipoCombustibile.Enabled = True
            frm.CtrCogeneratore1.pctComb.Enabled = True
        End If
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Call Mostra()
            FlipModificato(True)
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then removes the unit at the Tag index. The following Mostra
    ''' renumbers the Tags of the remaining items.
    ''' </summary>
    Private Sub Elimina()
        On Error Resume Next
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox(My.Resources.Seleziona_l_elemento_da_elimin, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            Dim Indice As Integer = ListView1.SelectedItems(0).Tag
            If MsgBox(My.Resources.Elimino_il_cogeneratore_selezi, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            istanzaCogeneratori.Cogeneratori.RemoveAt(Indice)
            ListView1.SelectedItems(0).Remove()
            Call Mostra()
            FlipModificato(True)
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Call Nuovo()
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Call Elimina()
    End Sub

    Private Sub btnMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMod.Click
        Call Modifica()
    End Sub

    ''' <summary>
    ''' A double-click opens the same edit path as the edit button.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        btnMod.PerformClick()
    End Sub

    ''' <summary>
    ''' Rebuilds the list again when the control loads, after whatever init has already shown.
    ''' </summary>
    Private Sub ctrGEN_Cogeneratori_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Mostra()
    End Sub

    ''' <summary>
    ''' Editing either temperature marks the control as modified, except while init is filling the
    ''' boxes.
    ''' </summary>
    Private Sub txtTMandataProgetto_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTMandataProgetto.TextChanged
        FlipModificato(True)
    End Sub

    Private Sub txtTRitornoProgetto_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTRitornoProgetto.TextChanged
        FlipModificato(True)
    End Sub


End Class
