' Backs the material editing form: it checks the entered values before a save, keeps derived
' fields in step as the user types, prints a material sheet, and handles loading, closing and
' keyboard shortcuts. The constructor fixes IDMateriale, the database path and LavoroSuArchivio,
' and Load then reads IDMateriale to choose between an empty new material and showing an existing
' one. pModificato is the shared modified flag: the key, clipboard and checkbox handlers set it,
' Shown clears it after the initial fill, and FormClosing asks for confirmation while it is set.
' Option Compare Text makes every string comparison in the file case-insensitive.
Option Compare Text
Imports TERMOLOG.Strumenti

Partial Class frm_Materiale
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure by showing its message,
    ''' focusing that control and returning False. It returns True only after every check that
    ''' applies has passed. The "adduttanza" category checks only its own value and returns early.
    ''' StoDuplicando skips the thermal capacity checks.
    ''' </summary>
    Private Function controlliCampi(Optional StoDuplicando As Boolean = False) As Boolean

        On Error Resume Next

        controlliCampi = False

        If Trim(txtNome.Text) = "" Then
            MsgBox(My.Resources.E_necessario_inserire_la_descr3, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtNome.Focus()
            Exit Function
        End If

        Dim nn As Integer

        ' Any result above zero rejects the name, and that number is shown to the user as the
        ' character position. The check applies only while txtNome is enabled.
        nn = ClGlobal.controllaCaratteriVietati(Trim(txtNome.Text), True)
        If nn > 0 And txtNome.Enabled Then
            MsgBox(My.Resources.Carattere_non_valido_alla_posi & nn & My.Resources._della_descrizione, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtNome.Focus()
            Return False

        End If

        If cmbCategoria.SelectedIndex = -1 Then
            MsgBox(My.Resources.E_necessario_selezionare_la_ca, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            cmbCategoria.Focus()
            Exit Function
        End If
        ' The LCase call and Option Compare Text both make this match in any letter case. For this
        ' category the physical parameters below are not required.
        If LCase(cmbCategoria.Text) = "adduttanza" Then
            If txtAdduttanza.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor46, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtAdduttanza.Focus()
                Exit Function
            End If

            If Not IsNumeric(txtAdduttanza.Text) Then
                MsgBox(My.Resources.E_necessario_controllare_il_va9, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtAdduttanza.Focus()
                Exit Function
            End If
            controlliCampi = True
            Exit Function
        End If

        If txtRo.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor47, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtRo.Focus()
            Exit Function
        End If
        If Not IsNumeric(txtRo.Text) Then
            MsgBox(My.Resources.E_necessario_controllare_il_va10, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtRo.Focus()
            Exit Function
        End If
        ' The IsNumeric check above lets CDbl succeed here, so a numeric zero is rejected with its
        ' own message. Density, both conductivities and capacity refuse zero, but DeltaA, DeltaU
        ' and M accept it.
        If CDbl(txtRo.Text) = 0 Then
            MsgBox(My.Resources.Il_valore_della_massa_volumica, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtRo.Focus()
            Exit Function
        End If
        If txtDeltaA.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor48, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtDeltaA.Focus()
            Exit Function
        End If

        If Not IsNumeric(txtDeltaA.Text) Then
            MsgBox(My.Resources.E_necessario_controllare_il_va11, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtDeltaA.Focus()
            Exit Function
        End If
        If txtDeltaU.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor49, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtDeltaU.Focus()
            Exit Function
        End If
        If Not IsNumeric(txtDeltaU.Text) Then
            MsgBox(My.Resources.E_necessario_controllare_il_va12, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtDeltaU.Focus()
            Exit Function
        End If

        If txtM.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor50, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtM.Focus()
            Exit Function
        End If
        If Not IsNumeric(txtM.Text) Then
            MsgBox(My.Resources.E_necessario_controllare_il_va13, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtM.Focus()
            Exit Function
        End If
        ' The mu value in TXTmu is required only while txtMuU is enabled.
        If txtMuU.Enabled Then
            If TXTmu.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor51, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                TXTmu.Focus()
                Exit Function
            End If
            If Not IsNumeric(TXTmu.Text) Then
                MsgBox(My.Resources.E_necessario_controllare_il_va14, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                TXTmu.Focus()
                Exit Function
            End If
        End If

        If txtLambdaM.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor52, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtLambdaM.Focus()
            Exit Function
        End If
        If Not IsNumeric(txtLambdaM.Text) Then
            MsgBox(My.Resources.E_necessario_controllare_il_va15, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtLambdaM.Focus()
            Exit Function
        End If
        If CDbl(txtLambdaM.Text) = 0 Then
            MsgBox(My.Resources.Il_valore_della_conduttività_i, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtLambdaM.Focus()
            Exit Function
        End If

        If txtLambda.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor53, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtLambda.Focus()
            Exit Function
        End If
        If Not IsNumeric(txtLambda.Text) Then
            MsgBox(My.Resources.E_necessario_controllare_il_va16, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtLambda.Focus()
            Exit Function
        End If
        If CDbl(txtLambda.Text) = 0 Then
            MsgBox(My.Resources.Il_valore_di_conduttività_util, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtLambda.Focus()
            Exit Function
        End If
        ' When duplicating, the capacity field may be empty, non-numeric or zero.
        If Not StoDuplicando Then
            If txtCapacita.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor54, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtCapacita.Focus()
                Exit Function
            End If
            If Not IsNumeric(txtCapacita.Text) Then
                MsgBox(My.Resources.E_necessario_controllare_il_va17, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtCapacita.Focus()
                Exit Function
            End If
            If CDbl(txtCapacita.Text) = 0 Then
                MsgBox(My.Resources.Il_valore_di_capacità_termica_, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtCapacita.Focus()
                Exit Function
            End If
        End If
        ' Cost is optional: an empty field passes, and only text that is not numeric is refused.
        If txtCosto.Text <> "" Then
            If Not IsNumeric(txtCosto.Text) Then
                MsgBox(My.Resources.E_necessario_controllare_il_co, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtCosto.Focus()
                Exit Function
            End If
        End If
        controlliCampi = True

    End Function
    ''' <summary>
    ''' Recomputes the useful conductivity from the measured one and the M percentage and writes it
    ''' to txtLambda. An empty field counts as 0. Text that cannot be converted to Single raises an
    ''' error that On Error Resume Next skips, which leaves that variable at its default of 0.
    ''' </summary>
    Private Sub aggiornaLambda()

        On Error Resume Next
        Dim lm As Single
        Dim mm As Single
        If txtLambdaM.Text <> "" Then
            lm = txtLambdaM.Text
        Else
            lm = 0
        End If
        If txtM.Text <> "" Then
            mm = txtM.Text
        Else
            mm = 0
        End If

        txtLambda.Text = calcola_Lambda(lm, mm)

    End Sub

    ''' <summary>
    ''' Increases lm by mm percent and rounds the result to three decimals by formatting it and
    ''' converting the string back to Single. For example, lm 0.040 and mm 25 give 0.040 + 0.040 ×
    ''' 25 / 100 = 0.050. Because it is Shared, other code can call it without a form instance.
    ''' </summary>
    Public Shared Function calcola_Lambda(lm As Single, mm As Single) As Single

        Return Format((lm + lm * mm / 100), "##0.000")

    End Function

    ''' <summary>
    ''' Keeps each delta and mu pair as reciprocals through 200 divided by the other value.
    ''' ComboBox1 chooses the direction: index 0 takes the delta fields as input, and any other
    ''' index takes the mu fields. For example, a delta of 4 gives a mu of 200 / 4 = 50, shown as
    ''' "50.00".
    ''' </summary>
    Private Sub AggiornaDeltaeMu()

        On Error Resume Next

        Dim value1 As Double

        '' cosi qui allo stesso modo se  il combo=0 Mi faceva vedere  Mu, calcolandolticon  DELTA
        'se invece il combo=1 mi faceva vedere ovvio DELta, calcolandolo con MU

        If ComboBox1.SelectedIndex = 0 Then

            ' A delta of zero makes the division infinite, and that result is capped at 500000.
            ' Text that CSng cannot convert raises an error that is skipped, so value1 keeps
            ' whatever it held before.
            value1 = 200 / CSng(txtDeltaA.Text)
            If Double.IsInfinity(value1) Then
                value1 = 500000
            End If
            txtMuA.Text = Format(value1, "0.00")
            ' The Tag keeps the unrounded number, while the Text shows it rounded to two decimals.
            txtMuA.Tag = value1
            ' Presetting 500000 means a failed conversion on the next line leaves that cap rather
            ' than the mu computed for A.
            value1 = 500000
            value1 = 200 / CSng(txtDeltaU.Text)
            If Double.IsInfinity(value1) Then
                value1 = 500000
            End If
            txtMuU.Text = Format(value1, "0.00")
            txtMuU.Tag = value1

            ' In this direction the delta Tags hold the text as typed, because the deltas are the
            ' input values.
            txtDeltaU.Tag = txtDeltaU.Text
            txtDeltaA.Tag = txtDeltaA.Text

        Else
            ' A mu that is empty or not numeric gives a delta of 500000. For example, a mu of 50
            ' gives a delta of 4, shown as "4.0000".
            value1 = 500000
            If IsNumeric(txtMuA.Text) Then
                value1 = 200 / CSng(txtMuA.Text)
            End If
            If Double.IsInfinity(value1) Then
                value1 = 500000
            End If
            txtDeltaA.Text = Format(value1, "0.0000")
            txtDeltaA.Tag = value1

            value1 = 500000
            If IsNumeric(txtMuU.Text) Then
                value1 = 200 / CSng(txtMuU.Text)
            End If
            If Double.IsInfinity(value1) Then
                value1 = 500000
            End If
            txtDeltaU.Text = Format(value1, "0.0000")
            txtDeltaU.Tag = value1

            txtMuA.Tag = txtMuA.Text
            txtMuU.Tag = txtMuU.Text

        End If
    End Sub
    ''' <summary>
    ''' Writing a computed field inside AggiornaDeltaeMu raises this event again. The recursion ends
    ''' because the recomputed text matches what is already there, and WinForms raises TextChanged
    ''' only when the text actually changes.
    ''' </summary>
    Private Sub txtDeltaMu_TextChanged(sender As Object, e As EventArgs) Handles txtDeltaU.TextChanged, txtDeltaA.TextChanged, txtMuU.TextChanged, txtMuA.TextChanged
        AggiornaDeltaeMu()
    End Sub

    ''' <summary>
    ''' Runs the New button's click handler from code, then selects index 1 so the mu fields become
    ''' the input and the deltas are derived from them.
    ''' </summary>
    Public Sub PreparaPerNuovo()

        On Error Resume Next

        btnNuovo.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        ComboBox1.SelectedIndex = 1

    End Sub
    ''' <summary>
    ''' Loads the record for IDMateriale from the working database only to copy its Norma into
    ''' pNorma.
    ''' </summary>
    Public Sub PreparaPerModifica()

        On Error Resume Next
        Dim mat As Elementi.Materiale = New Elementi.Materiale()
        mat.RetrieveFromId(pathDBSuCuiLavorare, IDMateriale, True)
        pNorma = mat.Norma

    End Sub

    ''' <summary>
    ''' Stops with a message in the demo version. Otherwise it fills the "Scheda_materiale.doc"
    ''' template into txtControl for this material and saves it as "Materiale_&lt;ID&gt;.doc". The
    ''' file goes to the archive print folder when working on the archive, and to the folder passed
    ''' to the constructor otherwise. txtControl is shown only while it is being filled and saved.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next
        If Programma.VersioneDEMO Then
            MsgBox(My.Resources.Nella_versione_dimostrativa_qu, MsgBoxStyle.Information, My.Resources.VERSIONE_DEMO)
            Exit Sub
        End If
        Dim percorsofile As String

        If LavoroSuArchivio Then
            percorsofile = Programma.Folder_StampeArchivio
        Else
            percorsofile = folderTemp
        End If
        Dim sFileDaStampare As String
        Dim oMateriale As Elementi.MaterialePerStampa

        sFileDaStampare = IO.Path.Combine(percorsofile, "Materiale_" & IDMateriale & ".doc")
        oMateriale = New Elementi.MaterialePerStampa(IDMateriale, pathDBSuCuiLavorare, progettoCorrente)
        txtControl.Visible = True
        oMateriale.Stampa(IO.Path.Combine(Programma.Folder_Templates, "Scheda_materiale.doc"), txtControl)
        GestoreTxtControl.SalvaFile(txtControl, sFileDaStampare)
        txtControl.Visible = False
        ' Either opens the saved file with the program the system associates with it, or shows it
        ' modally in the built-in word processor, which blocks printing when Programma.IsProva is
        ' set.
        If Programma.UsaWpSistema_WORD Then
            System.Diagnostics.Process.Start(sFileDaStampare)
        Else
            Dim FAm As New Bralerex.WordProcessor.frmMain
            FAm.NonStampare = Programma.IsProva ' per prendersi la responsabilità dello sporco...
            FAm.Nome = sFileDaStampare
            FAm.ShowDialog()
            FAm = Nothing
        End If
    End Sub


    Private Sub frm_Finestra_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        On Error Resume Next

        ' Only unsaved changes prompt. Answering No cancels the close, and answering Yes clears
        ' the flag so nothing asks again.
        If pModificato Then
            If MsgBox(Programma.Msgbox_Abbandonare(), MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            Else
                pModificato = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Hides the material parameters panel and the recycling tab for adduttanza, and sets toolbar
    ''' icons with empty captions so the buttons show images only. Print stays disabled at load. An
    ''' IDMateriale of 0 is a new material and is preset with Categoria, which the constructor sets
    ''' to "UNI 10351". A positive ID disables delete and shows that record, and a negative ID is
    ''' left as it is.
    ''' </summary>
    Private Sub frm_Materiale_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Dim i As Long

        On Error Resume Next
        PanelParametriMateriale.Visible = Not Adduttanza
        TabRiciclo.TabVisible = Not Adduttanza
        ToolStrip1.Renderer = New MyRendererToolbarPiatta


        Elementi.clCollezioneMateriali.SistemaMaterialiUtente(pathDBSuCuiLavorare)
        btnCondividi.Tooltip = My.Resources.Condividi_il_materiale_nella_c
        btnCondividi.Visible = LavoroSuArchivio
        btnCondividi.Image = My.Resources.salva_condividi24
        cmdRegistra.Image = My.Resources.salva
        butDuplica.Image = My.Resources.duplica_24
        butElimina.Image = My.Resources.elimina_24
        butStampa.Image = My.Resources.stampa_relazione
        btnNuovo.Image = My.Resources.nuovo_24
        btnImporta.Image = My.Resources.importa_24
        butAggiornaRelazione.Image = My.Resources.aggiorna_24
        btnDocNuovo.Image = My.Resources.nuovo_
        btnDocModifica.Image = My.Resources.modifica_16
        btnDocElimina.Image = My.Resources.elimina_16
        btnScegliImg.Image = My.Resources.apri_16
        btnCancellaImg.Image = My.Resources.elimina_16
        btnModificaImg.Image = My.Resources.modifica_16


        btnCondividi.Text = ""
        cmdRegistra.Text = ""
        butDuplica.Text = ""
        butElimina.Text = ""
        butStampa.Text = ""
        btnNuovo.Text = ""
        btnImporta.Text = ""
        butAggiornaRelazione.Text = ""
        btnDocNuovo.Text = ""
        btnDocModifica.Text = ""
        btnDocElimina.Text = ""
        btnScegliImg.Text = ""
        btnCancellaImg.Text = ""
        btnModificaImg.Text = ""


        riempiComboCategorie()

        butStampa.Enabled = False
        If IDMateriale = 0 Then
            ' nuovo materiale

            If Categoria <> "" Then
                cmbCategoria.Text = Categoria
            End If

            txtNome.Focus()
        Else
            butElimina.Enabled = False
            If IDMateriale > 0 Then
                i = IDMateriale
                Call Materiale_Mostra(i)
            Else
            End If
        End If
    End Sub



    ''' <summary>
    ''' Every key press marks the form modified. Name, producer and notes keep characters as typed.
    ''' In the other fields a '.' (46) or ',' (44) is replaced with Programma.Sep_Dec, so numbers
    ''' use the separator that IsNumeric and CDbl expect.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        pModificato = True

        If txtNome.Focused Then Exit Sub
        If txtProduttore.Focused Then Exit Sub
        If txtNote.Focused Then Exit Sub

        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not CBool(e.KeyChar.ToString.Equals(Programma.Sep_Dec())) Then
                e.KeyChar = Programma.Sep_Dec()
            End If
        End If

    End Sub


    Private Sub frm_Materiale_FormClosed(eventSender As Object, eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed


        ' Resets the ID when the form closes.
        IDMateriale = 0

    End Sub

    Private Sub frm_Materiale_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown

        On Error Resume Next

        ' Enter saves only when the sole modifier held is Shift or Ctrl, because ModifierKeys is
        ' compared for equality. Escape closes the form through FormClosing, so the unsaved
        ' changes prompt still applies.
        If e.KeyCode = 13 And (Control.ModifierKeys = Keys.Shift Or Control.ModifierKeys = Keys.Control) Then
            cmdRegistra.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        Else
            pModificato = True
            Select Case e.KeyCode
                Case Keys.C
                    If e.Control Then
                        Dim fff() As String
                        fff = Clipboard.GetText.Split(Chr(13))


                        txtNome.Text = fff(0)
                        txtRo.Text = fff(2)
                        txtLambdaM.Text = fff(3)
                        txtM.Text = fff(4)
                        txtLambda.Text = fff(3)
                        txtMuA.Text = fff(6)
                        txtMuU.Text = fff(7)
                        txtCapacita.Text = fff(8)
                        txtS.Text = fff(9)
                        e.Handled = 1

                    End If
                Case Keys.D
                    If e.Control Then
                        butDuplica.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                    End If
                Case Keys.N
                    If e.Control Then
                        btnNuovo.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                    End If
                Case Keys.P
                    If e.Control Then
                        butStampa.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                    End If
                Case Keys.Enter
                    If e.Control Then
                        cmdRegistra.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                    End If

            End Select

        End If

    End Sub


    ''' <summary>
    ''' Clears the modified flag that the initial fill set, so closing without edits does not
    ''' prompt. Focus goes to the name only when save is enabled, which the constructor allows only
    ''' on the archive.
    ''' </summary>
    Private Sub frm_Materiale_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        pModificato = False

        Call Materiale_DisegnaRiempimento(True)

        If cmdRegistra.Enabled Then
            txtNome.Focus()
        Else
        End If
    End Sub
    ''' <summary>
    ''' Fills the combos before storing the arguments. An empty database path falls back to
    ''' Programma.Nome_db, and LavoroSuArchivio is true when the path equals that name, compared
    ''' case-insensitively. Save, duplicate and the norm field are enabled only on the archive. The
    ''' update-report button also needs a non-empty current report database name.
    ''' </summary>
    Sub New(_progettoCorrente As clProgetto, _pathDBSuCuiLavorare As String, _IDMateriale As Integer, folder As String)

        On Error Resume Next

        '' This call is required by the Windows Form Designer.
        InitializeComponent()
        ComboBox1.Items.Add("Permeabilità al vapore [(kg/msPa)×10-¹²]")
        ComboBox1.Items.Add("Fattore di resistenza alla diffusione del vapore")
        cmbDistanzaProduzione.Items.Add("Prodotto entro 150km")
        cmbDistanzaProduzione.Items.Add("Prodotto tra 150-250km")
        cmbDistanzaProduzione.Items.Add("Prodotto tra 250-300km")
        folderTemp = folder

        progettoCorrente = _progettoCorrente
        IDMateriale = _IDMateriale
        pathDBSuCuiLavorare = _pathDBSuCuiLavorare
        If pathDBSuCuiLavorare = "" Then
            pathDBSuCuiLavorare = Programma.Nome_db()
        End If

        If pathDBSuCuiLavorare = Programma.Nome_db Then
            LavoroSuArchivio = True
        Else
            LavoroSuArchivio = False
        End If
        If LavoroSuArchivio Then
            butAggiornaRelazione.Enabled = Programma.Nome_dbRelazioneCorrente(folderTemp) <> ""
        Else
            butAggiornaRelazione.Enabled = False
        End If
        riempiComboFill()

        listaNormeProtette = Elementi.clCollezioneMateriali.GetNormeProtette(pathDBSuCuiLavorare)
        txtAppartieneANorma.Enabled = LavoroSuArchivio
        cmdRegistra.Enabled = LavoroSuArchivio
        butDuplica.Enabled = LavoroSuArchivio
        Label17.Visible = Programma.isLogical()
        chkSync.Visible = Programma.isLogical()
        chkRinnovabile.Visible = False
        chkRivestimento.Visible = False
        cmbDistanzaProduzione.Visible = False
        Categoria = "UNI 10351"

    End Sub
    ''' <summary>
    ''' Checking or unchecking sync marks the form modified, just as typing does.
    ''' </summary>
    Private Sub chkSync_CheckedChanged(sender As Object, e As EventArgs) Handles chkSync.CheckedChanged
        pModificato = True
    End Sub


End Class
