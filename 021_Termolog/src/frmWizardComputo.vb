' Wizard dialog that logs in to the cloud computation service, lists the admitted price lists in
' cmbListino and loads a question sheet into an embedded ctrDomandeComputo for the chosen list.
' The caller must set Sostituzione, categoriaMite and quantità before showing the form, because
' mostra and the OK button read them. On Shown, login runs first, then caricaComboListini fills
' and preselects the combo, then mostra loads the questions. Each committed combo change calls
' mostra again. OK hands quantità to the control and saves the chosen code to a temp file that the
' next caricaComboListini reads back to preselect it.
Imports RensaTra
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Archivi

Public Class frmWizardComputo

#Region "CONTROLLI"
    ''' <summary>
    ''' Built in code rather than by the designer and docked into PanelDomande; the OK handler
    ''' checks it for Nothing.
    ''' </summary>
    Private WithEvents ctrDomande As ctrDomandeComputo
#End Region

#Region "VARIABILI"
    Public Property Sostituzione As Archivi.Certificazione.Sostituzione
    Public Property categoriaMite As Archivi.BonusFiscali.clCategoriaMiTE
    Public Property quantità As Double
#End Region

#Region "COSTRUTTORE"
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        inizializzaControlli()
    End Sub
#End Region

#Region "FUNZIONI DI SERVIZIO"
    Private Sub inizializzaControlli()

        '''' DOMANDE
        ctrDomande = New ctrDomandeComputo
        ctrDomande.Dock = DockStyle.Top
        ctrDomande.AutoSize = True
        ctrDomande.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink

        PanelDomande.Controls.Add(ctrDomande)

        BackColor = TERMOLOG.Strumenti.CostantiColori.GRIGIO_CHIARISSIMO
        lblCaricamento.BorderStyle = BorderStyle.FixedSingle
        lblCaricamento.BackColor = Color.White

    End Sub

    Public Sub mostra()

        On Error GoTo errore

        ' Re-enabled on every call so that a list that now loads clears a disable left by an
        ' earlier failed load.
        ButtonX1.Enabled = True


        If cmbListino.SelectedIndex = -1 Then
            'non c'è alcuna struttura
            Exit Sub
        End If

        ' Tag1 keeps the whole pipe-separated row from caricaListini; field 1 is the list code,
        ' such as "R77P".
        Dim codiceListino As String = CType(cmbListino.SelectedItem, comboboxCustomItem).Tag1.Split("|")(1)

        ctrDomande.reset()

        '''' finalizzo
        ctrDomande.GUIDStruttureIntervento = New List(Of String)

        ctrDomande.categoriaMite = categoriaMite

        For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            ' Structures are matched against the absolute value of IdPrima, so a negative IdPrima
            ' still finds the structure with the positive id. The loop is 1-based up to
            ' gb_numStrutture.
            If ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).id = Math.Abs(Sostituzione.IdPrima) Then
                ctrDomande.GUIDStruttureIntervento.Add(ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).GUIDStruttura)
            End If
        Next

        Dim xlsFile As String = ctrDomandeComputo.dammiXLSWizard(Sostituzione, codiceListino)
        ' If the sheet file is missing, the control stays reset and empty, and no error is raised.
        If IO.File.Exists(xlsFile) Then
            ctrDomande.new_load(xlsFile)
            ctrDomande.mostra()
        End If
        Exit Sub
