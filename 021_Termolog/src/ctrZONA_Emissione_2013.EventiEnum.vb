' Event handlers for the emission part of a zone editor control: a grid of emission terminals, a
' grid of structures, a checkable airflow list, expandable panels, and buttons that are forwarded
' to the host as events. Terminal rows carry a GUID in a grid column, and that GUID is used to
' find the matching object in pCollTerminaliEmissione. After the terminal collection changes, the
' handlers rebuild the grid with MostraTabella_TerminaliEmissione and then recompute the total
' with CalcolaSommaTerminali_Fi_e_Des. Most edits end with FlipModificato(True) to mark the
' control as changed. Most handlers use On Error Resume Next, so a runtime error skips only the
' failing statement and execution continues.
Imports Syncfusion.Data
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi
Imports System.Drawing
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Tools
Imports RensaTra.Controlli


Partial Public Class ctrZONA_Emissione_2013
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Section selector; Tutto is passed to Registra before the terminal dialog opens.
    ''' </summary>
    Public Enum ESEZIONE As Integer
        Tutto = 0
        SistemaEmissione = 1
        Aux = 2
        TerminaliEmissione = 3
        PortateAria = 4
    End Enum

    ''' <summary>
    ''' Column indexes in GridStrutture start at 1 because row 0 and column 0 of the Syncfusion grid
    ''' are header cells, which is also why the handlers reject a row index of 0 or less.
    ''' </summary>
    Private Enum E_COL_PAV As Integer
        Descrizione = 1
        U = 2
        ProfonditaPosa = 3
        Percentuale = 4
        IDStruttura = 5
    End Enum

    ''' <summary>
    ''' Column indexes in GridTerminali; the GUID column holds the key used with
    ''' pCollTerminaliEmissione.FindBy_GUID.
    ''' </summary>
    Private Enum E_COL_TERMINALI As Integer
        Nome = 1
        Fi_e_des = 2
        tm = 3
        tr = 4
        m = 5
        nel = 6
        GUID = 7
    End Enum

#Region " ---- TERMINALI EMISSIONE ----"


    ''' <summary>
    ''' Edits the terminal on the current row; the changed flag is set even when no terminal matches
    ''' the row's GUID.
    ''' </summary>
    Private Sub btnModifica_Terminale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica_Terminale.Click

        ' If CurrentCell or the lookup fails, the error is skipped, Terminale stays Nothing and no
        ' dialog opens.
        On Error Resume Next

        Dim indice As Integer = GridTerminali.CurrentCell.RowIndex

        If indice <= 0 Then
            MsgBox(My.Resources.Seleziona_il_terminale_da_modi, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Return
        End If

        Dim Terminale As cl_Ramificazione_TerminaleEmissione = pCollTerminaliEmissione.FindBy_GUID(GridTerminali(indice, E_COL_TERMINALI.GUID).Text)

        If (Terminale IsNot Nothing) Then _
            Nuovo_Modifica_Terminale(Terminale, False)

        FlipModificato(True)
    End Sub

    ''' <summary>
    ''' Opens the terminal dialog; when nuovo is True the terminal is added to the collection only
    ''' after OK. Redrawing and summing also happen only on OK, but the changed flag is set either
    ''' way.
    ''' </summary>
    Private Sub Nuovo_Modifica_Terminale(ByVal Terminale As cl_Ramificazione_TerminaleEmissione, ByVal nuovo As Boolean)

        On Error Resume Next

        ' Registra runs first, with the whole-control section, before the dialog is given the same
        ' zone and branch.
        Registra(pZonaConLocali, pRamificazioneH, ESEZIONE.Tutto)

        Using frmt As New frmTerminaliEmissione_2013(ClGlobal.E_SERVIZIO.H, pZonaConLocali, pRamificazioneH, Terminale)
            If frmt.ShowDialog() = DialogResult.OK Then
                If nuovo Then
                    pCollTerminaliEmissione.Add(Terminale)
                End If
                MostraTabella_TerminaliEmissione()
                CalcolaSommaTerminali_Fi_e_Des()
            End If
        End Using
        FlipModificato(True)
    End Sub

    ''' <summary>
    ''' Duplicates the selected terminal under a name the user types, defaulting to the copy prefix
    ''' plus the current name.
    ''' </summary>
    Private Sub btnDuplica_Terminale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplica_Terminale.Click

        On Error Resume Next

        Dim indice As Integer = GridTerminali.CurrentCell.RowIndex

        If indice <= 0 Then
            MsgBox(My.Resources.Seleziona_il_terminale_da_dupl, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Return
        End If

        Dim nome As String = InputBox(My.Resources.Digita_il_nome_del_terminale_d, My.Resources.Duplica, My.Resources.Copia_di & GridTerminali(indice, E_COL_TERMINALI.Nome).CellValue)

        ' InputBox returns an empty string on Cancel, so both Cancel and a blank name abort here.
        If nome = "" Then Return

        Dim GUID As String = GridTerminali(indice, E_COL_TERMINALI.GUID).Text

        Dim Terminale As cl_Ramificazione_TerminaleEmissione = pCollTerminaliEmissione.FindBy_GUID(GUID)
        If Terminale Is Nothing Then Return

        Dim Ris_TerminaleEmissione As cl_Ramificazione_TerminaleEmissione
        Dim Ris_TerminaleEmissione_copia As New cl_Ramificazione_TerminaleEmissione

        Ris_TerminaleEmissione = Terminale

        'Duplico il terminale
        Ris_TerminaleEmissione_copia = Ris_TerminaleEmissione.Clone()

        ' The clone gets the new name and Grafico set to False before it is appended and the grid
        ' is rebuilt.
        Ris_TerminaleEmissione_copia.Nome = nome
        Ris_TerminaleEmissione_copia.Grafico = False

        pCollTerminaliEmissione.Add(Ris_TerminaleEmissione_copia)

        MostraTabella_TerminaliEmissione()

        CalcolaSommaTerminali_Fi_e_Des()

        FlipModificato(True)

    End Sub

    ''' <summary>
    ''' Any check change in the airflow list counts as an edit.
    ''' </summary>
    Private Sub ListViewPortate_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewPortate.ItemChecked
        FlipModificato(True)
    End Sub

    ''' <summary>
    ''' A selection change alone is also treated as an edit.
    ''' </summary>
    Private Sub ListViewPortate_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListViewPortate.ItemSelectionChanged
        FlipModificato(True)
    End Sub

    Private Sub butTerminaliEmissione_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Supporto.HelpFast("Help_Terminali.pdf")
    End Sub

#End Region


    ''' <summary>
    ''' Sizes the airflow list to fill Panel3 below its top, leaving a 10 px margin, but only when
    ''' that leaves at least 200. Example: Panel3 height 500, list top 120, gives 370.
    ''' </summary>
    Private Sub ctrZONA_Emissione_2013_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        On Error Resume Next

        Dim ht As Single
        ht = Panel3.Height - ListViewPortate.Top - 10
        If ht >= 200 Then ListViewPortate.Height = ht

        If ListViewPortate.Columns.Count > 0 Then
            ' Columns 0 and 2 split the width left after a fixed 270 px, the scrollbar and 5 px.
            ' Example: width 700, scrollbar 17, gives (700-270-17-5)/2 = 204 each.
            Dim W As Single = ListViewPortate.Width - 270 - SystemInformation.VerticalScrollBarWidth - 5
            W /= 2
            ListViewPortate.Columns.Item(0).Width = W
            ListViewPortate.Columns.Item(2).Width = W
        End If

        Dim Altezza As Integer = Me.Height - ExpandablePanel_PortateAria.Top - 50
        If ExpandablePanel_AusiliariElettrici.Visible Then Altezza -= ExpandablePanel_AusiliariElettrici.Height

    End Sub


    ''' <summary>
    ''' One handler serves three panels; each panel's content is refreshed only when it expands, and
    ''' nothing happens on collapse.
    ''' </summary>
    Private Sub ExpandablePanelH_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_H.ExpandedChanged, ExpandablePanel_AusiliariElettrici.ExpandedChanged, ExpandablePanel_TerminaliEmissione.ExpandedChanged

        On Error Resume Next

        If sender Is ExpandablePanel_H Then
            If ExpandablePanel_H.Expanded Then Pannelli()
        End If

        If sender Is ExpandablePanel_TerminaliEmissione Then
            If ExpandablePanel_TerminaliEmissione.Expanded Then PannelliTerminale()
        End If

        If sender Is ExpandablePanel_AusiliariElettrici Then
            If ExpandablePanel_AusiliariElettrici.Expanded Then ControlloPossibilita_AusiliariElettrici()
        End If

    End Sub


    ''' <summary>
    ''' Both links share this handler: LinkSeleziona checks every item and LinkDeseleziona unchecks
    ''' them. The item changes are made while dataListener is suspended, but ItemChecked still fires
    ''' for each item.
    ''' </summary>
    Private Sub LinkSeleziona_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkDeseleziona.LinkClicked, LinkSeleziona.LinkClicked

        On Error Resume Next

        FlipModificato(True)

        dataListener.SospendiListener()

        For Each it As ListViewItem In ListViewPortate.Items
            it.Checked = (sender Is LinkSeleziona)
        Next

        dataListener.AttivaListener()


    End Sub


#Region " --- GESTIONE FREQUENZE NON USUALI ---"

    ''' <summary>
    ''' Maps the zone's net mean height to a combo index: below 4 gives 0, 4 to under 6 gives 1, 6
    ''' to under 10 gives 2, and 10 or more gives 3. Example: 5.5 gives index 1.
    ''' </summary>
    Private Sub LinkLabelAssegnaHZona_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelAssegnaHZona.LinkClicked

        On Error Resume Next

        If pZonaConLocali.HMediaNetta < 4 Then
            cmbHLocale_11300.SelectedIndex = 0
        ElseIf pZonaConLocali.HMediaNetta >= 4 And pZonaConLocali.HMediaNetta < 6 Then
            cmbHLocale_11300.SelectedIndex = 1
        ElseIf pZonaConLocali.HMediaNetta >= 6 And pZonaConLocali.HMediaNetta < 10 Then
            cmbHLocale_11300.SelectedIndex = 2
        Else
            cmbHLocale_11300.SelectedIndex = 3
        End If

    End Sub


#End Region


    ''' <summary>
    ''' A double-click edits only when the edit button is enabled, so the button's state controls
    ''' whether editing is allowed.
    ''' </summary>
    Private Sub GridTerminali_CellDoubleClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridTerminali.CellDoubleClick
        If btnModifica_Terminale.Enabled Then btnModifica_Terminale.PerformClick()
    End Sub

    ''' <summary>
    ''' Keys that Griglia.IsKeyPermesso rejects are marked handled so the grid ignores them; Delete
    ''' goes through the delete button, and only when that button is enabled.
    ''' </summary>
    Private Sub GridTerminali_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridTerminali.KeyDown

        On Error Resume Next

        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)

        If e.KeyCode = Keys.Delete Then
            If btnElimina_Terminale.Enabled Then btnElimina_Terminale.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Same key filtering as the terminal grid, with Delete routed to the structure delete button.
    ''' </summary>
    Private Sub GridStrutture_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridStrutture.KeyDown

        On Error Resume Next

        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)

        If e.KeyCode = Keys.Delete Then
            If btnElimina_Struttura.Enabled Then btnElimina_Struttura.PerformClick()
        End If
    End Sub

