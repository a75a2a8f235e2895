''' <summary>
''' Shows the archive of accumulators through the embedded UcRicercaBollitori1 search control.
''' Buttons, toolbar items and double-clicks are routed to creating, editing, duplicating or
''' deleting entries. Creating, editing and duplicating each open a modal frmNuovoAccumulo and
''' reload the list only when it closes with OK. The search box and the favourites toggle pass their
''' state into the search control and then reload it. The control keeps the filter state and this
''' form only drives it.
''' </summary>
Public Class frmArchivioAccumuli
    Inherits RensaTra.LogicalForm

    Private verdolino As Color = Color.FromArgb(27, 163, 33)
    Private grigiolino As Color = Color.FromArgb(109, 109, 109)
    Private nerolino As Color = Color.FromArgb(53, 53, 53)


    Public Property idSelezionato As Integer

    Public Sub New()

        MyBase.New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' This setup has to follow InitializeComponent, which creates the search control. The
        ' control's own toolbar and borders are hidden and it is given this form's context menu,
        ' so the form's buttons and menu items act on it.
        UcRicercaBollitori1.ToolBarVisibile(False)
        UcRicercaBollitori1.nascondiBordi()

        UcRicercaBollitori1.SetContextMenu(ContextMenu)

        init()

    End Sub

    Private Sub init()
        Me.BackColor = Color.FromArgb(210, 210, 210)
        Me.PanelCerca.BackColor = Color.FromArgb(210, 210, 210)

        Me.TableLayoutPanel1.BackColor = Color.FromArgb(238, 238, 238)

        Me.PanelMain.BackColor = Color.White

        pnlTabAccumuli.BackColor = verdolino

        Me.ButtonX1.BackColor = Color.White
        Me.btnAccumuli.BackColor = Color.White
        Me.btnAccumuli.TextColor = nerolino

    End Sub

    ''' <summary>
    ''' Inserisce un nuovo accumulo
    ''' </summary>
    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        Nuovo()
    End Sub

    ''' <summary>
    ''' Cancella il bollitore selezionato
    ''' </summary>
    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        Elimina()
    End Sub

    Private Sub btnFiltraPreferiti_Click(sender As Object, e As EventArgs) Handles btnFiltraPreferiti.Click

    End Sub

    Private Sub txtRicerca_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRicerca.KeyUp
        ' Any error raised in this handler moves on to the next statement without a message.
        On Error Resume Next

        ' Each key release clears the favourites filter. If the filter was on, unchecking fires
        ' btnFiltraPreferiti_CheckedChanged, which passes False to the search control and reloads.
        ' Only after that is the text applied and the list reloaded a second time.
        btnFiltraPreferiti.Checked = False
        btnFiltraPreferiti.Image = My.Resources.FavoriteStar_24_dis
        UcRicercaBollitori1.SetTextRicerca(txtRicerca.Text)
        UcRicercaBollitori1.Reload()

    End Sub

    Private Sub Nuovo()
        On Error Resume Next
        Dim Form As New frmNuovoAccumulo
        ' The list reloads only when the dialog returns OK; a cancelled dialog leaves it
        ' unchanged.
        If Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            UcRicercaBollitori1.Reload()
        End If
    End Sub

    Private Sub Elimina()
        ' The confirmation comes before the selection check. With nothing selected, the user
        ' answers Yes and only then is told to pick an element. An ID of zero or less counts as no
        ' selection.
        If MsgBox(My.Resources.Elimina_l_elemento_selezionato, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
            Exit Sub
        Else
            If Not UcRicercaBollitori1.GetIDElementoSelezionato() > 0 Then
                MsgBox("Seleziona l'elemento da eliminare", MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            Else
                ' The search control deletes its own selected element, and the reload then removes
                ' it from the list.
                UcRicercaBollitori1.Elimina()
                UcRicercaBollitori1.Reload()
            End If
        End If
    End Sub

    Private Sub Duplica()

        Dim idB = UcRicercaBollitori1.GetIDElementoSelezionato()

        If Not idB > 0 Then
            MsgBox("Seleziona l'elemento da duplicare", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        Else
            Dim Form As New frmNuovoAccumulo()
            ' The dialog is prepared from the selected ID before it is shown, and OK reloads the
            ' list.
            Form.Duplica(idB)
            If Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                UcRicercaBollitori1.Reload()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Imposta il bollitore corrente come preferito o lo toglie dall'elenco dei preferiti a seconda della situazione corrente.
    ''' </summary>
    ''' <param name="id">id dell'elemento da impostare/togliere dai preferiti.</param>
    Private Sub impostaPreferito(ByVal id As Integer)
        On Error Resume Next

        Dim generatore As New TERMOLOG.Archivi.Elementi.Bollitore()
        generatore.RetrieveFromDb(id)
        generatore.Preferito = Not generatore.Preferito
        generatore.WriteOnDB()

    End Sub


    Private Sub UcRicercaBollitori1_ElementoDoubleClick(idElemento As Integer) Handles UcRicercaBollitori1.ElementoDoubleClick
        On Error Resume Next

        ' The event's idElemento argument is not used. The ID comes from the control's current
        ' selection, and non-positive IDs stop here.
        Dim id As Integer = UcRicercaBollitori1.GetIDElementoSelezionato()
        If Not id > 0 Then Exit Sub

        Modifica(id)

    End Sub

    Private Sub Modifica(ByVal id As Integer)

        Dim M As New frmNuovoAccumulo

        ' The ID is assigned before ShowDialog, so it is already set when the dialog opens.
        M.idAccumulo = id

        If M.ShowDialog() = Windows.Forms.DialogResult.OK Then
            UcRicercaBollitori1.Reload()
        End If
    End Sub

    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        Duplica()
    End Sub

    Private Sub btnFiltraPreferiti_CheckedChanged(sender As Object, e As EventArgs) Handles btnFiltraPreferiti.CheckedChanged
        If btnFiltraPreferiti.Checked Then
            btnFiltraPreferiti.Image = My.Resources.FavoriteStar_24
        Else
            btnFiltraPreferiti.Image = My.Resources.FavoriteStar_24_dis
        End If
        ' The star icon follows the checked state. The search control then receives the same flag
        ' and reloads, so the list filter matches the button.
        UcRicercaBollitori1.SettaPulsantePreferito(btnFiltraPreferiti.Checked)
        UcRicercaBollitori1.Reload()
    End Sub


    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Nuovo()
    End Sub

    Private Sub frmGeneratoriNew_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Keeps ButtonX1 right-aligned to the panels. For example, with PanelMain width 800,
        ' PanelScelta width 200, left padding 10 and button width 40, it is placed at x = 970, 16
        ' pixels below the top of PanelMain.
        Dim sinistra As Integer = Me.PanelMain.Width + Me.PanelScelta.Width + Me.Padding.Left - Me.ButtonX1.Width
        Dim sopra As Integer = Me.PanelMain.Top + 16
        Me.ButtonX1.Location = New Point(sinistra, sopra)

    End Sub

    Private Sub ToolStripNuovo_Click(sender As Object, e As EventArgs) Handles ToolStripNuovo.Click
        Nuovo()
    End Sub

    Private Sub ToolStripElimina_Click(sender As Object, e As EventArgs) Handles ToolStripElimina.Click
        Elimina()
    End Sub

    Private Sub ToolStripModifica_Click(sender As Object, e As EventArgs) Handles ToolStripModifica.Click
        On Error Resume Next

        ' This works like a double-click but starts from the toolbar. A non-positive ID means
        ' nothing is selected, so no dialog opens.
        Dim id As Integer = UcRicercaBollitori1.GetIDElementoSelezionato()
        If Not id > 0 Then Exit Sub

        Modifica(id)

    End Sub

    Private Sub ToolStripDuplica_Click(sender As Object, e As EventArgs) Handles ToolStripDuplica.Click
        Duplica()
    End Sub

    Private Sub ToolStripCondividi_Click(sender As Object, e As EventArgs) Handles ToolStripCondividi.Click

    End Sub
End Class
