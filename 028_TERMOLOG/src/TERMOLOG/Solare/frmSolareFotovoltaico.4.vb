' Event handlers and helpers for the photovoltaic solar form. They cover project commands, the
' choice of panel (a standard type or a panel from the archive), the grid that lists panel groups,
' the help and support commands, and the sun-chart toolbar. Panel choices go through cmbCollettore
' and are copied into the shared istanzaPhv instance. The archive dialogs refill that combo
' afterwards and then select the panel again. Pannello_initGridPannelli must run before cmbNumFile
' changes the grid's row count, and cmbNumFile.Tag = "A" marks changes made by code so its handler
' skips them. Toolbar buttons pass their action to ctrCartaSolare1, and that control's events set
' the ribbon button states again.
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Solare
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Solare
Partial Public Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses further down can attach its
    ''' ButtonCustomClick and KeyDown handlers.
    ''' </summary>
    Private WithEvents txtSearchForHelp As DevComponents.DotNetBar.TextBoxItem

#Region "DECLARE"


#End Region

    ''' <summary>
    ''' Opens the reflectance dialog and copies its value into txtRifle only when the dialog returns
    ''' OK, so cancelling leaves the current text as it was.
    ''' </summary>
    Private Sub cmdRiflettanza_Click(sender As System.Object, e As System.EventArgs) Handles cmdRiflettanza.Click

        ' With On Error Resume Next a failing statement is skipped and the handler goes on, so a
        ' failure in the dialog cannot stop the form.
        On Error Resume Next

        Dim frm As New frmRiflettività()

        If frm.ShowDialog() = DialogResult.OK Then

            Me.txtRifle.Text = frm.Riflettività

        End If

    End Sub

    ''' <summary>
    ''' Switches the form between a standard panel type and a panel from the archive. It sets
    ''' whether the efficiency field can be edited and keeps istanzaPhv in step with the choice.
    ''' </summary>
    Private Sub cmbCollettore_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbCollettore.SelectedIndexChanged

        On Error Resume Next

        ' Returns when the selection is cleared, for example while the combo is being refilled,
        ' because there is no Id to read.
        If cmbCollettore.SelectedItem Is Nothing Then Exit Sub

        ' For a standard type the efficiency comes from a fixed default, so the field is locked
        ' and Label29 is shown in its place.
        If clServizio.SelezionatoCollettorePhv_DaArchivio(cmbCollettore) = False Then

            Me.txtEffPannello.Enabled = False
            Me.Label29.Visible = True
            ' The combo item's Id doubles as the value of the standard-panel enum when the item is
            ' not an archive entry.
            Dim enumpan As clServizio.E_COLLETTORE_STANDARD_fv = CType(CType(Me.cmbCollettore.SelectedItem, clElementoCombo).Id, clServizio.E_COLLETTORE_STANDARD_fv)
            Me.txtEffPannello.Text = clServizio.DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(enumpan)

            If Not istanzaPhv Is Nothing Then

                ' The brand, model, description and brochure data of an archive panel do not apply
                ' to a standard type. They are replaced with "-" or an empty string, and the area
                ' is set to 0, so no stale archive data is printed or used.
                istanzaPhv.TipoPannello_PerStampa = clServizio.COLLETTORE_STANDARD_DaEnumAString_fv(enumpan)

                istanzaPhv.Depliant = ""
                istanzaPhv.Descrizione = "-"
                istanzaPhv.Marca = "-"
                istanzaPhv.Modello = "-"
                istanzaPhv.Collettore_DaArchivio = False

                istanzaPhv.SupAss = 0

            End If

        Else
            ' For an archive panel the field is enabled again and Pannello_SelezionaDaArchivio
            ' loads that panel's data from its Id.
            Me.txtEffPannello.Enabled = True
            Me.Label29.Visible = False
            Me.Pannello_SelezionaDaArchivio(CType(Me.cmbCollettore.SelectedItem, clElementoCombo).Id)
            If Not istanzaPhv Is Nothing Then istanzaPhv.Collettore_DaArchivio = True
        End If

    End Sub

    Private Sub btnTop_Nuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnTop_Nuovo.Click
        NuovoProgetto()
    End Sub

    ''' <summary>
    ''' The demo check comes first: in demo mode the handler returns before the key check and the
    ''' save.
    ''' </summary>
    Private Sub btnTop_Salva_Click(sender As System.Object, e As System.EventArgs) Handles btnTop_Salva.Click

        If TestDemo() = False Then Exit Sub

        abilitazione_ControllaPresenzaChiaveNelProgramma()
        IO_Salva(False)

    End Sub

    Private Sub btnTop_calcola_Click(sender As System.Object, e As System.EventArgs) Handles btnTop_calcola.Click
        ' Clicks the calculation tab from code, so the calculation takes the same path as a user
        ' click on that tab.
        Me.TabCalcolo.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
    End Sub

    Private Sub btnTop_Apri_Click(sender As System.Object, e As System.EventArgs) Handles btnTop_Apri.Click
        ' The project counts as open only when loading reports success. A failed or cancelled load
        ' leaves pProgettoAperto as it was.
        If IO_Carica("") Then pProgettoAperto = True
    End Sub

    Private Sub btnPannello_Fabbisogni_Click(sender As System.Object, e As System.EventArgs) Handles btnFAbbisogniElettrici_Wizard.Click

    End Sub

    ''' <summary>
    ''' Opens the panel archive with the current brand (Campo3) and panel Id selected. Once the
    ''' dialog closes, the combo is rebuilt so that edits made in the archive show up.
    ''' </summary>
    Private Sub btnPannello_ArchivioPannelli_Click(sender As System.Object, e As System.EventArgs) Handles btnPannello_ArchivioPannelli.Click

        On Error Resume Next

        abilitazione_ControllaPresenzaChiaveNelProgramma()

        If TestDemo() = False Then Exit Sub

        ' Here the key check runs before the demo test, which is the reverse of the order in the
        ' save handler.
        Dim frm As New frmView(ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO, foldertemp, True)

        frm.Seleziona()

        frm.marcaSelezionata = CType(cmbCollettore.SelectedItem, clElementoCombo).Campo3

        frm.idSelezionato = CType(cmbCollettore.SelectedItem, clElementoCombo).Id

        frm.ShowDialog()

        ' Refilling the combo drops the project's own panel, so aggiungiPannelloLocale adds
        ' istanzaPhv back before anything is selected.
        Archivi.Elementi.clPannelloFotovoltaico.RiempiComboCollettori(cmbCollettore, True)

        Archivi.Elementi.clPannelloFotovoltaico.aggiungiPannelloLocale(istanzaPhv, cmbCollettore)

        ' Reselects only when the dialog leaves a positive Id. Otherwise the combo keeps whatever
        ' the refill selected.
        If frm.idSelezionato > 0 Then

            ctrWizardFotovoltaico_Passo2.SettaCombo(cmbCollettore, frm.idSelezionato)

        End If

        frm = Nothing

    End Sub


    Private Sub btnImpianto_ArchivioPannelliNuovo_Click(sender As Object, e As EventArgs) Handles btnPannello_ArchivioPannelliNuovo.Click
        Pannello_Nuovo()
    End Sub

    Private Sub btnPannello_ArchivioBatterieNuova_Click(sender As Object, e As EventArgs) Handles btnPannello_ArchivioBatterieNuova.Click
        Batteria_Nuova()
    End Sub

    Private Sub btnPannello_ArchivioBatterie_Click(sender As Object, e As EventArgs) Handles btnPannello_ArchivioBatterie.Click
        Batteria_Archivio()
    End Sub

    ''' <summary>
    ''' Closes the application menu before starting a new project, so the menu does not stay open
    ''' over the new project.
    ''' </summary>
    Private Sub btn2Impianto_Click(sender As Object, e As EventArgs) Handles btnSuperTab_NuovoPannello.Click
        Me.ApplicationButton1.Expanded = False
        NuovoProgetto()
    End Sub

    ''' <summary>
    ''' Sets the number of panel-group rows in the grid. It asks before discarding rows and then
    ''' brings every row back to valid values.
    ''' </summary>
    Private Sub cmbNumFile_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbNumFile.SelectedIndexChanged

        On Error Resume Next

        ' A Tag of "A" means the text is being set by code, so the handler returns to avoid
        ' running again and asking a second time.
        If cmbNumFile.Tag = "A" Then Exit Sub

        ' If the text is not a number, the conversion fails. On Error Resume Next then goes on
        ' with PropostaNumFile still 0.
        Dim PropostaNumFile As Integer = CType(Me.cmbNumFile.Text, Integer)

        If PropostaNumFile < gridPannelli.RowCount Then
            ' Style 36 is Question (32) plus YesNo (4). The question is asked only when the grid
            ' would lose rows, for example when going from 5 rows to 3.
            Dim rs As MsgBoxResult = MsgBox(My.Resources.I_dati_di_alcuni_pannelli_sara, 36, My.Resources.Attenzione0)
            If rs = MsgBoxResult.No Then
                ' On No, the combo text is set back to the current row count under the "A" guard,
                ' so this handler is not triggered again, and the grid stays unchanged.
                Me.cmbNumFile.Tag = "A"
                Me.cmbNumFile.Text = CStr(Me.gridPannelli.RowCount)
                Me.cmbNumFile.Tag = ""
                Exit Sub
            End If
        End If

        ' Rows added here start empty. The loop below fills them in.
        Me.gridPannelli.RowCount = PropostaNumFile

        'Bordo colonna A (intera) dove non è possibile la selezione

        Dim br As GridBorder = New GridBorder(GridBorderStyle.Flat, Color.FromArgb(187, 194, 203))

        Dim i As Integer
        ' Each row, including rows just added, is brought to usable values. Count and area default
        ' to 1; count may not go below 1 and area must be positive. Azimuth defaults to 0, and tilt
        ' defaults to 0 and may not be negative.
        For i = 1 To Me.gridPannelli.RowCount

            If Me.gridPannelli(i, 1).Text = "" Then
                Me.gridPannelli(i, 1).CellValue = 1
            End If
            If Not CType(IsNumeric(Me.gridPannelli(i, 1).Text), Boolean) Then
                Me.gridPannelli(i, 1).CellValue = 1
            End If
            ' If the earlier checks could not make the text a number, this conversion fails and is
            ' skipped under On Error Resume Next.
            If CType(Me.gridPannelli(i, 1).Text, Integer) < 1 Then
                Me.gridPannelli(i, 1).CellValue = 1
            End If


            If Me.gridPannelli(i, 2).Text = "" Then
                Me.gridPannelli(i, 2).CellValue = 1
            End If
            If Not CType(IsNumeric(Me.gridPannelli(i, 2).Text), Boolean) Then
                Me.gridPannelli(i, 2).CellValue = 1
            End If
            If CType(Me.gridPannelli(i, 2).Text, Double) <= 0 Then
                Me.gridPannelli(i, 2).CellValue = 1
            End If


            If Me.gridPannelli(i, 3).Text = "" Then
                Me.gridPannelli(i, 3).CellValue = 0
            End If
            If Not CType(IsNumeric(Me.gridPannelli(i, 3).Text), Boolean) Then
                Me.gridPannelli(i, 3).CellValue = 0
            End If


            If Me.gridPannelli(i, 4).Text = "" Then
                Me.gridPannelli(i, 4).CellValue = 0
            End If
            If Not CType(IsNumeric(Me.gridPannelli(i, 4).Text), Boolean) Then
                Me.gridPannelli(i, 4).CellValue = 0
            End If
            If CType(Me.gridPannelli(i, 4).Text, Integer) < 0 Then
                Me.gridPannelli(i, 4).CellValue = 0
            End If


            ' Every data row gets the lighter left border in column 1, including rows just added.
            ' The header cell (0,1) then gets the darker colour.
            Me.gridPannelli(i, 1).Borders.Left = br

        Next

        br = New GridBorder(GridBorderStyle.Flat, Color.FromArgb(152, 152, 152))
        Me.gridPannelli(0, 1).Borders.Left = br

        ' Focus returns to the grid. The grid height is recalculated for the new row count, and
        ' Pannello_Changed lets the rest of the form react to the new data.
        Me.gridPannelli.Focus()

        Pannello_calcolaAltezzaGriglia()

        Pannello_Changed()

    End Sub

    ''' <summary>
    ''' Accepts both "." and "," as the decimal separator while a cell is being edited. Whichever
    ''' one is typed is replaced with the separator of the current culture.
    ''' </summary>
    Private Sub gridPannelli_CurrentCellKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles gridPannelli.CurrentCellKeyPress
        ''==========================================================================================
        'In whidbey la gestione del punto decimale è cambiata e non è più quella delle versioni pre-whidbey.
        'Ciò causa problemi con la textbox di editazione del form, facendola ritornare ad essere quella della 1.x.
        'Per fare in modo di accettare input da tastiera tramite punto decimale basta ad esempio gestire l'evento 
        'cellKeyPress come segue:
        If (e.KeyChar.Equals(Convert.ToChar(".")) = True) Or (e.KeyChar.Equals(Convert.ToChar(",")) = True) Then
            ' The culture's separator is found by formatting 1.1 as a string and taking its second
            ' character. Under a comma culture "1,1" gives ",", so a typed "." is replaced, while
            ' a typed "," passes through unchanged.
            If Asc(e.KeyChar.ToString()) <> Asc(Trim(Mid(CType(1.1, String), 2, 1))) Then

                ' The key press is marked as handled so the original character is not inserted as
                ' well as the replacement.
                e.Handled = True
                Dim currentRenderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = CType(CType(Me.gridPannelli.CurrentCell.Renderer, Object), Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                ' The separator takes the place of the selected text, at the caret.
                Dim pos As Integer = currentRenderer.TextBox.SelectionStart
                currentRenderer.ControlText = currentRenderer.ControlText.Remove(pos, currentRenderer.TextBox.SelectionLength).Insert(pos, Trim(Mid(CType(1.1, String), 2, 1)))
                ' The caret goes right after the inserted separator with no selection, just as if
                ' the correct key had been typed.
                currentRenderer.TextBox.SelectionStart = pos + 1
                currentRenderer.TextBox.SelectionLength = 0
            End If
        End If

        ' Runs on every key press in the current cell, not only for separators, so dependent
        ' values are refreshed as the user types.
        Pannello_Changed()

    End Sub

#Region "Comune"

    Private Sub btnImpianto_Comune_Click1(sender As System.Object, e As System.EventArgs) Handles btnDati_Comune.Click
        Comune_VisualizzaArchivio()
    End Sub

#End Region

    Private Sub btnDati_Wizard_Click(sender As System.Object, e As System.EventArgs) Handles btnDati_Wizard.Click
        ' The wizard opens only when the solar module is enabled. Otherwise the check shows its
        ' own message and the handler returns.
        If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Solare, False) = False Then Exit Sub
        Wizardone()
    End Sub