#Region " --- GESTIONE STRUTTURE ---"

    ''' <summary>
    ''' Draws a 1 px silver border; the -1 keeps the right and bottom edges inside the client area.
    ''' </summary>
    Private Sub GridTerminali_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridTerminali.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, GridTerminali.Width - 1, GridTerminali.Height - 1)
    End Sub

    Private Sub GridStrutture_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridStrutture.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, GridStrutture.Width - 1, GridStrutture.Height - 1)
    End Sub

    ''' <summary>
    ''' Appends one row after the last and fills it with defaults. Example: with RowCount 3, the
    ''' insert goes at 4 and RowCount becomes 4, so row 4 receives the defaults.
    ''' </summary>
    Private Sub btnNuova_Struttura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuova_Struttura.Click

        On Error Resume Next

        If btnNuova_Struttura.Enabled = False Then Return

        GridStrutture.BeginUpdate()
        ' BeginUpdate and EndUpdate around the insert batch the repaint; Refresh then draws the
        ' result.
        GridStrutture.Rows.InsertRange(GridStrutture.RowCount + 1, 1)
        RigaStruttura_Default(GridStrutture.RowCount)
        GridStrutture.EndUpdate()

        GridStrutture.Refresh()

        AbilitazioneBottoni_GridStrutture()

        FlipModificato(True)
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then removes the current row, with the structure's description shown
    ''' in the prompt.
    ''' </summary>
    Private Sub btnElimina_Struttura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina_Struttura.Click

        On Error Resume Next

        If btnElimina_Struttura.Enabled = False Then Return

        Dim indice As Integer = GridStrutture.CurrentCell.RowIndex
        If (indice <= 0) Then Return

        If MsgBox(My.Resources.Elimino_la_struttura_seleziona & GridStrutture(indice, E_COL_PAV.Descrizione).Text & "]?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then Return

        GridStrutture.BeginUpdate()
        ' RemoveRange takes a from-row and a to-row, so passing indice twice removes exactly one
        ' row.
        GridStrutture.Rows.RemoveRange(indice, indice)
        ' The current cell is put back at the same row index, which after the removal holds the
        ' row that moved up.
        GridStrutture.CurrentCell.SetPositionNoActivate(indice, E_COL_PAV.Descrizione)
        GridStrutture.EndUpdate()

        GridStrutture.Refresh()

        AbilitazioneBottoni_GridStrutture()

        FlipModificato(True)
    End Sub

#End Region

    ''' <summary>
    ''' Replaces this zone's terminal collection with the one held by the target branch of the copy
    ''' dialog.
    ''' </summary>
    Private Sub btnCopiaTerminaliDa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopiaTerminaliDa.Click

        On Error Resume Next

        ' A count of one zone or fewer means there is no other zone to copy from.
        If ClGlobal.prog.IstanzaProprieta.gb_numZone <= 1 Then
            MsgBox("Non è presente nessuna zona da cui poter copiare i terminali.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Using frm As New frmSI_CopiaElementi(pZonaConLocali.Id, pRamificazioneH)
            If frm.ShowDialog = DialogResult.OK Then
                ' The field now refers to the dialog's collection object, so the grid and the
                ' total are rebuilt from it.
                pCollTerminaliEmissione = frm.Ramificazione_H_Target.coll_TerminaliEmissione
                MostraTabella_TerminaliEmissione()
                CalcolaSommaTerminali_Fi_e_Des()
                FlipModificato(True)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Clicking the label acts like the add-structure button.
    ''' </summary>
    Private Sub lblStrutture_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblStrutture.Click
        btnNuova_Struttura_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Clicking the label acts like the add-terminal button.
    ''' </summary>
    Private Sub lblTerminali_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTerminali.Click
        btnNuovo_Terminale_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Keeps the two links right-aligned to the list: Deseleziona ends at the list's right edge and
    ''' Seleziona sits 8 px to its left.
    ''' </summary>
    Private Sub ListViewPortate_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListViewPortate.SizeChanged

        On Error Resume Next

        LinkDeseleziona.Left = ListViewPortate.Left + ListViewPortate.Width - LinkDeseleziona.Width
        LinkSeleziona.Left = LinkDeseleziona.Left - LinkSeleziona.Width - 8
    End Sub

    Public Delegate Sub Copia_SistemaEmissioneEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Only raises Copia_SistemaEmissione; the copying itself is done by whoever handles the event.
    ''' </summary>
    Private Sub btnCopia_SistemaEmissione_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopia_SistemaEmissione.Click
        RaiseEvent Copia_SistemaEmissione(Me, e)
    End Sub

    Public Delegate Sub Copia_AuxEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Only raises Copia_Aux for the host to handle.
    ''' </summary>
    Private Sub btnCopia_Aux_Click2(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopia_Aux.Click
        RaiseEvent Copia_Aux(Me, e)
    End Sub

    Public Delegate Sub Copia_TerminaliEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Only raises Copia_Terminali for the host to handle.
    ''' </summary>
    Private Sub btnCopia_Terminali_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopia_Terminali.Click
        RaiseEvent Copia_Terminali(Me, e)
    End Sub

    ''' <summary>
    ''' Draws a silver line along the top edge of Panel8 and Panel9, reading the width late-bound
    ''' from sender.
    ''' </summary>
    Private Sub Panel7_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel8.Paint, Panel9.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.width, 0)
    End Sub


#Region " ---- PRECEDENTE/SUCCESSIVO ----"

    ''' <summary>
    ''' The previous and next buttons only raise these events; navigation is up to the handler.
    ''' </summary>
    Public Delegate Sub ProssimoEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub PrecedenteEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        RaiseEvent Precedente(Me, e)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        RaiseEvent Prossimo(Me, e)
    End Sub

#End Region


End Class