errore:
        ' Any error, including a Nothing Sostituzione, leaves OK disabled until a later mostra
        ' succeeds.
        ButtonX1.Enabled = False
        MessageBox.Show(Err.Description)
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        If Not IsNothing(ctrDomande) Then
            ctrDomande.preparaPerCIC(quantità)

            DialogResult = Windows.Forms.DialogResult.OK
            ' The code is saved only on OK, so Cancel does not change the next preselection.
            salvaDefaultListino()
        Else
            DialogResult = Windows.Forms.DialogResult.Cancel
        End If

        Close()
    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        DialogResult = Windows.Forms.DialogResult.Cancel

        Close()
    End Sub

    Private Sub caricaComboListini()

        Dim listiniCIC = Computi.ComputiCloud.HelperComputi.caricaListini(False)

        Dim dizionario As New Dictionary(Of String, Integer)
        Dim counter = 0
        Dim index_latest = 0
        Dim latest = 0
        Dim latest_is_invernale = True
        Dim latest_puo_mostrare_ristr_man As Boolean = True

        If Not IsNothing(listiniCIC) AndAlso listiniCIC.Count > 0 Then

            lblNoListini.Visible = False

            cmbListino.Items.Clear()
            For Each riga In listiniCIC
                ' Field 0 is the display text and field 1 is the code that listinoAmmesso checks.
                Dim rigasplit = riga.Split("|")
                ' Salvo solo i listini ammessi, ovvero quelli di dei diagnosi e ricostruzione oltre che dei ristrutturazione e manutenzione
                Dim puo_mostrare = listinoAmmesso(rigasplit(1))

                If Not puo_mostrare Then Continue For

                ' The lblNuovoListino label is hidden as soon as "R77P" is among the admitted
                ' lists.
                If rigasplit(1).ToUpper = "R77P" Then latest_puo_mostrare_ristr_man = False

                ' Cleared by any admitted row, so lblNoListini stays visible only when no row
                ' passed the filter.
                latest_is_invernale = False

                Dim ca As New comboboxCustomItem
                ca.Text = rigasplit(0)
                ca.Tag1 = riga
                cmbListino.Items.Add(ca)


                ' The key is the code exactly as read, not upper-cased. A repeated code throws
                ' from Add and ends the method.
                dizionario.Add(rigasplit(1), counter)

                ' Per decidere quale sia il listino più recente, basta filtrare sugli ultimi due numeri dopo la R, che indicano l'anno.
                ' Se sono uguali, viene scelto dal fatto che sia invernale o meno.
                If Val(rigasplit(1).Substring(1, 2)) > latest Then
                    ' Worked example: rows R76S then R77P give latest 76 at index 0, then 77 > 76,
                    ' so index_latest becomes 1. With equal years, a later row ending in "S" takes
                    ' the index.
                    latest = Val(rigasplit(1).Substring(1, 2))
                    index_latest = counter
                ElseIf Val(rigasplit(1).Substring(1, 2)) = latest Then
                    If rigasplit(1).ToUpper.EndsWith("S") Then
                        index_latest = counter
                    End If
                End If

                counter += 1


            Next

            lblNuovoListino.Visible = latest_puo_mostrare_ristr_man
            lblNoListini.Visible = latest_is_invernale

        Else
            lblNoListini.Visible = True
        End If

        ' alla bell'e meglio provo a preselezionare l'ultimo scelto in precedenza
        Dim pathWizard As String = IO.Path.Combine(ClGlobal.prog.folderTemp, "wizardCIClc.txt")
        If cmbListino.Items.Count > 0 Then
            If IO.File.Exists(pathWizard) Then
                ' Trim strips the newline that WriteLine added in salvaDefaultListino.
                Dim cons = My.Computer.FileSystem.ReadAllText(pathWizard).Trim
                If dizionario.ContainsKey(cons) Then
                    cmbListino.SelectedIndex = dizionario(cons)
                Else
                    ' A saved code that is no longer listed falls back to the first item, not to
                    ' index_latest.
                    cmbListino.SelectedIndex = 0
                End If
            Else
                ' index_latest is used only when no file was ever saved.
                cmbListino.SelectedIndex = index_latest
            End If
        End If

    End Sub

#End Region

    Private Sub frmWizardComputo_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' Places the button just right of the combo, shifted down by the height difference between
        ' the two controls; the link label goes right of the button the same way.
        btnApriCIC.Location = New Point(cmbListino.Location.X + cmbListino.Width, cmbListino.Location.Y + (Math.Abs(cmbListino.Height - btnApriCIC.Height)))
        LinkLabel1.Location = New Point(btnApriCIC.Location.X + btnApriCIC.Width, cmbListino.Location.Y + (Math.Abs(cmbListino.Height - LinkLabel1.Height)))

        lblCaricamento.Visible = True
        lblCaricamento.BringToFront()
        Cursor = Cursors.WaitCursor

        ' Lets the loading label and wait cursor paint before the blocking login call.
        Application.DoEvents()

        Dim result As Boolean


        Dim avvisoControlloLogin = True

        Dim query As frmStatusX = Nothing


        result = Computi.LoginCloud.HelperLogin.Login(avvisoControlloLogin, query, False)

        If result = True Then 'login eseguito con successo
            caricaComboListini()

            mostra()

            Cursor = Cursors.Default
            lblCaricamento.Visible = False
        Else    ' Login non eseguito
            Cursor = Cursors.Default
            lblCaricamento.Visible = False

            ' On failed login the form closes without loading any list.
            Close()
        End If

    End Sub

    Private Sub cmbListino_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbListino.SelectionChangeCommitted

        mostra()


    End Sub

    Private Function listinoAmmesso(codice As String) As Boolean

        ' Comparison is on the upper-cased code, so case does not matter here.
        Select Case codice.ToUpper
            Case "R72P",
            "R72S",
            "R73P",
            "R74S",
            "R75P",
            "R76S",
            "R77P",
            "R78S"


                Return True
            Case Else
                Return False
        End Select
    End Function

    Private Sub salvaDefaultListino()

        ' Write failures are ignored; the only effect is losing the preselection next time.
        On Error Resume Next

        If cmbListino.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' False means overwrite, so the file always holds just the last chosen code.
        Dim w = My.Computer.FileSystem.OpenTextFileWriter(IO.Path.Combine(ClGlobal.prog.folderTemp, "wizardCIClc.txt"), False)
        w.WriteLine(CType(cmbListino.SelectedItem, comboboxCustomItem).Tag1.Split("|")(1))
        w.Close()

    End Sub

    Private Function dammiLinkCIC() As String
        Dim id_utente As Integer
        Dim nomeUtente, passwordUtente As String
        nomeUtente = ""
        passwordUtente = ""
        Dim demo, contoStruttura As Boolean
        id_utente = 0
        ' Credentials are read, but only the demo flag affects the result, choosing between the
        ' two base addresses.
        Computi.LoginCloud.HelperLogin.LoginGetCredenziali(id_utente, nomeUtente, passwordUtente, demo, contoStruttura)


        Const UrlComputi = "https://computi.example/"

        If demo Then
            Return "https://strcicapp.azurewebsites.net/"
        Else
            Return UrlComputi
        End If
    End Function

    Private Sub btnApriCIC_Click(sender As Object, e As EventArgs) Handles btnApriCIC.Click
        Process.Start(dammiLinkCIC() + "apps/project/projectWd/")
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("https://www.softwarehouse.example/faq.aspx?faq=1496")

    End Sub

End Class
