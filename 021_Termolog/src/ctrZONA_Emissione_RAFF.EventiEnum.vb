' Event handlers for the emission section of a zone control. They switch the zone design power
' between manual entry and a value derived from emission terminals, and they manage the terminal
' collection pCollTerminaliEmissione: new, edit, duplicate, delete, quick generic terminal and
' copy from another zone. After a change that touches the collection, most paths redraw
' GridTerminali with MostraTabella_TerminaliEmissione, recompute the total with
' CalcolaSommaTerminali_Fi_e_Des and call FlipModificato(True). Grid rows are tied to terminals
' only through the GUID column, so lookups and deletions go by GUID, not by row position.
' Navigation and copy buttons only raise events for the host to handle.
Imports termolog.Archivi.Edificio
Imports termolog.Archivi

Partial Public Class ctrZONA_Emissione_RAFF
    Inherits System.Windows.Forms.UserControl

    'Variabili    

    Public Enum ESEZIONE
        ''' <summary>
        ''' Tutto (0) is kept apart from the four specific sections numbered 1 to 4.
        ''' </summary>
        Tutto = 0
        SistemaEmissione = 1
        Aux = 2
        TerminaliEmissione = 3
        PortateAria = 4
    End Enum

    ''' <summary>
    ''' Grid column indexes. The delete handler uses the literals 1 and 3 for the same Nome and GUID
    ''' columns, so renumbering here means updating those too.
    ''' </summary>
    Private Enum E_COL_TERMINALI
        Nome = 1
        Fi_e_des = 2
        GUID = 3
    End Enum

    Private Sub ChkRicavaDaTerminaliEmissione_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkRicavaDaTerminaliEmissione_Idronico.CheckedChanged
        On Error Resume Next

        ' For an Aeraulico system the checkbox state is ignored, and the manual power field always
        ' stays editable.
        If pTipologiaSI = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico Then
            txtFi_des_Zona.Enabled = True
            txtFi_des_Zona.BackColor = Color.White
            txtFi_des_Zona.Highlighted = True
            lblTerminali.Highlighted = False
        Else
            ' Unchecked means the user types the zone power, so the field gets focus. Checked
            ' means the value comes from the terminals, so the field is greyed out and the
            ' terminal label is highlighted instead.
            If Not Me.ChkRicavaDaTerminaliEmissione_Idronico.Checked Then
                Me.txtFi_des_Zona.Enabled = True
                Me.txtFi_des_Zona.BackColor = Color.White
                Me.txtFi_des_Zona.Highlighted = True
                Me.lblTerminali.Highlighted = False
                Me.txtFi_des_Zona.Focus()
            Else
                Me.txtFi_des_Zona.Enabled = False
                Me.txtFi_des_Zona.BackColor = Color.WhiteSmoke
                Me.txtFi_des_Zona.Highlighted = False
                Me.lblTerminali.Highlighted = True
            End If
        End If

    End Sub

    Private Sub btnNuovo_Terminale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNuovo_Terminale.Click
        On Error Resume Next

        Dim Terminale As Archivi.cl_Ramificazione_TerminaleEmissione = New Archivi.cl_Ramificazione_TerminaleEmissione

        ' The default name is based on the current count, e.g. with two terminals already present
        ' it calls CreaNome_Default(2).
        Terminale.Nome = Archivi.cl_Ramificazione_TerminaleEmissione.CreaNome_Default(pCollTerminaliEmissione.Count)
        Terminale.T_mandata = txtTeta_f_des.Value
        Terminale.T_ritorno = txtTeta_r_des.Value
        Terminale.boolSenzaRegolazione = True

        ' When terminals exist, the object prepared above is thrown away and replaced by a clone
        ' of the last one. It therefore carries that terminal's temperatures and settings, not the
        ' ones just set from the text boxes.
        If pCollTerminaliEmissione.Count > 0 Then
            'clono l'ultimo terminale
            Terminale = pCollTerminaliEmissione(pCollTerminaliEmissione.Count - 1).Clone
            Terminale.Nome = Archivi.cl_Ramificazione_TerminaleEmissione.CreaNome_Default(pCollTerminaliEmissione.Count)
            Terminale.CoeffMolt = 0
            ' A fresh GUID keeps the clone from being matched by FindBy_GUID or RemoveBy_GUID in
            ' place of its source.
            Terminale.GUID = Guid.NewGuid().ToString()
        Else
            'il primo terminale è un terminale generico

            Terminale.Esponente_curva = 1.1
            Terminale.boolRicavaB = True
            Terminale.Potenza_termica_nominale = 65

            ' Example: supply 70 and return 60 give a mean of 65; with an internal heating
            ' temperature of 20 the difference is 45. Abs keeps the value positive if the fluid is
            ' colder than the room.
            Terminale.Differenza_T_media_fluido_ambiente = Math.Abs((Terminale.T_mandata + Terminale.T_ritorno) / 2 - pZonaConLocali.TempIntRiscaldamento)

            ' B = 65 / 45^1.1, so the curve passes through the nominal power at the design
            ' difference.
            Terminale.B = Terminale.Potenza_termica_nominale / Math.Pow(Terminale.Differenza_T_media_fluido_ambiente, Terminale.Esponente_curva)

            ' By construction this gives back the nominal power, e.g. B * 45^1.1 = 65.
            Terminale.Fi_primo_des = Terminale.B * Math.Pow(Terminale.Differenza_T_media_fluido_ambiente, Terminale.Esponente_curva)
            ' The comparison relies on enum ordering: any terminal type at or after
            ' BATTISCOPA_ELETTROCONVETTORE_BROAN gets CoeffMolt equal to the zone's useful area,
            ' exponent 1 and nominal power 80. B and Fi_primo_des keep the values computed above
            ' with 1.1 and 65.
            If cl_Ramificazione_C.TerminaleDiErogazione_DaStringAEnum(cmbTerminaleErogazione_EMI.Text) >= cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.BATTISCOPA_ELETTROCONVETTORE_BROAN Then
                Terminale.CoeffMolt = pZonaConLocali.SupUtile
                Terminale.Esponente_curva = 1
                Terminale.Potenza_termica_nominale = 80
            End If
        End If

        ' True marks the new-terminal path; the edit handler passes False with an existing
        ' terminal.
        Nuovo_Modifica_Terminale(Terminale, True)

        FlipModificato(True)
    End Sub

    Private Sub btnModifica_Terminale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModifica_Terminale.Click
        On Error Resume Next
        Dim ncella As Integer = GridTerminali.CurrentCell.RowIndex

        ' Row 0 is not a terminal row, so a header or missing selection is rejected here.
        If ncella <= 0 Then
            MsgBox(My.Resources.Seleziona_il_terminale_da_modi, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If

        ' The terminal is looked up through the hidden GUID column, so sorting or reordering the
        ' grid does not matter.
        Dim Terminale As Archivi.cl_Ramificazione_TerminaleEmissione = pCollTerminaliEmissione.FindBy_GUID(GridTerminali.Item(ncella, E_COL_TERMINALI.GUID).Text)

        If Not Terminale Is Nothing Then
            Nuovo_Modifica_Terminale(Terminale, False)
        End If

        FlipModificato(True)
    End Sub

    Private Sub btnDuplica_Terminale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDuplica_Terminale.Click
        On Error Resume Next
        Dim ncella As Integer = GridTerminali.CurrentCell.RowIndex

        If ncella <= 0 Then
            MsgBox(My.Resources.Seleziona_il_terminale_da_dupl, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim Nome As String = InputBox(My.Resources.Digita_il_nome_del_terminale_d, My.Resources.Duplica, My.Resources.Copia_di & GridTerminali.Item(ncella, E_COL_TERMINALI.Nome).CellValue)

        ' InputBox returns an empty string on Cancel as well as on empty input, and both abort the
        ' duplication.
        If Nome = "" Then Exit Sub

        Dim GuidTerminale As String = GridTerminali.Item(ncella, E_COL_TERMINALI.GUID).Text
        Dim t1 As Archivi.cl_Ramificazione_TerminaleEmissione = pCollTerminaliEmissione.FindBy_GUID(GuidTerminale)

        Dim t2 As Archivi.cl_Ramificazione_TerminaleEmissione = New Archivi.cl_Ramificazione_TerminaleEmissione
        t2 = t1.Clone

        t2.Nome = Nome

        pCollTerminaliEmissione.Add(t2)

        MostraTabella_TerminaliEmissione()

        CalcolaSommaTerminali_Fi_e_Des()

        FlipModificato(True)
    End Sub

    Private Sub btnElimina_Terminale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnElimina_Terminale.Click
        On Error Resume Next
        Dim ncella As Integer = GridTerminali.CurrentCell.RowIndex

        If (ncella <= 0) Then
            MsgBox(My.Resources.Seleziona_il_terminale_da_elim, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If

        ' Several ranges, or one range spanning more than one row, counts as a multiple deletion,
        ' confirmed once for all rows.
        If GridTerminali.Selections.Count > 1 OrElse GridTerminali.Selections.Ranges(0).Top <> GridTerminali.Selections.Ranges(0).Bottom Then
            If MsgBox(My.Resources.Elimino_i_terminali_di_emissio, vbYesNo + vbQuestion, "TERMOLOG") = vbNo Then Exit Sub

            For Each rng As Syncfusion.Windows.Forms.Grid.GridRangeInfo In GridTerminali.Selections.Ranges
                Dim n1 As Integer = rng.Top
                Dim n2 As Integer = rng.Bottom


                ' Each row in each range is removed by its GUID. Because of On Error Resume Next,
                ' a row that fails does not stop the remaining ones.
                For nriga As Integer = n1 To n2
                    ncella = nriga
                    Dim GuidTerminale As String = GridTerminali.Item(ncella, 3).Text


                    ' The auxiliary water piping linked to the terminal is removed using the same
                    ' GUID, so terminal and piping go together.
                    pCollTerminaliEmissione.RemoveBy_GUID(GuidTerminale)
                    'Elimina le tubazioni associate a questo terminale dall'AUX
                    ClGlobal.edificio.Tubazioni_ACQUA_Terziario_C.EliminaTubazioni_Terziario_EliminatoTerminaleEmissione_2013(GuidTerminale)


                Next
            Next
        Else
            ' The confirmation shows the terminal name from column 1.
            If MsgBox(My.Resources.Elimino_il_terminale_di_emissi & GridTerminali.Item(ncella, 1).Text & "]?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim GuidTerminale As String = GridTerminali.Item(ncella, 3).Text

            pCollTerminaliEmissione.RemoveBy_GUID(GuidTerminale)
            'Elimina le tubazioni associate a questo terminale dall'AUX
            ClGlobal.edificio.Tubazioni_ACQUA_Terziario_C.EliminaTubazioni_Terziario_EliminatoTerminaleEmissione_2013(GuidTerminale)

        End If

        ' The grid is rebuilt from the collection after the removals, so row indexes read earlier
        ' are no longer valid.
        MostraTabella_TerminaliEmissione()

        CalcolaSommaTerminali_Fi_e_Des()

        FlipModificato(True)

    End Sub

    Private Sub GridTerminali_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridTerminali.Paint
        ' Draws a one-pixel silver border just inside the grid's edges.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, GridTerminali.Width - 1, GridTerminali.Height - 1)
    End Sub

    Private Sub GridTerminali_CellDoubleClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridTerminali.CellDoubleClick
        ' Going through the button means a disabled edit button also blocks double-click editing.
        If btnModifica_Terminale.Enabled Then btnModifica_Terminale.PerformClick()
    End Sub

    Private Sub GridTerminali_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridTerminali.KeyDown
        On Error Resume Next

        ' Keys that are not permitted are marked as handled, which keeps them from reaching the
        ' grid.
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)

        ' Delete reuses the button handler, including its enabled check and confirmations.
        If e.KeyCode = Keys.Delete Then
            If btnElimina_Terminale.Enabled Then
                btnElimina_Terminale.PerformClick()
            End If
        End If

    End Sub


    'SUB 
    Private Sub ListViewPortate_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewPortate.ItemChecked
        ' Any checkbox change in the airflow list marks the control as modified.
        FlipModificato(True)
    End Sub

    Private Sub ListViewPortate_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListViewPortate.ItemSelectionChanged
        FlipModificato(True)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        ' Builds a single generic terminal carrying the whole manually entered zone power.
        Dim Fi As Double = txtFi_des_Zona.TextBox.Value

        ' Zero or negative power only shows a message and adds nothing.
        If Fi > 0 Then

            Dim Terminale As Archivi.cl_Ramificazione_TerminaleEmissione = New Archivi.cl_Ramificazione_TerminaleEmissione

            Terminale.Nome = Archivi.cl_Ramificazione_TerminaleEmissione.CreaNome_Default(pCollTerminaliEmissione.Count)
            Terminale.T_mandata = txtTeta_f_des.Value
            Terminale.T_ritorno = txtTeta_r_des.Value
            ' With CoeffMolt 1, a known power and exponent 1, Fi_des and Fi_primo_des both equal
            ' the typed value.
            Terminale.CoeffMolt = 1
            Terminale.cmbGrandezzaNota = Termolog.Archivi.cl_Ramificazione_TerminaleEmissione.E_GRANDEZZA_NOTA.POTENZA
            Terminale.Fi_des = Fi
            Terminale.Fi_primo_des = Fi
            Terminale.Esponente_curva = 1
            ' The difference is 26 minus the mean fluid temperature, e.g. 7 and 12 give 26 - 9.5 =
            ' 16.5. Unlike the new-terminal path there is no Abs, so the value is negative for a
            ' fluid mean above 26.
            Terminale.Differenza_T_media_fluido_ambiente = 26 - (Terminale.T_mandata + Terminale.T_ritorno) / 2

            Terminale.boolSenzaRegolazione = True

            pCollTerminaliEmissione.Add(Terminale)
            MostraTabella_TerminaliEmissione()
            CalcolaSommaTerminali_Fi_e_Des()
            FlipModificato(True)
        Else
            MsgBox(My.Resources.Assegna_un_valore_di_potenza, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub

    ''' <summary>
    ''' One handler serves both links: items are checked when the sender is LinkSeleziona and
    ''' unchecked otherwise.
    ''' </summary>
    Private Sub LinkSeleziona_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkDeseleziona.LinkClicked, LinkSeleziona.LinkClicked
        On Error Resume Next
        FlipModificato(True)

        ' The data listener is suspended while every item is toggled and reactivated afterwards.
        ' FlipModificato is called once beforehand.
        dataListener.SospendiListener()

        For Each it As ListViewItem In ListViewPortate.Items
            it.Checked = sender Is LinkSeleziona
        Next
        dataListener.AttivaListener()

    End Sub

    Private Sub btnCopiaTerminaliDa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopiaTerminaliDa.Click
        On Error Resume Next

        ' A count of one or fewer means there is no other zone to copy from.
        If ClGlobal.prog.IstanzaProprieta.gb_numZone <= 1 Then
            MsgBox("Non è presente nessuna zona da cui poter copiare i terminali.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Using form As New frmSI_CopiaElementi(pZonaConLocali.Id, pRamificazioneC)

            If form.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The field is pointed at the target ramification's collection chosen in the
                ' dialog, instead of copying items one by one.
                pCollTerminaliEmissione = form.Ramificazione_C_Target.coll_TerminaliEmissione

                MostraTabella_TerminaliEmissione()

                CalcolaSommaTerminali_Fi_e_Des()

                FlipModificato(True)
            End If
        End Using

    End Sub

    Private Sub lblTerminali_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTerminali.Click
        ' Clicking the label behaves like the New button.
        btnNuovo_Terminale_Click(sender, e)
    End Sub


    Private Sub ctrZONA_Emissione_RAFF_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next

        If ListViewPortate.Columns.Count > 0 Then
            ' 270 pixels, the scrollbar width and a 5-pixel margin are taken out, and the rest is
            ' split between columns 0 and 2. Example: width 800 with a 17-pixel scrollbar gives
            ' (800 - 270 - 17 - 5) / 2 = 254 each.
            Dim nDimensioniLista As Single = ListViewPortate.Width - 270 - SystemInformation.VerticalScrollBarWidth - 5

            'Rapporto dimensioni fisse
            nDimensioniLista = nDimensioniLista / 2
            ListViewPortate.Columns().Item(0).Width = nDimensioniLista
            ListViewPortate.Columns().Item(2).Width = nDimensioniLista
        End If

    End Sub

    Private Sub ListViewPortate_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewPortate.SizeChanged
        On Error Resume Next

        ' Right-aligns Deseleziona with the list and places Seleziona 8 pixels to its left.
        LinkDeseleziona.Left = ListViewPortate.Left + ListViewPortate.Width - LinkDeseleziona.Width
        LinkSeleziona.Left = LinkDeseleziona.Left - LinkSeleziona.Width - 8
    End Sub

    Private Sub Label18_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label18.SizeChanged
        ' Keeps the tooltip icon 5 pixels to the right of the label as its text width changes.
        tipPortateVentilazione.Left = Label18.Left + Label18.Width + 5
    End Sub

    Public Delegate Sub ProssimoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub PrecedenteEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        ' Navigation is left to the host; the control only raises the event, with itself as
        ' sender.
        RaiseEvent Precedente(Me, e)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        RaiseEvent Prossimo(Me, e)
    End Sub

    Public Delegate Sub Copia_SistemaEmissioneEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub btnCopia_SistemaEmissione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopia_SistemaEmissione.Click
        RaiseEvent Copia_SistemaEmissione(Me, e)
    End Sub

    Public Delegate Sub Copia_AuxEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub btnCopia_Aux_Click2(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopia_aUX.Click
        RaiseEvent Copia_Aux(Me, e)
    End Sub


    Public Delegate Sub Copia_TerminaliEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub btnCopia_Terminali_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopia_Terminali.Click
        RaiseEvent Copia_Terminali(Me, e)
    End Sub

    Private Sub Panel7_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint, Panel6.Paint, Panel7.Paint
        ' Shared by three panels. It draws a silver line along the top edge of whichever panel
        ' raised the event, reading sender.width through late binding.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.width, 0)

    End Sub


End Class