#Region "Cliccando un'immagine si apre l'help correspondente"

    ''' <summary>
    ''' Shows the selected panel's data. Archive panels open in the archive editor, and standard
    ''' types get a short message with their peak power factor.
    ''' </summary>
    Private Sub LinkLabelMostra_LinkClicked(sender As System.Object, e As System.EventArgs) Handles LinkLabel1.Click

        On Error Resume Next

        If clServizio.SelezionatoCollettorePhv_DaArchivio(cmbCollettore) = True Then

            Dim id As Integer = CType(Me.cmbCollettore.Items(Me.cmbCollettore.SelectedIndex), clElementoCombo).Id

            ' An Id of -99 marks an imported panel that exists only in this project, so there is
            ' no archive record to edit.
            If id = -99 Then

                'è un pannello importato da reti esterne ma non AGGIUNTO all'archivio. E' derivato da un importazione e quindi non è ancora presente nell'archivio
                MsgBox("Il pannello selezionato è solamente una copia temporanea, non presente nell'archivio personale. Per apportare modifiche ai dati del pannello devi aggiungere o importare nell'archivio il pannello di marca originale.", MsgBoxStyle.Information, "Attenzione")

            Else

                Dim frm = New frmArchivioPannelloFotovoltaico(id)

                frm.ShowDialog()

                ' After editing, the combo is rebuilt, the project's own panel is added back, and
                ' the edited Id is selected again, so that changes to the archive show in the
                ' form.
                Archivi.Elementi.clPannelloFotovoltaico.RiempiComboCollettori(cmbCollettore, True)

                Archivi.Elementi.clPannelloFotovoltaico.aggiungiPannelloLocale(istanzaPhv, cmbCollettore)

                ctrWizardFotovoltaico_Passo2.SettaCombo(cmbCollettore, id)


            End If


        Else

            Dim strParametri As String = ""
            Dim fattore_di_potenza As Double

            Dim enumpan As clServizio.E_COLLETTORE_STANDARD_fv = CType(CType(Me.cmbCollettore.SelectedItem, clElementoCombo).Id, clServizio.E_COLLETTORE_STANDARD_fv)

            ' For a standard type the same default table used by
            ' cmbCollettore_SelectedIndexChanged supplies the factor. It is shown with three
            ' decimals, for example 0.150 kW/m².
            fattore_di_potenza = clServizio.DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(enumpan)
            strParametri = clServizio.COLLETTORE_STANDARD_DaEnumAString_fv(enumpan)

            strParametri &= vbNewLine & vbNewLine
            strParametri &= My.Resources.Fattore_di_potenza_di_picco & fattore_di_potenza.ToString("0.000") & " kW/m²" & vbNewLine

            MsgBox(strParametri, MsgBoxStyle.Information, CStr(My.Resources.Parametri_del_pannello))


        End If

    End Sub

    Private Sub PictureBoxS_Click(sender As System.Object, e As System.EventArgs) Handles PictureBoxS.Click

        On Error Resume Next
        MsgBox(My.Resources.La_superficie_in_pianta_dell_e, MsgBoxStyle.Information, "TERMOLOG")

    End Sub

