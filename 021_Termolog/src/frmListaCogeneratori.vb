' Lets the user manage the list of cogenerators held in a shared clCogeneratori instance and set
' two design temperatures that apply to all of them. The constructor stores the building, project,
' temp folder and collection, then initForm builds tooltips and calls Mostra to fill the ListView.
' Add, modify and delete go through frmCogenerazione dialogs, and Mostra rebuilds the list after
' each change. On close, Registra checks the two temperatures and writes them into every
' cogenerator before the form returns OK.
Imports Termolog.Archivi

Public Class frmListaCogeneratori

#Region "VARIABILI"
    ''' <summary>
    ''' The collection being edited; additions and removals act directly on its Cogeneratori list.
    ''' </summary>
    Public istanzaCogeneratori As clCogeneratori
    Dim progettoCorrente As Archivi.clProgetto
    Dim folderTemp As String = ""
    Dim Edificio As Archivi.Edificio.Edificio
#End Region

    ''' <summary>
    ''' The fields must be assigned before initForm runs, because Mostra and the window title both
    ''' read istanzaCogeneratori.
    ''' </summary>
    Public Sub New(ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _FolderTemp As String, ByVal _progettoCorrente As Archivi.clProgetto, ByVal _istanzaCogeneratori As clCogeneratori)

        On Error Resume Next
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere qualsiasi inizializzazione dopo la chiamata a InitializeComponent().

        Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        folderTemp = _FolderTemp
        istanzaCogeneratori = _istanzaCogeneratori
        ' With KeyPreview on, the form's KeyDown handler sees Enter, Insert and Delete even when a
        ' child control has focus.
        Me.KeyPreview = True
        Me.Text = istanzaCogeneratori.Appartenenza_Categoria_Produzione(Edificio, progettoCorrente)
        Me.initForm()

    End Sub


#Region "GUI forms"
    Private Sub initForm()
        On Error Resume Next

        TERMOLOG.Strumenti.Tooltip.Tooltip_Crea(btnAdd, My.Resources.Aggiungi, My.Resources.Aggiunge_un_cogeneratore, "", True)
        TERMOLOG.Strumenti.Tooltip.Tooltip_Crea(btnDel, My.Resources.Elimina0, My.Resources.Elimina_il_cogeneratore_selezi, "", True)
        TERMOLOG.Strumenti.Tooltip.Tooltip_Crea(btnMod, My.Resources.Modifica, My.Resources.Modifica_il_cogeneratore_selez, "", True)
        TERMOLOG.Strumenti.Tooltip.Tooltip_Crea(btnChiudi, My.Resources.Chiudi, My.Resources.Chiude_questa_finestra, "", True)

        Me.Mostra()

        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
        ToolStrip1.ShowItemToolTips = True

    End Sub

    ''' <summary>
    ''' Rebuilds the ListView from the collection and reloads the temperature boxes; the other
    ''' methods call it after every change so the list stays in step with the data.
    ''' </summary>
    Private Sub Mostra()

        On Error Resume Next
        Dim i As Integer
        ListView1.FullRowSelect = True
        ListView1.BeginUpdate()
        ListView1.Items.Clear()

        ' The Tag of each row holds its position in Cogeneratori, and Modifica and Elimina use it
        ' to find the item. Positions shift after a removal, so the list must be rebuilt each
        ' time.
        For i = 0 To istanzaCogeneratori.Cogeneratori.Count - 1


            Dim LI As ListViewItem = New ListViewItem
            LI.Text = istanzaCogeneratori.Cogeneratori.Item(i).NomeGeneratore
            ' An unnamed unit is shown by its one-based position, so the third item with an empty
            ' name appears as "Cogeneratore 3".
            If LI.Text = "" Then
                LI.Text = "Cogeneratore " & (i + 1).ToString
            End If
            Dim STipo As String = ""
            ' Maps the engine-type code to a label; a code outside 0 to 3 leaves the column blank.
            Select Case istanzaCogeneratori.Cogeneratori.Item(i).TipoMotore
                Case 3
                    STipo = "Altro"
                Case 0
                    STipo = "Combustione interna"
                Case 2
                    STipo = "Stirling"
                Case 1
                    STipo = "Turbina a gas"
            End Select
            LI.SubItems.Add(STipo)
            LI.SubItems.Add(istanzaCogeneratori.Cogeneratori.Item(i).Fi_CG_ter_out_nom.ToString("0.00"))



            LI.Tag = i
            ListView1.Items.Add(LI)



        Next
        ListView1.EndUpdate()

        ' The boxes start at 0 so an empty collection shows zeros. Otherwise each pass overwrites
        ' them, so the values shown come from the last cogenerator in the list.
        txtTMandataProgetto.Text = 0
        txtTRitornoProgetto.Text = 0

        For i = 0 To istanzaCogeneratori.Cogeneratori.Count - 1


            txtTMandataProgetto.Text = istanzaCogeneratori.Cogeneratori.Item(i).T_CG_out_max.ToString("0.0")
            txtTRitornoProgetto.Text = istanzaCogeneratori.Cogeneratori.Item(i).T_d_out_avg.ToString("0.0")


        Next

    End Sub

    ''' <summary>
    ''' Validates the two temperatures and, if they pass, copies them into every cogenerator. It
    ''' returns False and focuses the bad field at the first failure. With an empty collection no
    ''' check is made and True is returned.
    ''' </summary>
    Private Function Registra() As Boolean

        On Error Resume Next

        Dim i As Integer

        If istanzaCogeneratori.Cogeneratori.Count > 0 Then
            If txtTMandataProgetto.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_la_tempe, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTMandataProgetto.Focus()
                Return False
            ElseIf Not IsNumeric(txtTMandataProgetto.Text) Then
                MsgBox(My.Resources.La_temperatura_di_mandata_di_p, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTMandataProgetto.Focus()
                Return False
            Else
                ' Reached only when the text is numeric, so the comparison with 0 is made on the
                ' number's value.
                If txtTMandataProgetto.Text <= 0 Then
                    MsgBox(My.Resources.La_temperatura_di_mandata_di_p, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtTMandataProgetto.Focus()
                    Return False
                End If
            End If

            If txtTRitornoProgetto.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_la_tempe0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Return False
            ElseIf Not IsNumeric(txtTRitornoProgetto.Text) Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Return False
            Else
                If txtTRitornoProgetto.Text <= 0 Then
                    MsgBox(My.Resources.La_temperatura_di_ritorno_di_p, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtTRitornoProgetto.Focus()
                    Return False
                End If
            End If


            ' Return may not exceed supply. For example, supply 70 with return 80 is rejected
            ' here.
            If CDbl(txtTRitornoProgetto.Text) > CDbl(txtTMandataProgetto.Text) Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Return False
            End If

            ' The two values must differ by at least 1 degree. For example, 80 and 79.5 differ by
            ' 0.5 and are rejected, while 80 and 70 pass.
            If Math.Abs(CDbl(txtTRitornoProgetto.Text) - CDbl(txtTMandataProgetto.Text)) < 1 Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Return False
            End If

        End If

        ' Every unit gets the same pair of values, which is why Mostra can show a single pair for
        ' the whole list.
        For i = 0 To istanzaCogeneratori.Cogeneratori.Count - 1

            istanzaCogeneratori.Cogeneratori.Item(i).T_CG_out_max = txtTMandataProgetto.Text
            istanzaCogeneratori.Cogeneratori.Item(i).T_d_out_avg = txtTRitornoProgetto.Text

        Next

        Return True

    End Function
#End Region


    Private Sub frmListaCogeneratori_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown 'Gestione tasti da tastiera
        On Error Resume Next
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Enter 'Selezione via ENTER

                btnMod.PerformClick()

            Case System.Windows.Forms.Keys.Insert 'Inserimento con tasto INS

                btnAdd.PerformClick()

            Case System.Windows.Forms.Keys.Delete 'Cancellazione con tasto CANC

                ' Delete is passed through to a focused TextBox so the key still erases text while
                ' editing a temperature.
                If Not TypeOf Me.ActiveControl Is System.Windows.Forms.TextBox Then btnDel.PerformClick()


        End Select
    End Sub

    ''' <summary>
    ''' Reloads the list on first display and puts the cursor in the supply-temperature box.
    ''' </summary>
    Private Sub frmListaCogeneratori_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Mostra()
        Me.txtTMandataProgetto.Focus()
    End Sub

    Private Sub Nuovo()
        On Error Resume Next
        ' The new unit gets the collection's GUID and service, so it belongs to the same owner as
        ' the existing units.
        Dim cg As New Archivi.clSingoloCogeneratore(folderTemp, istanzaCogeneratori.GUID_appartenenza, istanzaCogeneratori.Servizio)

        Dim frmCG As New frmCogenerazione(Edificio, folderTemp, progettoCorrente, cg)
        ' The default name uses the next position. For example, with two units already present it
        ' proposes "Cogeneratore 3".
        frmCG.CtrCogeneratore1.txtNomeGeneratore.Text = "Cogeneratore " & (istanzaCogeneratori.Cogeneratori.Count + 1).ToString("0")
        frmCG.CtrCogeneratore1.noUnità = istanzaCogeneratori.Cogeneratori.Count > 0
        ' Once a first unit exists, each new one is given that unit's fuel and the fuel controls
        ' are locked, so all units share one fuel.
        If istanzaCogeneratori.Cogeneratori.Count > 0 Then
            frmCG.CtrCogeneratore1.cmbTipoCombustibile.Text = istanzaCogeneratori.Cogeneratori(0).Combustibile
            frmCG.CtrCogeneratore1.cmbTipoCombustibile.Enabled = False
            frmCG.CtrCogeneratore1.pctComb.Enabled = False
        Else
            frmCG.CtrCogeneratore1.cmbTipoCombustibile.Enabled = True
            frmCG.CtrCogeneratore1.pctComb.Enabled = True
        End If
        ' The unit is added only if the dialog is confirmed; on cancel it is discarded.
        If frmCG.ShowDialog = DialogResult.OK Then
            istanzaCogeneratori.Cogeneratori.Add(cg)
            Mostra()
        End If
        frmCG.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the dialog on the selected unit taken from the collection by its Tag position, then
    ''' refreshes the list if the user confirms.
    ''' </summary>
    Private Sub Modifica()

        On Error Resume Next

        If ListView1.SelectedItems.Count = 0 Then

            MsgBox(My.Resources.Seleziona_l_elemento_da_modifi, MsgBoxStyle.Information, My.Resources.Attenzione)

            Exit Sub

        End If

        Dim index As Integer = CInt(ListView1.SelectedItems.Item(0).Tag)

        Dim cg As Archivi.clSingoloCogeneratore = istanzaCogeneratori.Cogeneratori(index)

        Dim frmCG As New frmCogenerazione(Edificio, folderTemp, progettoCorrente, cg)
        ' The flag is set only when there is more than one unit, because the unit being edited is
        ' already counted.
        frmCG.CtrCogeneratore1.noUnità = istanzaCogeneratori.Cogeneratori.Count > 1
        ' Only the first unit may change the fuel; any later unit is forced to the first unit's
        ' fuel and cannot change it.
        If index > 0 Then
            frmCG.CtrCogeneratore1.cmbTipoCombustibile.Text = istanzaCogeneratori.Cogeneratori(0).Combustibile
            frmCG.CtrCogeneratore1.cmbTipoCombustibile.Enabled = False
            frmCG.CtrCogeneratore1.pctComb.Enabled = False
        Else
            frmCG.CtrCogeneratore1.cmbTipoCombustibile.Enabled = True
            frmCG.CtrCogeneratore1.pctComb.Enabled = True
        End If
        If frmCG.ShowDialog = DialogResult.OK Then
            Mostra()
        End If
        frmCG.Dispose()

    End Sub

    Private Sub Elimina()

        On Error Resume Next

        If ListView1.SelectedItems.Count = 0 Then

            MsgBox(My.Resources.Seleziona_l_elemento_da_elimin, MsgBoxStyle.Information, My.Resources.Attenzione)

            Exit Sub

        End If

        ' Reads the position before asking for confirmation, while the selection is still certain.
        Dim index As Integer = CInt(ListView1.SelectedItems.Item(0).Tag)

        If MsgBox(My.Resources.Elimino_il_cogeneratore_selezi, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then

            Exit Sub

        End If

        ' Removes the item from the data first and then the row. Mostra rebuilds all rows so that
        ' Tags match the new positions; after removing position 1 of 3, the old position 2 becomes
        ' 1.
        istanzaCogeneratori.Cogeneratori.RemoveAt(index)
        ListView1.SelectedItems.Item(0).Remove()

        Mostra()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Nuovo()

    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Elimina()
    End Sub

    Private Sub btnMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMod.Click

        Modifica()

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        btnMod.PerformClick()
    End Sub

    ''' <summary>
    ''' The form stays open when validation fails; otherwise the temperatures are saved and it
    ''' closes with OK.
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click

        If Registra() = False Then Return

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub
End Class
