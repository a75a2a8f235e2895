' A user control that lists the project's structures of one kind (windows, opaque structures or
' precalculated structures) in a grouped, sortable ListView and reports the user's choice through
' events. The caller sets tipoStruttura, and tipoOpaca or tipoPrecalcolata where relevant, then
' calls New_Load. New_Load scans the global structure array, applies the search text, favourite
' and improved-scenario filters, and builds one item per match, grouped by percorso.
' SistemaColonne then sizes and labels the columns. Selecting a row copies the row's array index
' into id and raises Selezionato. A Tag value of "A" on listaStru or txtCerca works as a flag that
' suppresses selection or reloading while the control is changing itself.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class ctrSelettoreStrutture
    'DICHIARAZIONI EVENTI
    Public Event Modifica(sender As Object, e As System.EventArgs)
    Public Event NextStru(sender As Object, e As System.EventArgs)
    Public Event PrevStru(sender As Object, e As System.EventArgs)
    Public Event ExitForm(sender As Object, e As System.EventArgs)
    Public Event Selezionato(sender As Object, e As System.EventArgs)
    'DICHIARAZIONI VARIABILI
    Public tipoStruttura As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA
    ''' <summary>
    ''' Read only when tipoStruttura is STRUTTURA_OPACA; items whose TipoOpaca differs are skipped.
    ''' </summary>
    Public tipoOpaca As Archivi.clProprietaProgetto.E_TIPO_OPACA
    ''' <summary>
    ''' Read only when tipoStruttura is STRUTTURA_PRECALCOLATA; items whose TipoPrecalcolata differs
    ''' are skipped.
    ''' </summary>
    Public tipoPrecalcolata As Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA
    ''' <summary>
    ''' Holds the 1-based index into gb_Strutture of the chosen row, taken from the item Tag, or 0
    ''' after btnNew. It is sent as a string in the sender argument of Selezionato and Modifica.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' Height of the column header row, captured while the header is drawn. MouseMove compares the
    ''' pointer's Y against it to decide whether the pointer is over the header.
    ''' </summary>
    Dim pHcol As Single
    ''' <summary>
    ''' Set by SelectedIndexChanged so that the MouseUp which follows does not raise Selezionato a
    ''' second time. Every MouseUp resets it.
    ''' </summary>
    Dim pEsci As Boolean

    ''' <summary>
    ''' Mirrors btnScenario. When it is true, New_Load hides structures that the scenario data
    ''' already lists as improved.
    ''' </summary>
    Public Property Migliorate As Boolean
        Get
            Return btnScenario.Checked
        End Get
        Set(value As Boolean)
            btnScenario.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Mirrors btnPreferito. When it is true, New_Load lists only structures whose Preferito flag
    ''' is set.
    ''' </summary>
    Public Property Preferite As Boolean
        Get
            Return btnPreferito.Checked
        End Get
        Set(value As Boolean)
            btnPreferito.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' initform must run after InitializeComponent because it configures the designer-created
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        initform()
    End Sub

    ''' <summary>Inizializza i componenti e le variabili della form.</summary>
    Private Sub initform()
        ' Any failing statement is skipped, so the remaining setup still runs.
        On Error Resume Next
        trvStru.Dock = DockStyle.Fill
        listaStru.Dock = DockStyle.Fill
        listaStru.Font = Strumenti.Programma.fontNuovo
        ' The "N" tag marks these columns so that listaStru_ColumnClick passes True as the
        ' comparer's third argument when they are clicked.
        ColumnHeader2.Tag = "N"
        ColumnHeader3.Tag = "N"
        ColumnHeader4.Tag = "N"


        ColumnHeader1.Text = "Elemento"
        listaStru.Sorting = SortOrder.Ascending
        ' The starting sort is on column 0, ascending. SistemaColonne reads this comparer back to
        ' draw the arrow in the header.
        listaStru.ListViewItemSorter = New ListViewItemComparer(0, listaStru.Sorting = SortOrder.Ascending, False)
        listaStru.HideSelection = False
        ' btnModifica floats over the selected row. PulsantiFloat_Sposta positions it, and it
        ' stays hidden until a row is selected.
        btnModifica.Width = 20
        btnModifica.SymbolSize = 12
        btnModifica.BackColor = Color.FromArgb(198, 219, 200)
        btnModifica.Visible = False
    End Sub
    ''' <summary>Carica i dati alla chiamata della form.</summary>
    Public Sub New_Load()
        On Error Resume Next
        ' Stays Nothing while the scenario toggle is off. Every lookup below is guarded by
        ' btnScenario.Checked, so it is only read once it has been filled.
        Dim dMigliorate As Dictionary(Of Certificazione.Sostituzione.E_TIPO_STRUTTURAS, List(Of Integer)) = Nothing
        ' Maps each substitution kind to the list of structure ids that the scenario read from the
        ' temp folder marks as improved.
        If btnScenario.Checked Then dMigliorate = Archivi.Certificazione.Scenari.EstraiStruttureMigliorate(Archivi.ClGlobal.folderTemp)
        listaStru.Items.Clear()
        listaStru.Groups.Clear()
        ' Groups are created with the path as their key, so items can later be attached with
        ' Groups(percorso). ShowGroups is turned off when no structure of this kind has a path.
        Dim listaPercorsi As List(Of String) = getPercorsi(tipoStruttura)
        For Each Percorso In listaPercorsi
            listaStru.Groups.Add(New ListViewGroup(Percorso, Percorso))
        Next
        listaStru.ShowGroups = listaPercorsi.Count > 0
        Dim listaItems As New List(Of ListViewItem)

        Dim formato As String = Strumenti.Formattazione.FormatU
        ' The search is a case-insensitive substring match on Nome. An empty box disables it.
        Dim filtroVero As Boolean = txtCerca.Text <> ""
        Dim filtro As String = ""
        If filtroVero Then filtro = txtCerca.Text.ToLower

        ' The array is scanned from 1 to gb_numStrutture. Slot 0 is never listed; btnNew uses it
        ' instead.
        For i = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            With Archivi.ClGlobal.prog.IstanzaProprieta.gb_Strutture(i)
                If filtroVero Then
                    If Not .Nome.ToLower.Contains(filtro) Then Continue For
                End If
                ' Filters apply in this order: name, kind, favourite. A skipped structure never
                ' reaches the per-kind code.
                If Not .Tipo = tipoStruttura Then Continue For
                If btnPreferito.Checked AndAlso Not .Preferito Then Continue For
                Select Case .Tipo
                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA

                        If btnScenario.Checked Then
                            ' Windows are excluded by the Serramento key, matched against the
                            ' structure's .id and not against the array index i.
                            If dMigliorate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento) Then
                                If dMigliorate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento).Contains(.id) Then Continue For
                            End If
                        End If
                        Dim item As New ListViewItem
                        item.Text = .Nome
                        ' Name packs the fields separated by "|": the literal KF, id, GUID,
                        ' spessore, altezza, base, U, GUIDStruttura, Area, a 1 or 0 for a
                        ' non-rectangular window, and verso. For example, a rectangular window
                        ' with id 12 and area 1.5 yields "KF|12|…|1.5|0|" followed by verso. The
                        ' numbers are rendered with the current culture.
                        item.Name = "{0}|" & .id & "|" & .GUID & "|" & .spessore & "|" & .altezza & "|" & .base & "|" & .U & "|" & .GUIDStruttura & "|{1}|{2}|" & .verso
                        item.Name = String.Format(item.Name, "KF", .Area.ToString, IIf(.FinestraNonRettangolare, "1", "0"))
                        ' The Tag keeps the array index i, which CostruisciSelezione copies into
                        ' id; the structure's own .id travels only inside Name.
                        item.Tag = i
                        ' Window subitems are Codice, base, altezza, U and verso. They fill the
                        ' columns headed by ColumnHeader6, 2, 3, 4 and 5, in that order.
                        item.SubItems.Add(.Codice)
                        item.SubItems.Add(.base.ToString("N0"))
                        item.SubItems.Add(.altezza.ToString("N0"))
                        item.SubItems.Add(.U.ToString(formato))
                        item.SubItems.Add(.verso)
                        ' The last subitem, verso, gets the smaller program font.
                        item.SubItems(item.SubItems.Count - 1).Font = Strumenti.Programma.fontNuovoPiccolo
                        If .percorso <> "" Then
                            ' The path was registered by getPercorsi using the same kind filter,
                            ' so the group exists under this key.
                            item.Group = listaStru.Groups(.percorso)
                        End If
                        listaItems.Add(item)
                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                        ' An opaque structure must also match the requested opaque subtype before
                        ' the scenario check runs.
                        If .Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                            If .TipoOpaca <> tipoOpaca Then Continue For
                            If btnScenario.Checked Then
                                Dim TipoStr As Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS
                                ' Translates the opaque subtype into the E_TIPO_STRUTTURAS key
                                ' used by dMigliorate, using the same numeric codes as the
                                ' precalculated branch. Any other subtype gets -1, which disables
                                ' the exclusion.
                                Select Case tipoOpaca
                                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.PARETE
                                        TipoStr = 5
                                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.PAVIMENTO
                                        TipoStr = 8
                                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.SOFFITTO
                                        TipoStr = 10
                                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.CASSONETTO
                                        TipoStr = 9
                                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                                        TipoStr = 7
                                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.COPERTURA
                                        TipoStr = 6
                                    Case Else
                                        TipoStr = -1
                                End Select
                                If TipoStr <> -1 Then
                                    If dMigliorate.ContainsKey(TipoStr) Then
                                        If dMigliorate(TipoStr).Contains(.id) Then Continue For
                                    End If
                                End If

                            End If
                        End If


                        ' A precalculated structure is filtered the same way against
                        ' tipoPrecalcolata and the same key codes.
                        If .Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                            If .TipoPrecalcolata <> tipoPrecalcolata Then Continue For
                            If btnScenario.Checked Then
                                Dim TipoStr As Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS
                                Select Case tipoPrecalcolata
                                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PARETE
                                        TipoStr = 5
                                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PAVIMENTO
                                        TipoStr = 8
                                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.SOFFITTO
                                        TipoStr = 10
                                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.CASSONETTO
                                        TipoStr = 9
                                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                                        TipoStr = 7
                                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA
                                        TipoStr = 6
                                    Case Else
                                        TipoStr = -1
                                End Select
                                If TipoStr <> -1 Then
                                    If dMigliorate.ContainsKey(TipoStr) Then
                                        If dMigliorate(TipoStr).Contains(.id) Then Continue For
                                    End If
                                End If
                            End If
                        End If
                        ' Opaque and precalculated items share the windows' Name layout but carry
                        ' only Codice, spessore, U and verso. With one subitem fewer,
                        ' SistemaColonne drops the H column for these kinds.
                        Dim item As New ListViewItem
                        item.Text = .Nome
                        item.Name = "{0}|" & .id & "|" & .GUID & "|" & .spessore & "|" & .altezza & "|" & .base & "|" & .U & "|" & .GUIDStruttura & "|{1}|{2}|" & .verso
                        item.Name = String.Format(item.Name, "KF", .Area.ToString, IIf(.FinestraNonRettangolare, "1", "0"))
                        item.Tag = i
                        item.SubItems.Add(.Codice)
                        item.SubItems.Add(.spessore.ToString("N0"))
                        item.SubItems.Add(.U.ToString(formato))
                        item.SubItems.Add(.verso)
                        item.SubItems(item.SubItems.Count - 1).Font = Strumenti.Programma.fontNuovoPiccolo
                        If .percorso <> "" Then
                            item.Group = listaStru.Groups(.percorso)
                        End If
                        listaItems.Add(item)
                End Select
            End With
        Next
        ' Adding all items in one AddRange call fills the list in a single step instead of one
        ' insert per structure.
        listaStru.Items.AddRange(listaItems.ToArray)
        btnModifica.Visible = False
        ' The "no items" label appears when the filters leave nothing. BringToFront keeps it above
        ' the list, which fills the control.
        lblNoItems.Visible = listaStru.Items.Count = 0
        lblNoItems.BringToFront()

        listaStru.Visible = True
        ' Columns are labelled after loading because the column set depends on tipoStruttura.
        SistemaColonne()

    End Sub
    ''' <summary>
    ''' Resets column widths and headers for the current kind, removes the H column for non-window
    ''' kinds, and appends an arrow to the sorted column's header.
    ''' </summary>
    Private Sub SistemaColonne()
        On Error Resume Next
        ' Records whether the H column is still present, so that it is removed only once.
        Dim cerca As Boolean = listaStru.Columns.Contains(ColumnHeader3)
        ColumnHeader2.Width = 75
        ColumnHeader3.Width = 75
        ColumnHeader4.Width = 100
        ColumnHeader5.Width = 100
        ColumnHeader6.Width = 100
        ' Worked example: a list 600 px wide with a 17 px scrollbar leaves 583. Subtracting
        ' 75+75+100+100+100 = 450 leaves 133 for the name column. Non-window kinds add back the 75
        ' px of the removed H column, giving 208. Anything under 100 is forced to 200.
        Dim spazioLibero As Single = listaStru.Width - SystemInformation.VerticalScrollBarWidth

        spazioLibero -= ColumnHeader2.Width + ColumnHeader3.Width + ColumnHeader4.Width + ColumnHeader5.Width + ColumnHeader6.Width
        If Not tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then spazioLibero += ColumnHeader3.Width

        If spazioLibero < 100 Then spazioLibero = 200
        ColumnHeader1.Width = spazioLibero
        ColumnHeader5.Text = "VERSO"
        ' ColumnHeader6 is never rewritten below, so any old arrow is stripped from it here. The
        ' other headers get fresh text.
        ColumnHeader6.Text = ColumnHeader6.Text.Replace(" ↓", "").Replace(" ↑", "")
        Select Case tipoStruttura
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                ColumnHeader1.Text = "SERRAMENTO"
                ColumnHeader2.Text = "L [cm]"
                ColumnHeader3.Text = "H [cm]"
                ColumnHeader4.Text = "U [W/m²K]"
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Select Case tipoOpaca
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.PARETE
                        ColumnHeader1.Text = "PARETE"
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.PAVIMENTO
                        ColumnHeader1.Text = "PAVIMENTO"
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.SOFFITTO
                        ColumnHeader1.Text = "SOFFITTO"
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.CASSONETTO
                        ColumnHeader1.Text = "CASSONETTO"
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        ColumnHeader1.Text = "PORTA"
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.COPERTURA
                        ColumnHeader1.Text = "COPERTURA"
                End Select
                ColumnHeader2.Text = "S [mm]"
                ColumnHeader4.Text = "U [W/m²K]"
                If cerca Then listaStru.Columns.Remove(ColumnHeader3)
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                Select Case tipoPrecalcolata
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PARETE
                        ColumnHeader1.Text = "PARETE"
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PAVIMENTO
                        ColumnHeader1.Text = "PAVIMENTO"
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.SOFFITTO
                        ColumnHeader1.Text = "SOFFITTO"
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.CASSONETTO
                        ColumnHeader1.Text = "CASSONETTO"
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                        ColumnHeader1.Text = "PORTA"
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA
                        ColumnHeader1.Text = "COPERTURA"
                End Select
                ColumnHeader2.Text = "S [mm]"
                ColumnHeader4.Text = "U [W/m²K]"
                If cerca Then listaStru.Columns.Remove(ColumnHeader3)
        End Select
        ' The arrow is ↓ for ascending and ↑ for descending. Comparer column numbers are positions
        ' in Columns, so after the H column is removed, position 3 is the U header (ColumnHeader4)
        ' and position 4 is VERSO (ColumnHeader5).
        If listaStru.ListViewItemSorter IsNot Nothing Then
            Dim freccia As String = " " & IIf(DirectCast(listaStru.ListViewItemSorter, ListViewItemComparer).Ascendente, "↓", "↑")
            Select Case DirectCast(listaStru.ListViewItemSorter, ListViewItemComparer).Column
                Case 0
                    ColumnHeader1.Text &= freccia
                Case 1
                    ColumnHeader6.Text &= freccia
                Case 2
                    ColumnHeader2.Text &= freccia
                Case 3
                    If listaStru.Columns.Contains(ColumnHeader3) Then ColumnHeader3.Text &= freccia Else ColumnHeader4.Text &= freccia
                Case 4
                    If listaStru.Columns.Contains(ColumnHeader3) Then ColumnHeader4.Text &= freccia Else ColumnHeader5.Text &= freccia
                Case 5
                    ColumnHeader5.Text &= freccia
            End Select
        End If


    End Sub
    ''' <summary>Restituisce l'elenco dei percorsi disponibile alla selezione.</summary>
    Private Function getPercorsi(cosa As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA) As List(Of String)
        ' Returns each non-empty path of the given kind once, in order of first appearance in the
        ' array.
        On Error Resume Next
        Dim listaPercorsi As New List(Of String)
        Dim strP As String
        For i = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            strP = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).percorso
            If strP = "" Then Continue For
            If Not Archivi.ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).Tipo = cosa Then Continue For
            If listaPercorsi.Contains(strP) Then Continue For
            listaPercorsi.Add(strP)
        Next
        Return listaPercorsi
    End Function
    ''' <summary>
    ''' Raises Selezionato for the first selected row unless nothing is selected or a column click
    ''' is in progress (Tag "A").
    ''' </summary>
    Private Sub Seleziona()
        On Error Resume Next
        If listaStru.SelectedItems.Count = 0 OrElse listaStru.Tag = "A" Then Exit Sub
        CostruisciSelezione()
        ' The receiver gets the array index as the string sender.
        RaiseEvent Selezionato(id.ToString, New System.EventArgs)
    End Sub
    Private Sub CostruisciSelezione()
        On Error Resume Next
        ' The item Tag holds the array index stored by New_Load.
        id = listaStru.SelectedItems(0).Tag
    End Sub
    ''' <summary>
    ''' Lets the host label the previous and next buttons.
    ''' </summary>
    Public Sub Tooltips(prima As String, dopo As String)
        btnPrev.Tooltip = prima
        btnNext.Tooltip = dopo
    End Sub
    ''' <summary>
    ''' Stores the favourite and scenario toggles per kind in the general options. Opaque and
    ''' precalculated subtypes write to the same fields. CASSONETTO and E_PORTE have no fields, so
    ''' their toggles are not stored.
    ''' </summary>
    Public Sub SalvaOpzioni()
        On Error Resume Next
        Select Case tipoStruttura
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Fin = Me.Preferite
                Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Fin = Me.Migliorate
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Select Case tipoOpaca
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.PARETE
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Par = Me.Preferite
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Par = Me.Migliorate
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.PAVIMENTO
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Pav = Me.Preferite
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Pav = Me.Migliorate
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.SOFFITTO
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Sof = Me.Preferite
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Sof = Me.Migliorate
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.COPERTURA
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Cop = Me.Preferite
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Cop = Me.Migliorate
                End Select
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                Select Case tipoPrecalcolata
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PARETE
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Par = Me.Preferite
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Par = Me.Migliorate
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PAVIMENTO
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Pav = Me.Preferite
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Pav = Me.Migliorate
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.SOFFITTO
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Sof = Me.Preferite
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Sof = Me.Migliorate
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Cop = Me.Preferite
                        Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Cop = Me.Migliorate
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Places btnModifica at the right edge of the name column, on the selected row's line.
    ''' listaStru.Top converts the row's list-relative bounds into control coordinates; the 4 and 5
    ''' px values are padding.
    ''' </summary>
    Private Sub PulsantiFloat_Sposta()
        On Error Resume Next
        If listaStru.SelectedItems.Count > 0 Then
            btnModifica.Height = listaStru.SelectedItems(0).GetBounds(ItemBoundsPortion.Entire).Height - 5
            btnModifica.Left = ColumnHeader1.Width - btnModifica.Width
            btnModifica.Top = listaStru.SelectedItems(0).GetBounds(ItemBoundsPortion.Entire).Top + listaStru.Top + 4
        End If
        btnModifica.Visible = listaStru.SelectedItems.Count > 0
    End Sub
    ''' <summary>
    ''' The direction toggles on every click, even when a different column is clicked than before.
    ''' Tag "A" blocks Seleziona until the re-sort and header update are done.
    ''' </summary>
    Private Sub listaStru_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listaStru.ColumnClick
        On Error Resume Next
        listaStru.Tag = "A"
        If listaStru.Sorting = SortOrder.Ascending Then
            listaStru.Sorting = SortOrder.Descending
        Else
            listaStru.Sorting = SortOrder.Ascending
        End If
        Dim Reverse As Boolean
        ' Columns tagged "N" in initform pass True as the comparer's reverse argument.
        If listaStru.Columns(e.Column).Tag = "N" Then Reverse = True
        listaStru.ListViewItemSorter = New ListViewItemComparer(e.Column, listaStru.Sorting = SortOrder.Ascending, Reverse)
        SistemaColonne()
        listaStru.Tag = ""
    End Sub
    Private Sub listaStru_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles listaStru.MouseLeave
        ' The hand cursor set in MouseMove stays until the pointer leaves the list, where it
        ' returns to the arrow.
        listaStru.Cursor = Cursors.Arrow
    End Sub
    Private Sub listaStru_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles listaStru.MouseMove
        ' Only the header strip, whose height was captured in DrawColumnHeader, switches the
        ' pointer to a hand.
        If e.Y < pHcol Then
            listaStru.Cursor = Cursors.Hand
        End If
    End Sub
    Private Sub listaStru_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles listaStru.DrawColumnHeader
        pHcol = e.Bounds.Height
    End Sub

    ''' <summary>
    ''' All three navigation buttons share this handler and send tipoStruttura as the sender.
    ''' </summary>
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click, btnNext.Click, btnPrev.Click
        Select Case True
            Case sender Is btnPrev
                RaiseEvent PrevStru(tipoStruttura, New System.EventArgs)
            Case sender Is btnNext
                RaiseEvent NextStru(tipoStruttura, New System.EventArgs)
            Case sender Is btnClose
                RaiseEvent ExitForm(tipoStruttura, New System.EventArgs)
        End Select
    End Sub
    ''' <summary>Sistema elementi sulla form quando ce n'è bisogno.</summary>
    Private Sub ctrSelettoreStrutture_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Example: with Panel1 300 px wide and two 40 px buttons, btnPrev starts at 150 − 40 = 110
        ' and btnNext at 150, centring the pair. The empty label is centred the same way, and the
        ' columns are then refitted to the new width.
        On Error Resume Next
        Dim larghezzaBottoni As Integer = btnNext.Width + btnPrev.Width
        btnNext.Top = 0
        btnPrev.Top = 0
        btnPrev.Left = (Panel1.Width / 2) - (larghezzaBottoni / 2)
        btnNext.Left = btnPrev.Left + btnPrev.Width
        btnPrev.Height = Panel1.Height
        btnNext.Height = Panel1.Height

        lblNoItems.Left = Me.Width / 2 - lblNoItems.Width / 2
        lblNoItems.Top = Me.Height / 2 - lblNoItems.Height / 2
        SistemaColonne()
    End Sub

    Private Sub txtCerca_TextChanged(sender As Object, e As EventArgs) Handles txtCerca.TextChanged
        On Error Resume Next
        ' Tag "A" means the text is being cleared by btnRefresh, which reloads on its own; without
        ' this guard the list would load twice.
        If txtCerca.Tag = "A" Then Exit Sub
        New_Load()
    End Sub
    Private Sub ButtonX1_Click_1(sender As Object, e As EventArgs) Handles btnRefresh.Click
        On Error Resume Next
        ' Clears the search under the guard, then reloads once with no filter.
        txtCerca.Tag = "A"
        txtCerca.Text = ""
        txtCerca.Tag = ""
        New_Load()
    End Sub

    Private Sub btnPreferito_Click(sender As Object, e As EventArgs) Handles btnPreferito.Click
        ' The toggle must happen before SalvaOpzioni, because Preferite reads the button state.
        ' New_Load then applies the new filter.
        btnPreferito.Checked = Not btnPreferito.Checked
        SalvaOpzioni()
        New_Load()
    End Sub

    Private Sub btnScenario_Click(sender As Object, e As EventArgs) Handles btnScenario.Click
        ' Same order as the favourite toggle: flip the button, store the option, reload with the
        ' new filter.
        btnScenario.Checked = Not btnScenario.Checked
        SalvaOpzioni()
        New_Load()
    End Sub

    Private Sub listaStru_MouseUp(sender As Object, e As MouseEventArgs) Handles listaStru.MouseUp
        ' Clicking a row that is already selected does not fire SelectedIndexChanged, so pEsci is
        ' still false and this MouseUp raises Selezionato again. After a change of selection, the
        ' flag suppresses the duplicate.
        If Not pEsci Then Seleziona()
        pEsci = False
    End Sub

    Private Sub listaStru_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listaStru.SelectedIndexChanged
        ' When the selection is cleared, Seleziona exits early and PulsantiFloat_Sposta hides the
        ' edit button.
        pEsci = True
        Seleziona()
        PulsantiFloat_Sposta()
    End Sub

    Private Sub btnModifica_Click(sender As Object, e As EventArgs) Handles btnModifica.Click, btnNew.Click
        On Error Resume Next
        Select Case True
            Case sender Is btnModifica
                ' Applies the same guards as Seleziona before reading the selected index.
                If listaStru.SelectedItems.Count = 0 OrElse listaStru.Tag = "A" Then Exit Sub
                CostruisciSelezione()
            Case sender Is btnNew
                ' For a new structure, id is 0 and slot 0 of the array, which New_Load never
                ' lists, is stamped with the current kind before Modifica is raised.
                id = 0
                ClGlobal.prog.IstanzaProprieta.gb_Strutture(0).Tipo = tipoStruttura
        End Select
        RaiseEvent Modifica(id.ToString, New EventArgs)
    End Sub
End Class
End Namespace