#End Region


    ''' <summary>
    ''' Funzione richiamata dal controllo CartaSolare che permette di aggiornare i bottoni della ribbon in base allo stato dei pulsanti nel controllo stesso.
    ''' </summary>
    Public Sub aggiornaBtnZoom(zoom As Boolean, pan As Boolean, seleziona As Boolean) Handles ctrCartaSolare1.aggiornaBottoniRibbon
        ' Mirrors the sun-chart control's tool state on the ribbon, so the toggle buttons match
        ' the active tool even when the tool was changed inside the control.
        Me.btnCartaSolare_ZoomFinestra.Checked = zoom
        Me.btnCartaSolare_Pan.Checked = pan
        Me.btnCartaSolare_Seleziona.Checked = seleziona
    End Sub

    ''' <summary>
    ''' The polygonal and rectangular obstacle buttons are enabled or disabled together, as the
    ''' sun-chart control requests.
    ''' </summary>
    Public Sub interfaccia_attivaDisattivaBottoniRibbon(attiva As Boolean) Handles ctrCartaSolare1.attivaDisattivaBottoniRibbon
        Me.btncartaSolare_OstacoloPoligonale.Enabled = attiva
        Me.btncartaSolare_OstacoloRettangolare.Enabled = attiva
    End Sub


    ''' <summary>
    ''' Declared Overloads, so it sits beside a method of the same name. It starts the
    ''' thermal-bridge tool only when the FEM licence check passes and passes the current database
    ''' name to it.
    ''' </summary>
    Public Overloads Sub Termolog_AvviaPonti(Optional ByVal NomeFile As String = "")

        On Error Resume Next

        If AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True) = False Then
            Exit Sub
        End If

        Programma.Termolog_AvviaPonti(NomeFile, "", Nome_db, False)

    End Sub

    ''' <summary>
    ''' Sets up the panel grid with four columns: count, area of one panel, azimuth and tilt. It
    ''' also sets their formats, validation ranges and widths, and leaves one row of default values.
    ''' </summary>
    Private Sub Pannello_initGridPannelli()

        On Error Resume Next

        TERMOLOG.Strumenti.Griglia.initGriglia(Me.gridPannelli, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(213, Byte), CType(220, Byte), CType(226, Byte))))
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(Me.gridPannelli)
        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(Me.gridPannelli)

        'Call griglia
        Me.gridPannelli.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        Me.gridPannelli.ColCount = 4

        'intestazioni TEXT
        Me.gridPannelli(0, 1).Text = "n°"
        Me.gridPannelli(0, 2).Text = My.Resources.Area
        Me.gridPannelli(0, 3).Text = My.Resources.Azimut
        Me.gridPannelli(0, 4).Text = My.Resources.Inclinazione

        'tooltips intestazioni colonna
        Me.gridPannelli.ColStyles(1).CellTipText = My.Resources.Numero_di_pannelli_del_sistema
        Me.gridPannelli.ColStyles(2).CellTipText = My.Resources.Area_del_singolo_pannello_sola
        Me.gridPannelli.ColStyles(3).CellTipText = My.Resources.Angolo_formato_dalla_proiezion
        Me.gridPannelli.ColStyles(4).CellTipText = My.Resources.Angolo_in_tra_la_superficie_de

        'tooltips intestazioni cella(0,0)
        Me.gridPannelli(0, 1).CellTipText = My.Resources.Numero_di_pannelli_del_sistema
        Me.gridPannelli(0, 2).CellTipText = My.Resources.Area_del_singolo_pannello_sola
        Me.gridPannelli(0, 3).CellTipText = My.Resources.Angolo_formato_dalla_proiezion
        Me.gridPannelli(0, 4).CellTipText = My.Resources.Angolo_in_tra_la_superficie_de

        'tabella pannelli PRESTAMPATI o commenti vari
        Me.gridPannelli.RowCount = 1

        'VALORI DEFAULT
        Me.gridPannelli(1, 1).CellValue = 1
        Me.gridPannelli(1, 2).CellValue = 1
        Me.gridPannelli(1, 3).CellValue = 0
        Me.gridPannelli(1, 4).CellValue = 0

        ' The header row is made 4 pixels taller than a data row.
        Me.gridPannelli.RowHeights(0) = Me.gridPannelli.RowHeights(1) + 4

        'FORMATTAZIONE COLONNE
        Me.gridPannelli.ColStyles(1).Format = "0"
        Me.gridPannelli.ColStyles(2).Format = "0.000"
        Me.gridPannelli.ColStyles(3).Format = "0.0"
        Me.gridPannelli.ColStyles(4).Format = "0.0"

        Dim ic As Integer
        For ic = 2 To 4
            ' Columns 2 to 4 accept only Double values. The bounds are an area of at least
            ' 0.00001, an azimuth from -180 to 180 and a tilt from 0 to 90, and a value outside
            ' them shows the matching resource message.
            Me.gridPannelli.ColStyles(ic).CellValueType = GetType(Double)
            Me.gridPannelli.ColStyles(ic).StrictValueType = True
            If ic = 2 Then
                Me.gridPannelli.ColStyles(ic).ValidateValue.Minimum = 0.00001
                Me.gridPannelli.ColStyles(ic).ValidateValue.Maximum = System.Double.PositiveInfinity
                Me.gridPannelli.ColStyles(ic).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor2
            ElseIf ic = 3 Then
                Me.gridPannelli.ColStyles(ic).ValidateValue.Minimum = -180
                Me.gridPannelli.ColStyles(ic).ValidateValue.Maximum = +180
                Me.gridPannelli.ColStyles(ic).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor3
            ElseIf ic = 4 Then
                Me.gridPannelli.ColStyles(ic).ValidateValue.Minimum = 0
                Me.gridPannelli.ColStyles(ic).ValidateValue.Maximum = 90
                Me.gridPannelli.ColStyles(ic).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor4
            End If
            ' The editor's decimal separator comes from Sep_Dec(), so typed decimals match the one
            ' the key-press handler inserts.
            Me.gridPannelli.ColStyles(ic).CurrencyEdit.CurrencyDecimalSeparator = Sep_Dec()
        Next

        ' The count column is also a Double with a minimum of 1, but its "0" format shows it with
        ' no decimals.
        Me.gridPannelli.ColStyles(1).CellValueType = GetType(Double)
        Me.gridPannelli.ColStyles(1).StrictValueType = True
        Me.gridPannelli.ColStyles(1).ValidateValue.Minimum = 1
        Me.gridPannelli.ColStyles(1).ValidateValue.Maximum = System.Double.PositiveInfinity
        Me.gridPannelli.ColStyles(1).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor0
        Me.gridPannelli.ColStyles(1).CurrencyEdit.CurrencyDecimalSeparator = Sep_Dec()

        Dim largColonne As Single
        ' The width left after the vertical scrollbar is split into four. For example, 417 minus
        ' 17 gives 100, so columns 1 and 2 get 99 and columns 3 and 4 get 100.
        largColonne = (Me.gridPannelli.GridBounds.Width - SystemInformation.VerticalScrollBarWidth) / 4
        Me.gridPannelli.ColWidths(1) = CType(largColonne - 1, Integer)
        Me.gridPannelli.ColWidths(2) = CType(largColonne - 1, Integer)
        Me.gridPannelli.ColWidths(3) = CType(largColonne, Integer)
        Me.gridPannelli.ColWidths(4) = CType(largColonne, Integer)

        'Applico caratteristiche st(allineamenti, carattere etc.) a TUTTE le intestazioni di colonna
        Dim c As Integer
        For c = 1 To Me.gridPannelli.ColCount
            Me.gridPannelli(0, c).Font.Bold = True
            Me.gridPannelli(0, c).TextColor = Color.Gray
        Next

        'Bordo colonna A (intera) dove non è possibile la selezione
        Dim br As GridBorder = New GridBorder(GridBorderStyle.Flat, Color.FromArgb(187, 194, 203))
        For c = 1 To Me.gridPannelli.RowCount
            Me.gridPannelli(c, 1).Borders.Left = br
        Next
        br = New GridBorder(GridBorderStyle.Flat, Color.FromArgb(152, 152, 152))
        Me.gridPannelli(0, 1).Borders.Left = br

        ' The combo is set to "1" under the "A" guard so that its handler does not run its row
        ' check on the grid just built.
        Me.cmbNumFile.Tag = "A"
        Me.cmbNumFile.Text = "1"
        Me.cmbNumFile.Tag = ""

    End Sub


    ''' <summary>
    ''' Passes a file chosen on the home page to HomeApriFile.
    ''' </summary>
    Private Sub CtrHome1_ApriFile(ByVal nomeFile As String)

        HomeApriFile(nomeFile)

    End Sub

    Private Sub linkFolderProgetti_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderProgetti.Click

        On Error Resume Next

        ' Holding Ctrl opens the temporary folder instead of the projects folder.
        If Control.ModifierKeys = Keys.Control Then

            System.Diagnostics.Process.Start(foldertemp)

        Else

            ' SetFolder_Progetti is called when the projects folder is missing, before that folder
            ' is opened.
            If IO.Directory.Exists(Folder_Progetti) = False Then
                SetFolder_Progetti(Folder_Progetti)
            End If
            System.Diagnostics.Process.Start(Folder_Progetti)

        End If

    End Sub

    Private Sub linkFolderProgramma_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderProgramma.Click
        System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath)
    End Sub

    Private Sub linkFolderTutorials_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderTutorials.Click
        System.Diagnostics.Process.Start(Folder_Tutorials)
    End Sub

    Private Sub linkFAQ_Click(sender As System.Object, e As System.EventArgs) Handles linkFAQ.Click
        Strumenti.faqNews.MostraFAQNEWS(False)
    End Sub

    Private Sub btnHelp_PrintScreen_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_PrintScreen.Click

        Strumenti.Supporto.FotografaSchermo(Me.Handle, "SOLARE FOTOVOLTAICO")

    End Sub

    Private Sub btnHelp_ZIPArchivio_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_ZIPArchivio.Click

        Strumenti.Supporto.ComprimiArchivio()

    End Sub

    Private Sub btnHelp_FAQ_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_FAQ.Click
        Strumenti.Programma.LanciaFAQ()
    End Sub

    Private Sub btnHelp_Manuale_Click1(sender As System.Object, e As System.EventArgs) Handles btnHelp_Manuale.Click
        Strumenti.Supporto.Supporto_LanciaManuale("Manuale_TERMOLOG.pdf")
    End Sub

    Private Sub btnHelp_Schermata_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_Schermata.Click

    End Sub

    Private Sub txtSearchForHelp_ButtonCustomClick(sender As System.Object, e As System.EventArgs) Handles txtSearchForHelp.ButtonCustomClick
        txtSearchForHelp.Text = ""
    End Sub

    Private Sub txtSearchForHelp_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSearchForHelp.KeyDown

        On Error Resume Next

        ' Only Enter starts a search. The typed text is escaped with Uri.EscapeDataString before
        ' it goes into the query string, and the results open in a non-modal form.
        If e.KeyCode = Keys.Enter Then
            Dim frm As New Strumenti.frmSearchForHelp
            frm.Indirizzo = "http://www.produttore.example/cerca_faq.aspx?p=termolog&q=" & Uri.EscapeDataString(txtSearchForHelp.Text)
            frm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Gathers material for a support request. It writes the request text, takes a screenshot and
    ''' saves the project, then packs the project file and the screenshots into a zip.
    ''' </summary>
    Private Sub btnHelp_UpLoad_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_UpLoad.Click

        On Error Resume Next

        Dim frm As New frmTicketNew

        ' The module name sent with the request depends on whether the energy-communities module
        ' is enabled.
        frm.Modulo = CStr(IIf(AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True), "COMUNITÀ ENERGETICHE", "SOLARE"))
        frm.Note = ""

        If frm.ShowDialog() = DialogResult.OK Then

            ' Files are collected only when the dialog returns OK, the request got a positive Id
            ' and the user asked to send files.
            If frm.IDTicket > 0 Then

                If frm.FileRichiesto = True Then

                    'scrivo il testo che contiene tutte le info
                    Dim f As String = IO.Path.Combine(Folder_Assistenza, "domanda.txt")
                    ' Any earlier text file is deleted first, so only the new request text is
                    ' written.
                    If IO.File.Exists(f) Then IO.File.Delete(f)
                    IO.File.WriteAllText(f, frm.TestoCompleto)

                    'salvo l'immagine della schermata corrente
                    Strumenti.Supporto.FotografaSchermo(Me.Handle, "SOLARE", True, "")

                    'salvo lo stato del progetto
                    IO_Salva(False)

                    'invio allo sviluppo
                    If IO.File.Exists(pNomeFileCorrente) = True Then

                        ' All screenshot_*.jpg files under the temporary folder and its subfolders
                        ' are added to the zip, which picks up the screenshot taken just above.
                        Dim lstfile As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(foldertemp, FileIO.SearchOption.SearchAllSubDirectories, "screenshot_*.jpg")

                        Dim s As String
                        s = Strumenti.Supporto.CreaFileZIPPerAssistenza(pNomeFileCorrente, True, True, frm.IDTicket, frm.Archivi, lstfile)

                    Else
                        MsgBox(My.Resources.Per_inviare_il_file_all_assist, MsgBoxStyle.Information, My.Resources.Attenzione0)
                    End If

                End If

            End If

        End If

        ' Because of On Error Resume Next the dialog is disposed whichever branch ran.
        frm.Dispose()
    End Sub

    Private Sub btnHelp_HaspLog_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_HaspLog.Click
        Strumenti.LogWriter.MostraLog()
    End Sub

    Private Sub btnHelp_YouTube_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_YouTube.Click
        Strumenti.Programma.LanciaYoutube()
    End Sub

    Private Sub btnHelp_VideoCORSO_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_VideoCORSO.Click
    End Sub

    Private Sub btnHelp_DatiStudio_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_DatiStudio.Click
        Archivi.AnagraficaStudio.ModificaDati()
    End Sub

    Private Sub btnHelp_Esempi_Click_1(sender As System.Object, e As System.EventArgs) Handles btnHelp_Esempi.Click
        System.Diagnostics.Process.Start(Folder_Progetti)
    End Sub

    Private Sub btnHelp_Autoupdate_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_Autoupdate.Click

    End Sub


#Region "barra strumenti"

    Private Sub butNuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_Nuovo.Click
        ctrCartaSolare1.nuovo()
    End Sub

    Private Sub btnHelp_Abbonamento_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_Abbonamento.Click
        ' Opens one of two web pages: subscribers get the product page, and others get the
        ' subscription page with their customer code added.
        If AbilitazioneCache.Cache.AbbonatoTermolog Then
            System.Diagnostics.Process.Start("http://www.produttore.example/Software_Termolog.aspx")
        Else
            System.Diagnostics.Process.Start("http://www.produttore.example/utenti_registrazione_abbonamento.aspx?codice_cliente=" & Abilitazione.CodiceClienteStrong.ToString)
        End If
    End Sub

    Private Sub butseleziona_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_Seleziona.Click
        ctrCartaSolare1.seleziona()
    End Sub

    Private Sub but_Prop_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_Proprieta.Click
        ctrCartaSolare1.Selezione_MostraProprietà()
    End Sub

    Private Sub butElimina_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_Elimina.Click
        ctrCartaSolare1.elimina()
    End Sub

    Private Sub butAnnulla_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_Undo.Click
        ctrCartaSolare1.Undo()
    End Sub

    Private Sub butRipeti_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_Redo.Click
        ctrCartaSolare1.Redo()
    End Sub

    Private Sub ButtonItem34_Click(sender As System.Object, e As System.EventArgs) Handles btncartaSolare_OstacoloPoligonale.Click
        ctrCartaSolare1.ostacoloPoligonale()
    End Sub

    Private Sub ButtonItem35_Click(sender As System.Object, e As System.EventArgs) Handles btncartaSolare_OstacoloRettangolare.Click
        ctrCartaSolare1.ostacoloRettangolare()
    End Sub

    ''' <summary>
    ''' Setting Checked in code does not raise Click, so the 3D radio handler is called directly
    ''' with the circular button as sender.
    ''' </summary>
    Private Sub ctrCartaSolare1_CambiaInCircolare(ByVal sender As Object, ByVal e As EventArgs) Handles ctrCartaSolare1.CambiaInCircolare
        Me.RadioButtonSunChart_Circolare.Checked = True
        RadioButtonSunChart_3D_Click(RadioButtonSunChart_Circolare, New EventArgs)
    End Sub

    Private Sub btnCartaSolare_SpostaSfondo_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_SpostaSfondo.Click
        ctrCartaSolare1.SfondoSposta()
    End Sub

    Private Sub btnOstacoloEdificio_Click(sender As System.Object, e As System.EventArgs) Handles btncartaSolare_OstacoloEdificio.Click
        ctrCartaSolare1.ostacoloEdificio()
    End Sub

    Private Sub but_ZoomTutto_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_ZoomTutto.Click
        ctrCartaSolare1.ZoomTutto()
    End Sub

    Private Sub but_Zoom_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_ZoomFinestra.Click
        ' The zoom-window, pan and ortho buttons flip their own checked state and pass the new
        ' state to the control. For zoom and pan the control can then set the ribbon again through
        ' aggiornaBottoniRibbon.
        btnCartaSolare_ZoomFinestra.Checked = Not btnCartaSolare_ZoomFinestra.Checked
        ctrCartaSolare1.zoomFinestra(btnCartaSolare_ZoomFinestra.Checked)
    End Sub

    Private Sub but_pan_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_Pan.Click
        btnCartaSolare_Pan.Checked = Not btnCartaSolare_Pan.Checked
        ctrCartaSolare1.pan(btnCartaSolare_Pan.Checked)
    End Sub

    Private Sub but_Stampa_Click(sender As System.Object, e As System.EventArgs) Handles btncartaSolare_Stampa.Click
        ctrCartaSolare1.stampa()
    End Sub

    Private Sub btnOrto_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_Orto.Click
        btnCartaSolare_Orto.Checked = Not btnCartaSolare_Orto.Checked
        ctrCartaSolare1.settaOrto(btnCartaSolare_Orto.Checked)
    End Sub

    Private Sub btnHelp_News_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_News.Click
        Strumenti.faqNews.MostraFAQNEWS(True)
    End Sub


#End Region

End Class
End Namespace
