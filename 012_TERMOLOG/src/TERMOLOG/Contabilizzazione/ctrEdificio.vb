' Lets the user edit a building's name and address and a grid that lists its apartments, each
' apartment's rooms and radiators, and the meter code on each radiator. Mostra fills the text
' boxes and the grid from the Edificio property. Registra checks the data through Controlla and
' writes it back onto the same objects, then raises Registrato. A DataChangeListener, together
' with the pModificato flag, tracks unsaved edits and feeds Modificato. The listener is suspended
' while the code fills controls itself, so those changes are not counted as user edits. Edificio
' must be assigned before New_Load is called.
Imports TERMOLOG
Imports RensaTra
Imports RensaTra.Controlli
Imports Syncfusion.Grid.Windows
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione
Public Class ctrEdificio
    ''' <summary>
    ''' Set by key presses, pastes of addresses and grid typing, which the listener may not see. It
    ''' is cleared only by Mostra and by a successful Registra.
    ''' </summary>
    Private pModificato As Boolean                                      'Valore della proprietà Modificato
    Public Event Registrato(ByVal guid As String)
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgsLogical)

    ''' <summary>
    ''' The building being edited. Mostra reads from it and Registra writes into the same object
    ''' graph, so the caller sees the changes without a reload.
    ''' </summary>
    Private pEdificio As Archivi.Contabilizzazione.Edificio
    Public Property Edificio As Archivi.Contabilizzazione.Edificio
        Get
            Return (pEdificio)
        End Get
        Set(ByVal value As Archivi.Contabilizzazione.Edificio)
            pEdificio = value
        End Set
    End Property
    Private WithEvents dataListener As DataChangeListener
    ''' <summary>
    ''' True when either the listener or the local flag reports a change. Returns False while the
    ''' listener does not exist, which is the case in the designer.
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

    '''<summary>
    '''Costruttore
    '''</summary>
    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Me.DesignMode = False Then
            ' The listener is created and bound to this control only at run time. initForm relies
            ' on it to suspend change tracking while it sets up the controls.
            dataListener = New DataChangeListener
            dataListener.RegistraControllo(Me)
            Call Me.initForm()
        End If
    End Sub

    '''<summary>
    '''Inizio della cella corrente in editing
    '''</summary>
    Private Sub gridAppa_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridAppa.CurrentCellActivating
        ' Only cells given the TextBox cell type can be edited. Rows get a Static row style in
        ' Mostra, so every other cell refuses activation.
        If Me.gridAppa(e.RowIndex, e.ColIndex).CellType <> Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox Then
            e.Cancel = True
        End If
    End Sub

    '''<summary>
    '''Termine editing della cella corrente
    '''</summary>
    Private Sub gridAppa_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As EventArgs) Handles gridAppa.CurrentCellEditingComplete
        ' Each committed cell edit is saved to the model at once, so Registrato is raised after
        ' every edit that passes validation. Aggiorna is then raised whether or not the save
        ' passed Controlla.
        Me.Registra()
        RaiseEvent Aggiorna(Me, New EventArgsLogical(""))
    End Sub

    '''<summary>
    '''Verica della pressione di un pulsante nella cella corrente in editing
    '''</summary>
    Private Sub gridAppa_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridAppa.CurrentCellKeyPress
        'Gestione del punto e della virgola: sostituisce il carattere con il separatore decimale utilizzato dal sistema operativo
        On Error Resume Next
        ' Only '.' and ',' are intercepted. If the typed character is not the system decimal
        ' separator, the key is swallowed and Sep_Dec is appended to the cell text instead. For
        ' example, with ',' as the separator, typing '.' after "12" gives "12,".
        If e.KeyChar.Equals(System.Convert.ToChar(".")) Or e.KeyChar.Equals(System.Convert.ToChar(",")) Then
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Sep_Dec)) Then
                pModificato = True
                e.Handled = True
                Dim lColonna As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = sender.CurrentCell.Renderer
                lColonna.ControlText += Sep_Dec()
                ' Places the caret at the end of the text, after the separator that was just
                ' appended, so typing continues after it.
                lColonna.TextBox.SelectionStart = lColonna.TextBox.TextLength
                lColonna.TextBox.SelectionLength = 1
            End If
        End If
        ' Any key typed in a cell marks the control as modified, even when the separator branch
        ' above did not run.
        pModificato = True
    End Sub

    '''<summary>
    '''Il campo CAP ha perso il focus
    '''</summary>
    Private Sub txtCAP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCAP.LostFocus
        'Cerca la città e la provincia in base al CAP imputato
        On Error Resume Next
        ' While the listener is suspended, the controls are being filled by code, so no lookup
        ' runs. This keeps loaded values from being overwritten by lookups.
        If dataListener.IsSospeso Then Exit Sub
        Dim lcitta As String = ""
        Dim lProv As String = ""

        ' Fills the city and province from the postal code. A field is overwritten only when the
        ' lookup returned a non-empty value, so an unknown code leaves what the user typed.
        Archivi.Elementi.Comune.GetProvinciaeComuneFromCAP_SqlCE(Programma.Nome_db, Me.txtCAP.Text, lcitta, lProv)
        If lcitta <> "" Then
            Me.txtCitta.Text = lcitta
        End If
        If lProv <> "" Then
            Me.txtProv.Text = lProv
        End If
    End Sub

    '''<summary>
    '''Il campo Città ha perso il focus
    '''</summary>
    Private Sub txtCitta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCitta.LostFocus
        'Cerca il CAP e la prov in base al nome della città imputato
        On Error Resume Next
        If dataListener.IsSospeso Then Exit Sub
        Dim lcap As String = ""
        Dim lProv As String = ""

        ' The reverse lookup: the city name gives the postal code and province. Again, only
        ' non-empty results replace the current text.
        Archivi.Elementi.Comune.GetCAPeProvincia_SqlCE(Me.txtCitta.Text, lcap, lProv)
        If lcap <> "" Then
            Me.txtCAP.Text = lcap
        End If
        If lProv <> "" Then
            Me.txtProv.Text = lProv
        End If
    End Sub

    '''<summary>
    '''Campi di un testo hanno acquisito il focus: mostra la toolTip
    '''</summary>
    Private Sub txtCAP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCAP.GotFocus, txtProv.GotFocus, txtCitta.GotFocus, txtNomeEdificio.GotFocus, txtIndirizzo.GotFocus
        On Error Resume Next
        ' Hides any tooltip that is already showing, then shows the control's own tooltip 2 pixels
        ' below its bottom edge, so the hint appears under the field while it has focus.
        ToolTip1.Hide(sender)
        ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, New System.Drawing.Point(2, sender.height + 2))
    End Sub

    '''<summary>
    '''Campi di un testo hanno perso il focus: nasconde la toolTip
    '''</summary>
    Private Sub txtCAP2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCAP.LostFocus, txtProv.LostFocus, txtCitta.LostFocus, txtNomeEdificio.LostFocus, txtIndirizzo.LostFocus
        On Error Resume Next
        Me.ToolTip1.Hide(sender)
    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        ' Copies the address of Globale.ilCondo into the four address boxes. The listener sees
        ' these as ordinary text changes.
        Me.txtCAP.Text = Globale.ilCondo.Città.CAP()
        Me.txtCitta.Text = Globale.ilCondo.Città.Nome()
        Me.txtIndirizzo.Text = Globale.ilCondo.Città.Indirizzo
        Me.txtProv.Text = Globale.ilCondo.Città.Provincia()
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        ' Writes the address of Globale.ilCondo onto every apartment's occupant. The owner gets it
        ' too when OccupanteUgualeProprietario is set. The model is changed directly, so
        ' pModificato is raised by hand.
        For Each apa In Me.Edificio.Appartamenti
            apa.Occupante.indirizzo_abitazione = Globale.ilCondo.Città.Indirizzo
            apa.Occupante.citta_abitazione = Globale.ilCondo.Città.Nome()
            apa.Occupante.cap_abitazione = Globale.ilCondo.Città.CAP()
            apa.Occupante.prov_abitazione = Globale.ilCondo.Città.Provincia()
            If apa.OccupanteUgualeProprietario Then
                apa.Proprietario.indirizzo_abitazione = Globale.ilCondo.Città.Indirizzo
                apa.Proprietario.citta_abitazione = Globale.ilCondo.Città.Nome()
                apa.Proprietario.cap_abitazione = Globale.ilCondo.Città.CAP()
                apa.Proprietario.prov_abitazione = Globale.ilCondo.Città.Provincia()
            End If
        Next
        pModificato = True
    End Sub

    '''<summary>
    '''Evento lanciato quando si vuole incollare qualcosa in griglia
    '''</summary>
    Private Sub gridAppa_ClipboardPaste(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCutPasteEventArgs) Handles gridAppa.ClipboardPaste
        'Incolla nella tabella
        If Clipboard.ContainsText Then
            ' Pastes the clipboard text into the active range of the current selection through the
            ' grid model. The event is marked handled only when there is a selection to paste
            ' into.
            Dim ltesto As String = Clipboard.GetText()
            Dim lrange As New Syncfusion.Windows.Forms.Grid.GridRangeInfoList()
            If Me.gridAppa.Selections.GetSelectedRanges(lrange, True) Then
                Me.gridAppa.Model.ChangeCells(lrange.ActiveRange, ltesto)
                e.Result = True
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub gridAppa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridAppa.KeyDown
        ' Any key down in the grid counts as a modification.
        Me.pModificato = True
    End Sub

    '''<summary>
    '''Setta le proprietà che determinano l'aspetto grafico dei controlli della form o dichiara le variabili e gli array utilizzati
    '''</summary>
    Private Sub initForm()
        'Questa procedura viene utilizzata per settare le proprietà che determinano 
        'l'aspetto grafico dei controlli della form o dichiara le variabili e gli array
        'utilizzati
        On Error Resume Next
        ' Suspends the listener so the autocomplete setup and grid configuration below do not
        ' count as user changes.
        dataListener.SospendiListener()
        Me.BackColor = Color.White
        ' Loads the autocomplete lists for city, province and postal code.
        Archivi.Elementi.Comune.elencaComuniAutoComplete_SqlCE(Me.txtCitta)
        Archivi.Elementi.Comune.elencaProvincieAutoComplete_SqlCE(Me.txtProv)
        Archivi.Elementi.Comune.elencaCAPAutoComplete_SqlCE(Me.txtCAP)

        initGriglia(Me.gridAppa, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        ' Header text for columns 1 to 9. Column 0 is the row header that Mostra uses for
        ' apartment numbers.
        Me.gridAppa(0, 1).Text = "Appartamento"
        Me.gridAppa(0, 2).Text = "Ambiente"
        Me.gridAppa(0, 3).Text = "Radiatore"
        Me.gridAppa(0, 4).Text = "Pot. [W]"
        Me.gridAppa(0, 5).Text = "Ripartitore"
        Me.gridAppa(0, 6).Text = "Piano"
        Me.gridAppa(0, 7).Text = "Interno"
        Me.gridAppa(0, 8).Text = "Inquilino"
        Me.gridAppa(0, 9).Text = "Millesimi"
        ' The grid starts with no data rows. Mostra adds the rows while it walks the building.
        Me.gridAppa.RowCount = 0
        Me.gridAppa.ColCount = 9
        Me.gridAppa.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.None
        Me.gridAppa.DefaultRowHeight = 20
        ' Enter moves to the cell on the right. At the end of the grid, the wrap behavior below
        ' moves focus to the next control on the form.
        Me.gridAppa.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        'Vai al prossimo control (o iniziale) quando si supera l'ultimo (o il primo) control
        Me.gridAppa.Model.Options.WrapCellBehavior = Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior.NextControlInForm
        'Attiva le verifiche a variazioni imputate dall'operatore su i dati da verificare
        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Entry point that callers use to display the building. Edificio must already be set.
    ''' </summary>
    Public Sub New_Load()
        'Mostra il folder
        Me.Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        ' Suspends change tracking while the text boxes and grid are filled from the model.
        dataListener.SospendiListener()
        'Carica la griglia            
        With Me.Edificio
            Me.txtNomeEdificio.Text = .Nome
            Me.txtCAP.Text = .Città.CAP
            Me.txtCitta.Text = .Città.Nome
            Me.txtIndirizzo.Text = .Città.Indirizzo
            Me.txtProv.Text = .Città.Provincia
        End With
        Dim i As Integer = 0
        Me.gridAppa.ColCount = 9
        Me.gridAppa.ColWidths(0) = 30
        Me.gridAppa.ColWidths(1) = 100
        Me.gridAppa.ColWidths(2) = 150
        Me.gridAppa.ColWidths(3) = 65
        Me.gridAppa.ColWidths(4) = 70
        Me.gridAppa.ColWidths(5) = 80
        Me.gridAppa.ColWidths(6) = 50
        Me.gridAppa.ColWidths(7) = 50
        Me.gridAppa.ColWidths(8) = 120
        Me.gridAppa.ColWidths(9) = 65
        Me.gridAppa.ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridAppa.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridAppa.ColStyles(5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridAppa.ColStyles(6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridAppa.ColStyles(7).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridAppa.ColStyles(9).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        'Calcola la larghezza dell'oggetto
        Dim ll As Single
        Dim col As Integer
        ' Sums the widths of columns 0 to 9 (30+100+150+65+70+80+50+50+120+65 = 780). The grid is
        ' then sized to that sum plus the vertical scrollbar width and 1 pixel, so no horizontal
        ' scrollbar is needed.
        For col = 0 To gridAppa.ColCount
            ll += Me.gridAppa.ColWidths(col)
        Next
        Me.gridAppa.Width = CInt(ll + System.Windows.Forms.SystemInformation.VerticalScrollBarWidth + 1)

        ' The grid is rebuilt from empty each time Mostra runs. RowCount grows by one for each row
        ' written.
        Me.gridAppa.RowCount = 0
        For Each apa In Edificio.Appartamenti
            i += 1
            Me.gridAppa.RowCount = i
            ' Apartment row: the name spans covered cells 1 to 5. Column 2 holds the apartment
            ' GUID in its Tag, and column 1 has no Tag. Registra and Controlla use this to tell
            ' apartment rows from radiator rows.
            gridAppa(i, 1).Text = apa.Nome
            gridAppa(i, 1).CellType = "TextBox"
            gridAppa(i, 2).Tag = apa.GUID
            gridAppa(i, 6).Text = apa.Piano
            gridAppa(i, 7).Text = apa.Interno
            gridAppa(i, 6).CellType = "TextBox"
            gridAppa(i, 7).CellType = "TextBox"
            gridAppa(i, 8).Text = apa.Occupante.ToString
            gridAppa(i, 9).Text = apa.Millesimi
            gridAppa.RowStyles(i).CellType() = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridAppa(i, 3).CellType = "TextBox"
            gridAppa(i, 9).CellType = "TextBox"
            gridAppa.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(i, 1, i, 5))
            ' With no initializer, n keeps its value from one pass of the loop to the next, so
            ' apartments are numbered 1, 2, 3 in column 0.
            Dim n As Integer
            'Setta il numero degli appartamenti
            n += 1
            gridAppa(i, 0).Text = n.ToString
            gridAppa(i, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            ' Remembers the first radiator row of this apartment, so the cells that stay empty for
            ' all its radiators can be merged. -1 means no radiator has been written yet.
            Dim iniziorighexAma As Integer = -1
            For Each amb In apa.Ambienti
                For Each ra In amb.Radiatori
                    i += 1
                    Me.gridAppa.RowCount = i
                    If iniziorighexAma = -1 Then
                        iniziorighexAma = i
                    End If
                    gridAppa.RowStyles(i).CellType() = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                    ' Radiator row: column 1 holds the radiator GUID in its Tag. Column 2 shows
                    ' the room name, column 3 the radiator code, column 4 the total power and
                    ' column 5 the meter code, limited to 10 characters.
                    gridAppa(i, 1).Tag = ra.GUID
                    gridAppa(i, 1).Text = ""
                    gridAppa(i, 2).Text = amb.Nome
                    gridAppa(i, 2).CellType = "TextBox"
                    gridAppa(i, 3).Text = ra.Codice
                    gridAppa(i, 3).CellType = "TextBox"
                    gridAppa(i, 4).Text = ra.PotenzaTotale.ToString("N0")
                    gridAppa(i, 5).Text = ra.Ripartitore.Codice
                    gridAppa(i, 5).MaxLength = 10
                    gridAppa(i, 5).CellType = "TextBox"
                    ' The blank number cell keeps apartment numbers only on apartment rows.
                    gridAppa(i, 0).Text = " "
                    For j = 1 To gridAppa.ColCount
                        gridAppa(i, j).Trimming = Drawing.StringTrimming.EllipsisCharacter
                        gridAppa(i, j).FloodCell = False
                    Next
                Next
            Next
            ' Example: an apartment on row 1 whose radiators fill rows 2 and 3 gets covered ranges
            ' (2,1)-(3,1) and (2,6)-(3,9). Column 1 and the apartment columns then appear as
            ' single blocks beside its radiators. An apartment without radiators gets no such
            ' range.
            If iniziorighexAma <> -1 Then
                gridAppa.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(iniziorighexAma, 1, i, 1))
                gridAppa.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(iniziorighexAma, 6, i, gridAppa.ColCount))
            End If
        Next
        Call SettaHGriglia(gridAppa, True)
        ' Shrinks the grid so that it fits inside this control with a 20 pixel margin at the
        ' bottom.
        If gridAppa.Top + gridAppa.Height > Me.Height Then
            gridAppa.Height = Me.Height - gridAppa.Top - 20
        End If
        'Attiva le verifiche a variazioni imputate dall'operatore su i dati da verificare
        dataListener.AttivaListener()
        'Resetta il listener
        dataListener.ResetListener()
        Me.pModificato = False
    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next
        Dim guidRa As String

        ' Nothing is written unless the checks in Controlla pass.
        If Not Controlla() Then
            Return False
        End If
        'Salva i dati dell'edificio
        With Me.Edificio
            .Nome = Me.txtNomeEdificio.Text
            ' Copies the building name and address from the text boxes into the model.
            .Città.CAP = Me.txtCAP.Text
            .Città.Nome = Me.txtCitta.Text
            .Città.Indirizzo = Me.txtIndirizzo.Text
            .Città.Provincia = Me.txtProv.Text
        End With
        'Salva i dati degli appartamenti 
        Dim i As Integer
        Dim ii As Integer = Me.gridAppa.RowCount
        For i = 1 To ii
            ' A Tag on column 1 marks a radiator row. The nested loops find the radiator with that
            ' GUID and exit all three levels once it has been updated. The meter code is always
            ' copied, even when empty. The radiator code is copied only when the cell is not
            ' empty. The room name is written onto the room that holds that radiator.
            If Me.gridAppa(i, 1).Tag <> "" Then
                guidRa = Me.gridAppa(i, 1).Tag
                Dim trovato As Boolean = False
                For Each apa In Edificio.Appartamenti
                    For Each amb In apa.Ambienti
                        For Each ra In amb.Radiatori
                            If ra.GUID = guidRa Then
                                ra.Ripartitore.Codice = Me.gridAppa(i, 5).Text
                                If Me.gridAppa(i, 3).Text <> "" Then ra.Codice = Me.gridAppa(i, 3).Text
                                amb.Nome = Me.gridAppa(i, 2).Text
                                trovato = True
                                Exit For
                            End If
                        Next
                        If trovato Then Exit For
                    Next
                    If trovato Then Exit For
                Next
            ElseIf Me.gridAppa(i, 2).Tag <> "" Then
                guidRa = Me.gridAppa(i, 2).Tag
                For Each apa In Edificio.Appartamenti
                    If apa.GUID = guidRa Then
                        apa.Nome = Me.gridAppa(i, 1).Text
                        apa.Piano = Me.gridAppa(i, 6).Text
                        apa.Interno = Me.gridAppa(i, 7).Text
                        If IsNumeric(Me.gridAppa(i, 9).Text) Then apa.Millesimi = Me.gridAppa(i, 9).Text
                        Exit For
                    End If
                Next
            End If
        Next
        'Resetta il listener
        dataListener.ResetListener()
        Me.pModificato = False
        RaiseEvent Registrato(Me.Edificio.GUID)
        Return True
    End Function

    '''<summary>
    '''Controlla che i dati essenziali siano stati imputati prima di inizare la registrazione
    '''</summary>
    Private Function Controlla()
        'Controlla che i dati essenziali siano stati imputati prima di iniziare
        On Error Resume Next
        ' A blank or whitespace-only building name stops the save, and focus is sent back to that
        ' field.
        If Me.txtNomeEdificio.Text.Trim = "" Then
            MsgBox("Il nome dell'edificio è obbligatorio", MsgBoxStyle.Information, "Attenzione")
            Me.txtNomeEdificio.Focus()
            Return False
        End If
        Dim trovato As Boolean
        Dim guidRa As String
        ' Maps each meter code to the grid row where it was first seen, so a duplicate can
        ' highlight both rows. Example: "A1" on rows 2 and 5 stores 2 when row 2 is read, then at
        ' row 5 paints (2,5) and (5,5) yellow and stops.
        Dim dicRipa As New Dictionary(Of String, Integer)
        Dim ii As Integer = Me.gridAppa.RowCount
        For i = 1 To ii
            If Me.gridAppa(i, 1).Tag <> "" Then
                guidRa = Me.gridAppa(i, 1).Tag
                trovato = False
                For Each apa In Edificio.Appartamenti
                    For Each amb In apa.Ambienti
                        For Each ra In amb.Radiatori
                            If ra.GUID = guidRa Then
                                ' A radiator row needs a non-blank room name. The cell is painted
                                ' yellow and the current cell is moved there.
                                If Me.gridAppa(i, 2).Text.Trim = "" Then
                                    MsgBox("Il nome dell'ambiente è obbligatorio", MsgBoxStyle.Information, "Attenzione")
                                    Me.gridAppa(i, 2).BackColor = Drawing.Color.Yellow
                                    Me.gridAppa.CurrentCell.MoveTo(i, 2)
                                    Return False
                                End If
                                ' Empty meter codes are not checked for duplicates, so any number
                                ' of radiators can have no code.
                                If Me.gridAppa(i, 5).Text <> "" Then
                                    If dicRipa.ContainsKey(Me.gridAppa(i, 5).Text) Then
                                        MsgBox("Hai usato due volte lo stesso codice per un ripartitore", MsgBoxStyle.Information, "Attenzione")
                                        Me.gridAppa(dicRipa(Me.gridAppa(i, 5).Text), 5).BackColor = Drawing.Color.Yellow
                                        Me.gridAppa(i, 5).BackColor = Drawing.Color.Yellow
                                        Me.gridAppa.CurrentCell.MoveTo(i, 5)
                                        Return False
                                    Else
                                        dicRipa.Add(Me.gridAppa(i, 5).Text, i)
                                    End If
                                    trovato = True
                                    Exit For
                                End If
                            End If
                        Next
                        If trovato Then Exit For
                    Next
                    If trovato Then Exit For
                Next
            ElseIf Me.gridAppa(i, 2).Tag <> "" Then
                ' An apartment row needs a non-blank apartment name. The cell is painted yellow
                ' before the message is shown.
                If Me.gridAppa(i, 1).Text.Trim = "" Then
                    Me.gridAppa(i, 1).BackColor = Drawing.Color.Yellow
                    Me.gridAppa.CurrentCell.MoveTo(i, 5)
                    MsgBox("Il nome dell'appartamento è necessario", MsgBoxStyle.Information, "Attenzione")
                    Return False
                End If
            End If
        Next
        ' Reached only when no row failed a check.
        Return True
    End Function

    '''<summary>
    '''Setta il focus su uno dei controlli del folder
    '''</summary>
    Public Sub SetFocus()
        ' Selects the building name text before focusing it, so typing replaces the whole name.
        Me.txtNomeEdificio.SelectAll()
        Me.txtNomeEdificio.Focus()
    End Sub
End Class
End Namespace
