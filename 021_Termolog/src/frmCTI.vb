''' <summary>
''' Dialog that fills lblU with a looked-up value and, when OK is pressed, copies that value and a
''' thickness into properties for the caller. cmbTipoCalcolo picks one of three modes, and each mode
''' has its own panel placed at the same spot. Mode 2 uses the constants in
''' CalcolaTrasmittanza_UNITS and CalcolaPerStruttureCoibentate, mode 0 asks CTIR15_bis through
''' Calcola, and mode 1 walks the category, structure-code and entry lists supplied by clCTI_r15.
''' Each SelectedIndexChanged handler refills the next control and sets its index to 0, which fires
''' the next handler, so one user change ripples down to a new lblU. lblU is the one slot all modes
''' write, and every handler that checks pEsci does nothing while it is True.
''' </summary>
Public Class frmCTI
    ''' <summary>
    ''' Guard flag for the cascading selection handlers: when True, each handler that tests it
    ''' returns before refilling combos or writing lblU. Shown sets it False before the first
    ''' calculation, and a Boolean field already starts False, so the constructor's cascades run as
    ''' well. cmbZona_SelectedIndexChanged calls its calculation without testing it.
    ''' </summary>
    Private pEsci As Boolean
    ''' <summary>
    ''' Fills the fixed combos first, because the later index assignments need items to select. It
    ''' then lines up the three mode panels and primes the two R15 panels, whose own cascades
    ''' already write lblU before the form is shown.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        CaricaCombo()
        ' All three panels share one location, so only their Visible flags decide what the user
        ' sees. A layout change to one panel has to keep the others aligned with it.
        PanelR15.Location = PanelUNITS.Location
        PanelR15_2.Location = PanelUNITS.Location
        ' Both R15 panels start hidden; CambioTipoCalcolo shows the panel for the chosen mode once
        ' Shown selects one.
        PanelR15.Visible = False
        PanelR15_2.Visible = False
        ' clCTI_r15 supplies the category items. ComboBox1_SelectedIndexChanged casts each
        ' selected item to ListViewItem and reads an E_CATEGORIA from its Tag, so the items added
        ' here must have that shape.
        Archivi.Elementi.clCTI_r15.RiempiComboCategorie(cmbR15_2_1)
        ' Selecting the first category fires ComboBox1_SelectedIndexChanged, which fills
        ' cmbR15_2_2 and selects its first entry, and so on down to ListBox1, so lblU gets that
        ' structure's value. pEsci is still False here, so the whole chain runs.
        cmbR15_2_1.SelectedIndex = 0
        ' Fires cmbR15_Tipo_SelectedIndexChanged, which replaces the placeholder cmbR15_Struttura
        ' list set in CaricaCombo with the Prospetto 2 structures and runs Calcola. lblU is
        ' overwritten again in Shown.
        cmbR15_Tipo.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Runs once the form is on screen. Moving cmbTipoCalcolo from -1 to 0 fires
    ''' cmbTipoCalcolo_SelectedIndexChanged, which switches panels and recomputes. The direct
    ''' AggiornaTrasmittanza call then routes once more on the now visible panel, so lblU holds the
    ''' mode 0 value.
    ''' </summary>
    Private Sub frmCTI_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        pEsci = False
        cmbTipoCalcolo.SelectedIndex = 0
        AggiornaTrasmittanza()
    End Sub
#Region " Variables & Properties "

    ''' <summary>
    ''' Result store behind Trasmittanza. OK_Button_Click fills it from lblU; nothing in this class
    ''' writes it back into lblU.
    ''' </summary>
    Private pU As Single
    ''' <summary>
    ''' Thickness store behind Spessore: the centimetre figure chosen in the UI times ten, e.g. a
    ''' '30 cm' label is stored as 300.
    ''' </summary>
    Private pSpessore As Integer
    ''' <summary>
    ''' Backing store for Codice; in this class only the property accessors read or write it.
    ''' </summary>
    Private pCodice As String
    ''' <summary>
    ''' Plain pass-through to pU. Setting it does not change lblU, and a later OK press overwrites
    ''' it with the parsed label text.
    ''' </summary>
    Public Property Trasmittanza() As Single
        Get
            Return pU
        End Get
        Set(ByVal vNewValue As Single)
            pU = vNewValue
        End Set
    End Property
    ''' <summary>
    ''' Holds whatever OK_Button_Click last stored, ten times the chosen centimetre figure. Cancel
    ''' leaves it unchanged.
    ''' </summary>
    Public Property Spessore() As Integer
        Get
            Return pSpessore
        End Get
        Set(ByVal vNewValue As Integer)
            pSpessore = vNewValue
        End Set
    End Property
    Public Property Codice() As String
        Get
            Return pCodice
        End Get
        Set(ByVal vNewValue As String)
            pCodice = vNewValue
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Copies the displayed result and the thickness into the backing fields, then closes the
    ''' dialog with OK. With On Error Resume Next a failing conversion skips only that assignment:
    ''' if lblU.Text does not parse, pU keeps its previous value and the dialog still closes with
    ''' OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        ' CDbl parses with the current culture, the same culture the calculators used when they
        ' wrote lblU, so a value shown with three decimals such as 1.200 comes back as 1.2. It is
        ' then narrowed to Single.
        pU = CDbl(lblU.Text)
        If cmbTipoCalcolo.SelectedIndex = 2 Then
            ' Takes the first two characters of the thickness label, so every label must start
            ' with exactly two digits: '25 cm' gives 25, stored as 250.
            pSpessore = CInt(cmbSpessore.Text.ToString.Substring(0, 2)) * 10
            ' The seventh type uses Panel2's own thickness combo, replacing the value just read
            ' from cmbSpessore with the same two-digit parse.
            If cmbTipo.SelectedIndex = 6 Then
                pSpessore = CInt(cmbSpessore_StruCoibentate.Text.ToString.Substring(0, 2)) * 10
            End If
        Else
            ' Every mode other than 2 takes the thickness from the PanelR15 NumericUpDown and
            ' multiplies its whole-centimetre value by ten, e.g. 35 becomes 350.
            pSpessore = CInt(numR15_Spessore.Value) * 10
        End If

        ' DialogResult OK is what tells a ShowDialog caller that the two fields were just
        ' refreshed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Closes with Cancel and leaves pU and pSpessore as they were, so the properties keep any
    ''' earlier values.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds cmbStruttura for the chosen type, with one set of lists for mode 2 and another for
    ''' the other modes, then recomputes. Each item's position is the structure index used by
    ''' CalcolaTrasmittanza_UNITS, so adding or reordering a description here means editing the
    ''' matching Select Case branch there.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        ' Panel1 (structure and thickness combos) is the default view; only the seventh type swaps
        ' in Panel2 further down.
        Panel1.Visible = True
        Panel2.Visible = False
        ' Clearing drops the selection to -1, so the later assignment of index 0 always counts as
        ' a change and fires cmbStruttura_SelectedIndexChanged.
        cmbStruttura.Items.Clear()

        ' Only in mode 2 does RiempiComboTipo add a seventh type, so Case 6 is reachable in this
        ' branch alone.
        If cmbTipoCalcolo.SelectedIndex = 2 Then
            Select Case cmbTipo.SelectedIndex
                Case 0
                    cmbStruttura.Items.Add("Muratura di pietrame intonacata")
                    cmbStruttura.Items.Add("Muratura di mattoni pieni intonacati sulle due facce")
                    cmbStruttura.Items.Add("Muratura di mattoni semipieni o tufo")
                    cmbStruttura.Items.Add("Pannello prefabbricato in calcestruzzo non isolato")
                    cmbStruttura.Items.Add("Parete a cassa vuota con mattoni forati")
                Case 1
                    cmbStruttura.Items.Add("Cassonetto isolato")
                    cmbStruttura.Items.Add("Cassonetto non isolato")
                Case 2
                    cmbStruttura.Items.Add("Muratura di mattoni pieni intonacati sulle due facce")
                    cmbStruttura.Items.Add("Muratura di mattoni forati intonacati sulle due facce")
                    cmbStruttura.Items.Add("Parete in cls intonacata")
                    cmbStruttura.Items.Add("Parete a cassa vuota con mattoni forati")
                Case 3
                    cmbStruttura.Items.Add("Soletta piana in laterocemento")
                    cmbStruttura.Items.Add("Tetto a falda in laterizio")
                    cmbStruttura.Items.Add("Tetto in legno")
                Case 4
                    cmbStruttura.Items.Add("Soletta in laterocemento")
                    cmbStruttura.Items.Add("Solaio prefabbricato in calcestruzzo tipo Predalles")
                Case 5
                    cmbStruttura.Items.Add("Soletta in laterocemento su cantina")
                    cmbStruttura.Items.Add("Soletta in laterocemento su vespaio o pilotis")
                    cmbStruttura.Items.Add("Basamento in cls su terreno")
                ' The seventh type gets no structure list: cmbStruttura stays empty, no structure
                ' event fires, and the Panel2 combos drive the lookup instead.
                Case 6
                    Panel1.Visible = False
                    Panel2.Visible = True
            End Select
        Else
            ' Outside mode 2, types 2 to 5 list more structures than in mode 2, and each position
            ' matches a row in the second half of CalcolaTrasmittanza_UNITS.
            Select Case cmbTipo.SelectedIndex
                Case 0
                    cmbStruttura.Items.Add("Muratura di pietrame intonacata")
                    cmbStruttura.Items.Add("Muratura di mattoni pieni intonacati sulle due facce")
                    cmbStruttura.Items.Add("Pannello prefabbricato in cls")
                    cmbStruttura.Items.Add("Parete a cassa vuota con mattoni forati")
                    cmbStruttura.Items.Add("Struttura isolata")
                Case 1
                    cmbStruttura.Items.Add("Cassonetto isolato")
                    cmbStruttura.Items.Add("Cassonetto non isolato")
                Case 2
                    cmbStruttura.Items.Add("Muratura di mattoni pieni intonacati sulle due facce")
                    cmbStruttura.Items.Add("Muratura di mattoni forati intonacati sulle due facce")
                    cmbStruttura.Items.Add("Parete in cls intonacata")
                    cmbStruttura.Items.Add("Parete a cassa vuota con mattoni forati")
                    cmbStruttura.Items.Add("Struttura isolata")
                Case 3
                    cmbStruttura.Items.Add("Soletta piana non coibentata in laterocemento")
                    cmbStruttura.Items.Add("Soletta piana coibentata")
                    cmbStruttura.Items.Add("Tetto a falda in laterizio non coibentato")
                    cmbStruttura.Items.Add("Tetto a falda in laterizio coibentato")
                    cmbStruttura.Items.Add("Tetto in legno poco isolato")
                    cmbStruttura.Items.Add("Tetto in legno mediamente isolato")
                Case 4
                    cmbStruttura.Items.Add("Soletta in laterocemento")
                    cmbStruttura.Items.Add("Soletta in laterocemento confinante con sottotetto")
                    cmbStruttura.Items.Add("Solaio prefabbricato in cls tipo Predalle")
                    cmbStruttura.Items.Add("Soletta generica coibentata")
                Case 5
                    cmbStruttura.Items.Add("Soletta in laterocemento su cantina")
                    cmbStruttura.Items.Add("Soletta in laterocemento su vespaio o pilotis")
                    cmbStruttura.Items.Add("Basamento in laterocemento su terreno")
                    cmbStruttura.Items.Add("Basamento in cls su terreno")
                    cmbStruttura.Items.Add("Soletta generica coibentata su cantinavespaio-pilotis")
            End Select
        End If

        ' Selecting the first structure fires cmbStruttura_SelectedIndexChanged, which fills
        ' cmbSpessore and, through the thickness handler, already computes lblU once. For the
        ' seventh type the list is empty and nothing fires.
        If cmbStruttura.Items.Count > 0 Then cmbStruttura.SelectedIndex = 0

        ' Type 1 keeps the value set by the structure handler; type 6 uses the Panel2 tables.
        If cmbTipo.SelectedIndex = 6 Then
            ' Reads cmbZona, cmbAnno and both Panel2 combos as they currently stand. If any of
            ' them has no selection, the lookup falls through every branch and lblU shows 0.
            CalcolaPerStruttureCoibentate()
        ElseIf cmbTipo.SelectedIndex <> 1 Then
            ' Recomputes after the cascade above, so lblU matches the first structure and
            ' thickness even when no selection event fired.
            CalcolaTrasmittanza_UNITS()
        End If
    End Sub

    ''' <summary>
    ''' Fills cmbSpessore with the thickness labels allowed for the current type; the label's
    ''' position is the column read in CalcolaTrasmittanza_UNITS. Apart from type 1 this handler
    ''' computes nothing itself: selecting the first label fires cmbSpessore_SelectedIndexChanged,
    ''' which runs the lookup.
    ''' </summary>
    Private Sub cmbStruttura_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStruttura.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        cmbSpessore.Items.Clear()
        ' Re-enabled on every call, because the type 1 branch disables it and later types need it
        ' back.
        cmbSpessore.Enabled = True

        Select Case cmbTipo.SelectedIndex
            ' Ten labels, matching the ten-entry rows for type 0 in both halves of the table.
            Case 0
                cmbSpessore.Items.Add("15 cm")
                cmbSpessore.Items.Add("20 cm")
                cmbSpessore.Items.Add("25 cm")
                cmbSpessore.Items.Add("30 cm")
                cmbSpessore.Items.Add("35 cm")
                cmbSpessore.Items.Add("40 cm")
                cmbSpessore.Items.Add("45 cm")
                cmbSpessore.Items.Add("50 cm")
                cmbSpessore.Items.Add("55 cm")
                cmbSpessore.Items.Add("60 cm")
            ' Type 1 has no thickness choice. The combo is disabled and lblU is written directly:
            ' 1 for the first structure and 6 for the second. The table method has an empty branch
            ' for this type, and cmbTipo_SelectedIndexChanged does not call it for type 1.
            Case 1
                cmbSpessore.Enabled = False
                Select Case cmbStruttura.SelectedIndex
                    Case 0
                        lblU.Text = 1
                    Case 1
                        lblU.Text = 6
                End Select

            Case 2
                cmbSpessore.Items.Add("15 cm")
                cmbSpessore.Items.Add("20 cm")
                cmbSpessore.Items.Add("25 cm")
                cmbSpessore.Items.Add("30 cm")
                ' Mode 2 gets a fifth label, matching the five-entry type 2 rows of the mode-2
                ' tables; the other modes stop at four labels and four-entry rows.
                If cmbTipoCalcolo.SelectedIndex = 2 Then cmbSpessore.Items.Add("35 cm")
            Case 3
                ' Here the extra label belongs to the non-mode-2 lists: mode 2 starts at 20 cm
                ' with four labels, the other modes at 15 cm with five, as their table rows
                ' expect.
                If cmbTipoCalcolo.SelectedIndex <> 2 Then cmbSpessore.Items.Add("15 cm")
                cmbSpessore.Items.Add("20 cm")
                cmbSpessore.Items.Add("25 cm")
                cmbSpessore.Items.Add("30 cm")
                cmbSpessore.Items.Add("35 cm")
            Case 4
                cmbSpessore.Items.Add("20 cm")
                cmbSpessore.Items.Add("25 cm")
                cmbSpessore.Items.Add("30 cm")
                cmbSpessore.Items.Add("35 cm")
            Case 5
                cmbSpessore.Items.Add("20 cm")
                cmbSpessore.Items.Add("25 cm")
                cmbSpessore.Items.Add("30 cm")
                cmbSpessore.Items.Add("35 cm")
            Case 6
        End Select

        ' Index 0 triggers the lookup through cmbSpessore_SelectedIndexChanged. When no label was
        ' added (types 1 and 6) nothing fires, so lblU keeps the value written above or its last
        ' value.
        If cmbSpessore.Items.Count > 0 Then cmbSpessore.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Each thickness change in Panel1 reruns the table lookup for the current mode, type,
    ''' structure and thickness.
    ''' </summary>
    Private Sub cmbSpessore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSpessore.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        CalcolaTrasmittanza_UNITS()
    End Sub
#Region " Metodi per calcolare Trasmittanza per Struture coibentate "
    ''' <summary>
    ''' Recomputes the Panel2 lookup whenever the cmbZona selection changes; this handler runs the
    ''' calculation without testing pEsci.
    ''' </summary>
    Private Sub cmbZona_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZona.SelectedIndexChanged
        CalcolaPerStruttureCoibentate()
    End Sub
    ''' <summary>
    ''' Same recomputation when the cmbAnno selection changes.
    ''' </summary>
    Private Sub cmbAnno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnno.SelectedIndexChanged
        If pEsci Then Exit Sub
        CalcolaPerStruttureCoibentate()
    End Sub
    ''' <summary>
    ''' Refills Panel2's thickness combo for the chosen structure. The label counts must match the
    ''' row lengths in CalcolaPerStruttureCoibentate: the second structure has three labels and
    ''' three-entry rows, every other structure four.
    ''' </summary>
    Private Sub cmbStruttura_StruCoibentate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStruttura_StruCoibentate.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        cmbSpessore_StruCoibentate.Items.Clear()
        Select Case cmbStruttura_StruCoibentate.SelectedIndex
            Case 0
                cmbSpessore_StruCoibentate.Items.Add("25 cm")
                cmbSpessore_StruCoibentate.Items.Add("30 cm")
                cmbSpessore_StruCoibentate.Items.Add("35 cm")
                cmbSpessore_StruCoibentate.Items.Add("40 cm")
            Case 1
                cmbSpessore_StruCoibentate.Items.Add("25 cm")
                cmbSpessore_StruCoibentate.Items.Add("30 cm")
                cmbSpessore_StruCoibentate.Items.Add("35 cm")
            Case 2
                cmbSpessore_StruCoibentate.Items.Add("20 cm")
                cmbSpessore_StruCoibentate.Items.Add("25 cm")
                cmbSpessore_StruCoibentate.Items.Add("30 cm")
                cmbSpessore_StruCoibentate.Items.Add("35 cm")
            ' Case Else serves structures 3 to 7, which share the 20 to 35 cm labels.
            Case Else
                cmbSpessore_StruCoibentate.Items.Add("20 cm")
                cmbSpessore_StruCoibentate.Items.Add("25 cm")
                cmbSpessore_StruCoibentate.Items.Add("30 cm")
                cmbSpessore_StruCoibentate.Items.Add("35 cm")
        End Select
        ' Clearing reset the index to -1, so this fires
        ' cmbSpessore_StruCoibentate_SelectedIndexChanged, which already recomputes. The explicit
        ' call after it repeats the lookup with the same inputs.
        cmbSpessore_StruCoibentate.SelectedIndex = 0
        CalcolaPerStruttureCoibentate()
    End Sub
    ''' <summary>
    ''' A Panel2 thickness change reruns the lookup with the new column.
    ''' </summary>
    Private Sub cmbSpessore_StruCoibentate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSpessore_StruCoibentate.SelectedIndexChanged
        If pEsci Then Exit Sub
        CalcolaPerStruttureCoibentate()
    End Sub
    ''' <summary>
    ''' Entry point for every mode change. Resetting cmbTipo inside CambioTipoCalcolo may already
    ''' write a Panel1 or Panel2 value to lblU, even in modes 0 and 1. AggiornaTrasmittanza then
    ''' replaces it with the value for the panel now visible.
    ''' </summary>
    Private Sub cmbTipoCalcolo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTipoCalcolo.SelectedIndexChanged
        If pEsci Then Exit Sub
        CambioTipoCalcolo()
        AggiornaTrasmittanza()
    End Sub
    Public Sub CalcolaTrasmittanzaCENED()

    End Sub
    ''' <summary>
    ''' Pure table lookup. Mode (2 or any other), type, structure index and thickness index pick a
    ''' constant, which goes straight to lblU. Any index combination without a branch leaves valore
    ''' at 0, so lblU shows 0, exactly as for the explicit zero entries. Example: mode 2, type 0,
    ''' structure 1, thickness index 2 ('25 cm') gives 2.01.
    ''' </summary>
    Public Sub CalcolaTrasmittanza_UNITS()
        On Error Resume Next
        ' Declared without an initial value, so it starts at 0; a path that assigns nothing yields
        ' 0.
        Dim valore As Single
        ' The first half serves mode 2 and must follow the mode-2 lists built in
        ' cmbTipo_SelectedIndexChanged and cmbStruttura_SelectedIndexChanged; the Else half
        ' follows the other lists.
        If cmbTipoCalcolo.SelectedIndex = 2 Then
            Select Case cmbTipo.SelectedIndex
                Case 0
                    Select Case cmbStruttura.SelectedIndex
                        Case 0
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 0
                                Case 1 : valore = 0
                                Case 2 : valore = 0
                                Case 3 : valore = 2.99
                                Case 4 : valore = 2.76
                                Case 5 : valore = 2.57
                                Case 6 : valore = 2.4
                                Case 7 : valore = 2.25
                                Case 8 : valore = 2.11
                                Case 9 : valore = 2
                            End Select
                        Case 1
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2.59
                                Case 1 : valore = 2.28
                                Case 2 : valore = 2.01
                                Case 3 : valore = 1.77
                                Case 4 : valore = 1.56
                                Case 5 : valore = 1.39
                                Case 6 : valore = 1.25
                                Case 7 : valore = 1.14
                                Case 8 : valore = 1.07
                                Case 9 : valore = 1.04
                            End Select
                        Case 2
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2.19
                                Case 1 : valore = 1.96
                                Case 2 : valore = 1.76
                                Case 3 : valore = 1.57
                                Case 4 : valore = 1.41
                                Case 5 : valore = 1.26
                                Case 6 : valore = 1.14
                                Case 7 : valore = 1.04
                                Case 8 : valore = 0.96
                                Case 9 : valore = 0.9
                            End Select
                        Case 3
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 3.59
                                Case 1 : valore = 3.28
                                Case 2 : valore = 3.02
                                Case 3 : valore = 2.8
                                Case 4 : valore = 2.61
                                Case 5 : valore = 2.44
                                ' Assigning Nothing to a Single gives 0, so these four thicknesses
                                ' return 0 like the literal zeros elsewhere.
                                Case 6 : valore = Nothing
                                Case 7 : valore = Nothing
                                Case 8 : valore = Nothing
                                Case 9 : valore = Nothing
                            End Select
                        Case 4
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 0
                                Case 1 : valore = 0
                                Case 2 : valore = 1.2
                                Case 3 : valore = 1.15
                                Case 4 : valore = 1.1
                                Case 5 : valore = 1.1
                                Case 6 : valore = 1.1
                                Case 7 : valore = 1.1
                                Case 8 : valore = 0
                                Case 9 : valore = 0
                            End Select
                    End Select
                ' Type 1 has no branch, so a call that lands here writes 0 to lblU; the value for
                ' this type comes from cmbStruttura_SelectedIndexChanged.
                Case 1 ' cassonetto
                ' Five entries per row, one per label that mode 2 adds for type 2.
                Case 2
                    Select Case cmbStruttura.SelectedIndex
                        Case 0
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2.1
                                Case 1 : valore = 1.89
                                Case 2 : valore = 1.7
                                Case 3 : valore = 1.53
                                Case 4 : valore = 1.37
                            End Select
                        Case 1
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.65
                                Case 1 : valore = 1.35
                                Case 2 : valore = 1.15
                                Case 3 : valore = 1
                                Case 4 : valore = 0.88
                            End Select
                        Case 2
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2.61
                                Case 1 : valore = 2.42
                                Case 2 : valore = 2.26
                                Case 3 : valore = 2.11
                                Case 4 : valore = 1.99
                            End Select
                        Case 3
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 0
                                Case 1 : valore = 0
                                Case 2 : valore = 1.11
                                Case 3 : valore = 0.99
                                Case 4 : valore = 0.98
                            End Select
                    End Select
                ' Four entries per row. In mode 2, index 0 is the 20 cm label, since the 15 cm
                ' label is added only outside mode 2; e.g. structure 0 at 20 cm gives 1.85.
                Case 3
                    Select Case cmbStruttura.SelectedIndex
                        Case 0
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.85
                                Case 1 : valore = 1.7
                                Case 2 : valore = 1.5
                                Case 3 : valore = 1.35
                            End Select
                        Case 1
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2.2
                                Case 1 : valore = 2.1
                                Case 2 : valore = 1.8
                                Case 3 : valore = 1.6
                            End Select
                        ' One value for every thickness of this structure; the thickness index is
                        ' ignored.
                        Case 2
                            valore = 1.8
                    End Select
                Case 4
                    Select Case cmbStruttura.SelectedIndex
                        Case 0
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.7
                                Case 1 : valore = 1.6
                                Case 2 : valore = 1.4
                                Case 3 : valore = 1.3
                            End Select
                        Case 1
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2.15
                                Case 1 : valore = 2
                                Case 2 : valore = 1.85
                                Case 3 : valore = 1.75
                            End Select
                    End Select
                Case 5
                    Select Case cmbStruttura.SelectedIndex
                        Case 0
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.45
                                Case 1 : valore = 1.35
                                Case 2 : valore = 1.25
                                Case 3 : valore = 1.15
                            End Select
                        Case 1
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.75
                                Case 1 : valore = 1.65
                                Case 2 : valore = 1.5
                                Case 3 : valore = 1.3
                            End Select
                        Case 2
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2
                                Case 1 : valore = 1.8
                                Case 2 : valore = 1.65
                                Case 3 : valore = 1.5
                            End Select
                        Case 6
                    End Select
            End Select
        Else
            ' Runs in modes 0 and 1 as well whenever CambioTipoCalcolo resets cmbTipo, writing
            ' lblU from these rows. AggiornaTrasmittanza then overwrites it with the value for the
            ' visible panel.
            Select Case cmbTipo.SelectedIndex
                Case 0
                    Select Case cmbStruttura.SelectedIndex
                        Case 0
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 0
                                Case 1 : valore = 0
                                Case 2 : valore = 3.55
                                Case 3 : valore = 3.19
                                Case 4 : valore = 2.92
                                Case 5 : valore = 2.7
                                Case 6 : valore = 2.52
                                Case 7 : valore = 2.37
                                Case 8 : valore = 2.24
                                Case 9 : valore = 2.13
                            End Select
                        Case 1
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2.31
                                Case 1 : valore = 1.84
                                Case 2 : valore = 1.54
                                Case 3 : valore = 1.33
                                Case 4 : valore = 1.18
                                Case 5 : valore = 1.06
                                Case 6 : valore = 0.97
                                Case 7 : valore = 0.89
                                Case 8 : valore = 0.82
                                Case 9 : valore = 0.77
                            End Select
                        Case 2
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 4.03
                                Case 1 : valore = 3.64
                                Case 2 : valore = 3.36
                                Case 3 : valore = 3.15
                                Case 4 : valore = 2.98
                                Case 5 : valore = 2.84
                                Case 6 : valore = 2.73
                                Case 7 : valore = 2.63
                                Case 8 : valore = 2.54
                                Case 9 : valore = 2.46
                            End Select
                        Case 3
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 0
                                Case 1 : valore = 0
                                Case 2 : valore = 1.2
                                Case 3 : valore = 1.15
                                Case 4 : valore = 1.11
                                Case 5 : valore = 1.11
                                Case 6 : valore = 1.11
                                Case 7 : valore = 1.11
                                Case 8 : valore = 1.11
                                Case 9 : valore = 1.11
                            End Select
                        Case 4
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 0.59
                                Case 1 : valore = 0.57
                                Case 2 : valore = 0.54
                                Case 3 : valore = 0.52
                                Case 4 : valore = 0.5
                                Case 5 : valore = 0.48
                                Case 6 : valore = 0.46
                                Case 7 : valore = 0.44
                                Case 8 : valore = 0.42
                                Case 9 : valore = 0.4
                            End Select
                    End Select
                Case 1 ' cassonetto
                ' Four entries per row, matching the four labels added for type 2 outside mode 2;
                ' e.g. structure 1 at 25 cm (index 2) gives 0.93.
                Case 2
                    Select Case cmbStruttura.SelectedIndex
                        Case 0
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.91
                                Case 1 : valore = 1.67
                                Case 2 : valore = 1.43
                                Case 3 : valore = 1.19
                            End Select
                        Case 1
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.38
                                Case 1 : valore = 1.11
                                Case 2 : valore = 0.93
                                Case 3 : valore = 0.8
                            End Select
                        Case 2
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2.96
                                Case 1 : valore = 2.79
                                Case 2 : valore = 2.62
                                Case 3 : valore = 2.46
                            End Select
                        Case 3
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.16
                                Case 1 : valore = 1.12
                                Case 2 : valore = 1.08
                                Case 3 : valore = 1.04
                            End Select
                        Case 4
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 0.56
                                Case 1 : valore = 0.54
                                Case 2 : valore = 0.52
                                Case 3 : valore = 0.5
                            End Select
                    End Select
                ' The first four structures have five entries to match the 15 to 35 cm labels;
                ' structures 4 and 5 return one value whatever the thickness.
                Case 3
                    Select Case cmbStruttura.SelectedIndex
                        Case 0
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2
                                Case 1 : valore = 1.76
                                Case 2 : valore = 1.53
                                Case 3 : valore = 1.3
                                Case 4 : valore = 1.06
                            End Select
                        Case 1
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 0.77
                                Case 1 : valore = 0.72
                                Case 2 : valore = 0.67
                                Case 3 : valore = 0.61
                                Case 4 : valore = 0.56
                            End Select
                        Case 2
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2.77
                                Case 1 : valore = 2.39
                                Case 2 : valore = 2.02
                                Case 3 : valore = 1.65
                                Case 4 : valore = 1.28
                            End Select
                        Case 3
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 0.87
                                Case 1 : valore = 0.81
                                Case 2 : valore = 0.75
                                Case 3 : valore = 0.68
                                Case 4 : valore = 0.62
                            End Select
                        Case 4
                            valore = 1.31
                        Case 5
                            valore = 0.72
                    End Select
                Case 4
                    Select Case cmbStruttura.SelectedIndex
                        Case 0
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.59
                                Case 1 : valore = 1.39
                                Case 2 : valore = 1.19
                                Case 3 : valore = 1
                            End Select
                        Case 1
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.68
                                Case 1 : valore = 1.47
                                Case 2 : valore = 1.25
                                Case 3 : valore = 1.03
                            End Select
                        Case 2
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 2.16
                                Case 1 : valore = 2.01
                                Case 2 : valore = 1.87
                                Case 3 : valore = 1.73
                            End Select
                        Case 3
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 0.68
                                Case 1 : valore = 0.63
                                Case 2 : valore = 0.58
                                Case 3 : valore = 0.53
                            End Select
                    End Select
                Case 5
                    Select Case cmbStruttura.SelectedIndex
                        Case 0
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.54
                                Case 1 : valore = 1.35
                                Case 2 : valore = 1.16
                                Case 3 : valore = 0.97
                            End Select
                        Case 1
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.76
                                Case 1 : valore = 1.53
                                Case 2 : valore = 1.3
                                Case 3 : valore = 1.06
                            End Select
                        Case 2
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.37
                                Case 1 : valore = 1.24
                                Case 2 : valore = 1.11
                                Case 3 : valore = 0.98
                            End Select
                        Case 3
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 1.35
                                Case 1 : valore = 1.31
                                Case 2 : valore = 1.27
                                Case 3 : valore = 1.23
                            End Select
                        Case 4
                            Select Case cmbSpessore.SelectedIndex
                                Case 0 : valore = 0.71
                                Case 1 : valore = 0.66
                                Case 2 : valore = 0.61
                                Case 3 : valore = 0.55
                            End Select
                    End Select
            End Select
        End If
        ' Implicit Single-to-String conversion with no fixed format, so 2.01 is shown in the
        ' culture's default form rather than with Calcola's three decimals. OK_Button_Click parses
        ' either form.
        lblU.Text = valore
    End Sub
    ''' <summary>
    ''' Four-level lookup for Panel2, keyed in order by zona, anno, structure and thickness index,
    ''' writing the constant to lblU. Only indices 0 and 1 of zona and anno have branches; any other
    ''' combination, including no selection, leaves valore at 0. Example: zona 0, anno 1, structure
    ''' 2, thickness index 1 ('25 cm' for that structure) gives 1.01.
    ''' </summary>
    Public Sub CalcolaPerStruttureCoibentate()
        On Error Resume Next
        Dim valore As Single
        Select Case cmbZona.SelectedIndex
            Case 0
                Select Case cmbAnno.SelectedIndex
                    Case 0
                        Select Case cmbStruttura_StruCoibentate.SelectedIndex
                            Case 0
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.2
                                    Case 1 : valore = 1.15
                                    Case 2 : valore = 1.1
                                    Case 3 : valore = 1.1
                                End Select
                            ' Three entries, one per label that
                            ' cmbStruttura_StruCoibentate_SelectedIndexChanged adds for this
                            ' structure.
                            Case 1
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.11
                                    Case 1 : valore = 0.99
                                    Case 2 : valore = 0.98
                                End Select
                            Case 2
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.85
                                    Case 1 : valore = 1.7
                                    Case 2 : valore = 1.5
                                    Case 3 : valore = 1.35
                                End Select
                            Case 3
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 2.2
                                    Case 1 : valore = 2.1
                                    Case 2 : valore = 1.8
                                    Case 3 : valore = 1.6
                                End Select
                            Case 4
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.7
                                    Case 1 : valore = 1.6
                                    Case 2 : valore = 1.4
                                    Case 3 : valore = 1.3
                                End Select
                            Case 5
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.45
                                    Case 1 : valore = 1.35
                                    Case 2 : valore = 1.25
                                    Case 3 : valore = 1.15
                                End Select
                            Case 6
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.75
                                    Case 1 : valore = 1.65
                                    Case 2 : valore = 1.5
                                    Case 3 : valore = 1.3
                                End Select
                            Case 7
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 2
                                    Case 1 : valore = 1.8
                                    Case 2 : valore = 1.65
                                    Case 3 : valore = 1.5
                                End Select
                        End Select
                    Case 1
                        Select Case cmbStruttura_StruCoibentate.SelectedIndex
                            Case 0
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 0.81
                                    Case 1 : valore = 0.79
                                    Case 2 : valore = 0.76
                                    Case 3 : valore = 0.76
                                End Select
                            Case 1
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 0.77
                                    Case 1 : valore = 0.71
                                    Case 2 : valore = 0.7
                                End Select
                            Case 2
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.06
                                    Case 1 : valore = 1.01
                                    Case 2 : valore = 0.93
                                    Case 3 : valore = 0.88
                                End Select
                            Case 3
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.17
                                    Case 1 : valore = 1.14
                                    Case 2 : valore = 1.05
                                    Case 3 : valore = 0.97
                                End Select
                            Case 4
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.01
                                    Case 1 : valore = 0.97
                                    Case 2 : valore = 0.9
                                    Case 3 : valore = 0.86
                                End Select
                            Case 5
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.06
                                    Case 1 : valore = 1
                                    Case 2 : valore = 0.95
                                    Case 3 : valore = 0.9
                                End Select
                            Case 6
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.22
                                    Case 1 : valore = 1.17
                                    Case 2 : valore = 1.1
                                    Case 3 : valore = 0.98
                                End Select
                            Case 7
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.33
                                    Case 1 : valore = 1.24
                                    Case 2 : valore = 1.17
                                    Case 3 : valore = 1.1
                                End Select
                        End Select
                End Select
            Case 1
                Select Case cmbAnno.SelectedIndex
                    Case 0
                        Select Case cmbStruttura_StruCoibentate.SelectedIndex
                            Case 0
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 0.81
                                    Case 1 : valore = 0.79
                                    Case 2 : valore = 0.76
                                    Case 3 : valore = 0.76
                                End Select
                            Case 1
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 0.77
                                    Case 1 : valore = 0.71
                                    Case 2 : valore = 0.7
                                End Select
                            Case 2
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.06
                                    Case 1 : valore = 1.01
                                    Case 2 : valore = 0.93
                                    Case 3 : valore = 0.88
                                End Select
                            Case 3
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.17
                                    Case 1 : valore = 1.14
                                    Case 2 : valore = 1.05
                                    Case 3 : valore = 0.97
                                End Select
                            Case 4
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.01
                                    Case 1 : valore = 0.97
                                    Case 2 : valore = 0.9
                                    Case 3 : valore = 0.86
                                End Select
                            Case 5
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.06
                                    Case 1 : valore = 1
                                    Case 2 : valore = 0.95
                                    Case 3 : valore = 0.9
                                End Select
                            Case 6
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.22
                                    Case 1 : valore = 1.17
                                    Case 2 : valore = 1.1
                                    Case 3 : valore = 0.98
                                End Select
                            Case 7
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1.33
                                    Case 1 : valore = 1.24
                                    Case 2 : valore = 1.17
                                    Case 3 : valore = 1.1
                                End Select
                        End Select
                    Case 1
                        Select Case cmbStruttura_StruCoibentate.SelectedIndex
                            Case 0
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 0.61
                                    Case 1 : valore = 0.6
                                    Case 2 : valore = 0.59
                                    Case 3 : valore = 0.59
                                End Select
                            Case 1
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 0.61
                                    Case 1 : valore = 0.6
                                    Case 2 : valore = 0.59
                                End Select
                            Case 2
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 0.75
                                    Case 1 : valore = 0.72
                                    Case 2 : valore = 0.68
                                    Case 3 : valore = 0.65
                                End Select
                            Case 3
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 0.8
                                    Case 1 : valore = 0.78
                                    Case 2 : valore = 0.74
                                    Case 3 : valore = 0.7
                                End Select
                            Case 4
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 0.72
                                    Case 1 : valore = 0.7
                                    Case 2 : valore = 0.66
                                    Case 3 : valore = 0.64
                                End Select
                            Case 5
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 0.84
                                    Case 1 : valore = 0.81
                                    Case 2 : valore = 0.77
                                    Case 3 : valore = 0.73
                                End Select
                            Case 6
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 0.93
                                    Case 1 : valore = 0.9
                                    Case 2 : valore = 0.86
                                    Case 3 : valore = 0.79
                                End Select
                            Case 7
                                Select Case cmbSpessore_StruCoibentate.SelectedIndex
                                    Case 0 : valore = 1
                                    Case 1 : valore = 0.95
                                    Case 2 : valore = 0.9
                                    Case 3 : valore = 0.86
                                End Select
                        End Select
                End Select
        End Select
        ' Same unformatted Single-to-String conversion as in CalcolaTrasmittanza_UNITS.
        lblU.Text = valore
    End Sub
#End Region

    ''' <summary>
    ''' Refills cmbTipo for the current mode. Each item's position is the type index read by the
    ''' cmbTipo, cmbStruttura and table Select Case branches, so both lists must keep their order.
    ''' Only mode 2 adds the seventh entry, which leads to Panel2. Clearing leaves the index at -1
    ''' until CambioTipoCalcolo sets it.
    ''' </summary>
    Private Sub RiempiComboTipo()
        On Error Resume Next
        cmbTipo.Items.Clear()
        If cmbTipoCalcolo.SelectedIndex = 2 Then
            cmbTipo.Items.Add("Chiusure verticali opache")
            cmbTipo.Items.Add("Cassonetti")
            cmbTipo.Items.Add("Chiusure verticali opache verso ambienti interni")
            cmbTipo.Items.Add("Coperture piane e a falde")
            cmbTipo.Items.Add("Solai sotto ambienti non climatizzati")
            cmbTipo.Items.Add("Solai a terra, su spazi aperti o su ambienti non climatizzati")
            cmbTipo.Items.Add("Strutture coibentate")
        Else
            cmbTipo.Items.Add("Pareti perimetrali verticali")
            cmbTipo.Items.Add("Cassonetti")
            cmbTipo.Items.Add("Pareti interne verticali")
            cmbTipo.Items.Add("Coperture piane e a falde")
            cmbTipo.Items.Add("Solai sotto ambienti interni")
            cmbTipo.Items.Add("Solai a terra, su spazi aperti o su ambienti non riscaldati")
        End If
    End Sub
    ''' <summary>
    ''' Shows one of the three stacked panels according to the mode, then resets cmbTipo. That reset
    ''' fires cmbTipo_SelectedIndexChanged, which runs a Panel1 or Panel2 lookup whichever panel
    ''' ends up visible.
    ''' </summary>
    Private Sub CambioTipoCalcolo()
        On Error Resume Next
        RiempiComboTipo()
        PanelUNITS.Visible = cmbTipoCalcolo.SelectedIndex = 2
        ' Worked through: index 0 shows only PanelR15, index 1 only PanelR15_2, index 2 only
        ' PanelUNITS. An index of -1 would also show PanelR15.
        PanelR15.Visible = (Not cmbTipoCalcolo.SelectedIndex = 2) And Not cmbTipoCalcolo.SelectedIndex = 1
        PanelR15_2.Visible = (Not cmbTipoCalcolo.SelectedIndex = 2) And cmbTipoCalcolo.SelectedIndex = 1
        ' The Clear inside RiempiComboTipo left the index at -1, so this assignment always raises
        ' cmbTipo_SelectedIndexChanged.
        cmbTipo.SelectedIndex = 0
    End Sub
    Private Sub AggiornaTrasmittanza()
        On Error Resume Next
        ' Routes on panel visibility, so CambioTipoCalcolo must run first. Mode 1 reads the
        ' stratigraphy selection; mode 0 ends in Calcola, which reads the PanelR15 controls.
        If PanelUNITS.Visible Then
            CalcolaTrasmittanza_UNITS()
        ElseIf PanelR15_2.Visible Then
            ' The handler is called directly because the ListBox selection has not changed, so no
            ' event would recompute the stratigraphy value.
            ListBox1_SelectedIndexChanged(ListBox1, System.EventArgs.Empty)
        Else
            Call Calcola()
        End If
    End Sub

#Region " Rif. R15 bis "
    ''' <summary>
    ''' Sets the allowed thickness range of numR15_Spessore for the chosen Prospetto and structure,
    ''' enables or disables cmbR15_Anno and cmbR15_Zona, resets the thickness to the range minimum
    ''' and recomputes. Disabling only greys the combos out: Calcola still reads their current
    ''' indices and passes them on.
    ''' </summary>
    Private Sub cmbR15_Struttura_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbR15_Struttura.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        ' Both start enabled on every call, and each branch turns them off where it needs to.
        cmbR15_Anno.Enabled = True
        cmbR15_Zona.Enabled = True
        Select Case cmbR15_Tipo.SelectedIndex
            ' Prospetto 2: GetU_Prospetto2 takes no zona or anno, so both combos end up disabled
            ' for every structure. The ranges differ per structure, e.g. 30 to 60 for the first
            ' and 25 to 50 for the fifth.
            Case 0
                Select Case cmbR15_Struttura.SelectedIndex
                    Case 0
                        numR15_Spessore.Minimum = 30
                        numR15_Spessore.Maximum = 60
                    Case 1
                        numR15_Spessore.Minimum = 15
                        numR15_Spessore.Maximum = 60
                    Case 2
                        numR15_Spessore.Minimum = 15
                        numR15_Spessore.Maximum = 60
                    Case 3
                        numR15_Spessore.Minimum = 15
                        numR15_Spessore.Maximum = 40
                    Case 4
                        numR15_Spessore.Minimum = 25
                        numR15_Spessore.Maximum = 50
                End Select
                cmbR15_Anno.Enabled = False
                cmbR15_Zona.Enabled = False
            ' Prospetto 3 keeps both combos enabled for either structure, with 25 to 40 or 25 to
            ' 35 as the range.
            Case 1
                Select Case cmbR15_Struttura.SelectedIndex
                    Case 0
                        numR15_Spessore.Minimum = 25
                        numR15_Spessore.Maximum = 40
                    Case 1
                        numR15_Spessore.Minimum = 25
                        numR15_Spessore.Maximum = 35
                End Select
            ' One range, 20 to 35, for all structures; only structures 2, 6, 7 and 8 keep the
            ' combos enabled.
            Case 2
                numR15_Spessore.Minimum = 20
                numR15_Spessore.Maximum = 35
                Select Case cmbR15_Struttura.SelectedIndex
                    Case 0, 1, 3, 4, 5
                        cmbR15_Anno.Enabled = False
                        cmbR15_Zona.Enabled = False
                End Select

            ' Same range. The first structure disables the combos and the second keeps them.
            Case 3
                numR15_Spessore.Minimum = 20
                numR15_Spessore.Maximum = 35
                If cmbR15_Struttura.SelectedIndex = 0 Then
                    cmbR15_Anno.Enabled = False
                    cmbR15_Zona.Enabled = False
                End If
            ' Same range. The first two structures disable the combos and the third keeps them.
            Case 4
                numR15_Spessore.Minimum = 20
                numR15_Spessore.Maximum = 35
                Select Case cmbR15_Struttura.SelectedIndex
                    Case 0, 1
                        cmbR15_Anno.Enabled = False
                        cmbR15_Zona.Enabled = False
                End Select
        End Select
        ' Each structure change restarts at the minimum, e.g. 30 for the first Prospetto 2
        ' structure. If that changes the value, numR15_Spessore_ValueChanged already recomputes,
        ' so Calcola can run twice with the same inputs.
        numR15_Spessore.Value = numR15_Spessore.Minimum
        Call Calcola()
    End Sub
    ''' <summary>
    ''' Replaces cmbR15_Struttura's list with the structures of the chosen Prospetto. Each item's
    ''' position must match the Case indices in both cmbR15_Struttura_SelectedIndexChanged and
    ''' Calcola. BeginUpdate and EndUpdate hold off redrawing while the list is rebuilt.
    ''' </summary>
    Private Sub cmbR15_Tipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbR15_Tipo.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        cmbR15_Struttura.BeginUpdate()
        cmbR15_Struttura.Items.Clear()
        Select Case cmbR15_Tipo.SelectedIndex
            Case 0
                cmbR15_Struttura.Items.Add("Muratura di pietrame intonacata")
                cmbR15_Struttura.Items.Add("Muratura di mattoni pieni intonacati sulle due facce")
                cmbR15_Struttura.Items.Add("Muratura di mattoni semipieni o tufo")
                cmbR15_Struttura.Items.Add("Pannello prefabbricato in calcestruzzo non isolato")
                cmbR15_Struttura.Items.Add("Parete a cassa vuota con mattoni forati c)")
            Case 1
                cmbR15_Struttura.Items.Add("Chiusure verticali opache coibentate")
                cmbR15_Struttura.Items.Add("Chiusure verticali opache coibentate sugli ambienti interni")
            Case 2
                cmbR15_Struttura.Items.Add("Soletta in laterocemento su ambienti non climatizzati non coibentati")
                cmbR15_Struttura.Items.Add("Solai prefabbricati in cls tipo predalles su ambienti non climatizzati non coibentati")
                cmbR15_Struttura.Items.Add("Solai sotto ambienti non climatizzati coibentati")
                cmbR15_Struttura.Items.Add("Soletta in laterocemento su cantina")
                cmbR15_Struttura.Items.Add("Soletta in laterocemento su vespaio o pilotis")
                cmbR15_Struttura.Items.Add("Basamento in calcestruzzo su terreno")
                cmbR15_Struttura.Items.Add("Basamenti su vespaio o cantina coibentati")
                cmbR15_Struttura.Items.Add("Basamenti su pilotis coibentati")
                cmbR15_Struttura.Items.Add("Basamenti su terreno coibentati")
            Case 3
                cmbR15_Struttura.Items.Add("Strutture non coibentate")
                cmbR15_Struttura.Items.Add("Strutture coibentate")
            Case 4
                cmbR15_Struttura.Items.Add("Tetto a falde in laterizio non coibentato")
                cmbR15_Struttura.Items.Add("Tetto in legno non coibentato")
                cmbR15_Struttura.Items.Add("Strutture coibentate")
        End Select
        cmbR15_Struttura.EndUpdate()
        ' Index 0 after Clear always fires cmbR15_Struttura_SelectedIndexChanged, which sets the
        ' thickness range first. The zona and anno resets that follow fire their handlers only
        ' when the index actually changes.
        cmbR15_Struttura.SelectedIndex = 0
        cmbR15_Zona.SelectedIndex = 0
        cmbR15_Anno.SelectedIndex = 0

        ' One more recomputation with the range, zona and anno all settled.
        Call Calcola()
    End Sub
    ''' <summary>
    ''' A zona change in PanelR15 recomputes with the current Prospetto, structure and thickness.
    ''' </summary>
    Private Sub cmbR15_Zona_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbR15_Zona.SelectedIndexChanged
        If pEsci Then Exit Sub
        Call Calcola()
    End Sub
    ''' <summary>
    ''' Same for an anno change.
    ''' </summary>
    Private Sub cmbR15_Anno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbR15_Anno.SelectedIndexChanged
        If pEsci Then Exit Sub
        Call Calcola()
    End Sub
    ''' <summary>
    ''' Mode 0 calculation. Reads thickness, zona and anno from the PanelR15 controls and picks the
    ''' CTIR15_bis lookup for the chosen Prospetto: cmbR15_Tipo 0 to 4 map to GetU_Prospetto2 to
    ''' GetU_Prospetto6. The result is shown with three decimals. Only the Prospetto 2 call ignores
    ''' zona and anno. A structure index without a branch leaves the local at 0, shown as 0.000.
    ''' </summary>
    Private Sub Calcola()
        On Error Resume Next
        ' Whole centimetres from the NumericUpDown, converted to Double for the lookup methods.
        Dim spessoreCm As Double = CDbl(numR15_Spessore.Value)
        ' A non-positive thickness returns without touching lblU, so the previous value stays on
        ' screen.
        If spessoreCm <= 0 Then Exit Sub

        ' This local hides the Trasmittanza property inside Calcola, so assigning it never reaches
        ' pU; only OK_Button_Click copies the label into pU.
        Dim Trasmittanza As Double

        ' With no selection in cmbR15_Anno neither case runs, and anno keeps the enum's default
        ' value.
        Dim anno As CTIR15_bis.E_ANNI
        Select Case cmbR15_Anno.SelectedIndex
            Case 0 : anno = CTIR15_bis.E_ANNI.ANNI_1976_1985
            Case 1 : anno = CTIR15_bis.E_ANNI.ANNI_1986_1991
        End Select

        ' Likewise, with no selection in cmbR15_Zona, zona keeps the enum's default value.
        Dim zona As CTIR15_bis.E_ZONA_CLIMATICA
        Select Case cmbR15_Zona.SelectedIndex
            Case 0 : zona = CTIR15_bis.E_ZONA_CLIMATICA.CD
            Case 1 : zona = CTIR15_bis.E_ZONA_CLIMATICA.EF
        End Select


        Select Case cmbR15_Tipo.SelectedIndex
            Case 0
                Select Case cmbR15_Struttura.SelectedIndex
                    Case 0
                        Trasmittanza = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_PIETRAME_INTONACATA, spessoreCm)
                    Case 1
                        Trasmittanza = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_PIENI_INTONACATI_SULLE_DUE_FACCE, spessoreCm)
                    Case 2
                        Trasmittanza = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_SEMIPIENI_O_TUFO, spessoreCm)
                    Case 3
                        Trasmittanza = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.PANNELLO_PREFABBRICATO_IN_CALCESTRUZZO_NON_ISOLATO, spessoreCm)
                    Case 4
                        Trasmittanza = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.PARETE_A_CASSA_VUOTA_CON_MATTONI_FORATI_C, spessoreCm)
                End Select
            Case 1
                Select Case cmbR15_Struttura.SelectedIndex
                    Case 0
                        Trasmittanza = CTIR15_bis.GetU_Prospetto3(CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE, zona, anno, spessoreCm)
                    Case 1
                        Trasmittanza = CTIR15_bis.GetU_Prospetto3(CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE, zona, anno, spessoreCm)
                End Select
            Case 2
                Select Case cmbR15_Struttura.SelectedIndex
                    Case 0
                        Trasmittanza = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO, zona, anno, spessoreCm)
                    Case 1
                        Trasmittanza = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.SOLAIO_PREFABBRCATO_CLS_TIPO_PREDALLES, zona, anno, spessoreCm)
                    Case 2
                        Trasmittanza = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.SOLAI_SOTTO_AMBIENTI_NON_CLIMATIZZATI_COIBENTATI, zona, anno, spessoreCm)
                    Case 3
                        Trasmittanza = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_CANTINA, zona, anno, spessoreCm)
                    Case 4
                        Trasmittanza = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_VESPAIO_O_PILOTIS, zona, anno, spessoreCm)
                    Case 5
                        Trasmittanza = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_IN_CLS_SU_TERRENO, zona, anno, spessoreCm)
                    Case 6
                        Trasmittanza = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_VESPAIO_O_CANTINA_COIBENTATI, zona, anno, spessoreCm)
                    Case 7
                        Trasmittanza = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_PILOTIS_COIBENTATO, zona, anno, spessoreCm)
                    Case 8
                        Trasmittanza = CTIR15_bis.GetU_Prospetto4(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_TERRENO_COIBENTATO, zona, anno, spessoreCm)
                End Select
            Case 3
                Select Case cmbR15_Struttura.SelectedIndex
                    Case 0
                        Trasmittanza = CTIR15_bis.GetU_Prospetto5(CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_NON_COIBENTATE, zona, anno, spessoreCm)
                    Case 1
                        Trasmittanza = CTIR15_bis.GetU_Prospetto5(CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_COIBENTATE, zona, anno, spessoreCm)
                End Select
            Case 4
                Select Case cmbR15_Struttura.SelectedIndex
                    Case 0
                        Trasmittanza = CTIR15_bis.GetU_Prospetto6(CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_FALDA_IN_LATERIZIO, zona, anno, spessoreCm)
                    Case 1
                        Trasmittanza = CTIR15_bis.GetU_Prospetto6(CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_IN_LEGNO, zona, anno, spessoreCm)
                    Case 2
                        Trasmittanza = CTIR15_bis.GetU_Prospetto6(CTIR15_bis.E_TIPO_PROSPETTO6.STRUTTURE_COIBENTATE, zona, anno, spessoreCm)
                End Select
        End Select
        ' Three fixed decimals, e.g. 0.85 becomes 0.850 with the current culture's decimal
        ' separator; OK_Button_Click reads it back with CDbl.
        lblU.Text = Trasmittanza.ToString("0.000")
    End Sub
    ''' <summary>
    ''' Every thickness change recomputes, including the reset to the minimum made by
    ''' cmbR15_Struttura_SelectedIndexChanged.
    ''' </summary>
    Private Sub numR15_Spessore_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numR15_Spessore.ValueChanged
        If pEsci Then Exit Sub
        Call Calcola()
    End Sub
#End Region

    ''' <summary>
    ''' Fills the fixed combos once, from the constructor. Item positions are the indices the
    ''' handlers switch on: cmbTipoCalcolo 0, 1 and 2 select the R15, stratigraphy and table modes.
    ''' The zona and anno combos of both panels get two entries each, the only indices their lookups
    ''' handle. No SelectedIndex is set here, so no handler fires yet.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next
        cmbTipoCalcolo.Items.Clear()
        cmbTipoCalcolo.Items.Add("UNITR 11552:2014")
        cmbTipoCalcolo.Items.Add("UNITR 11552:2014. Strutture con stratigrafia")
        cmbTipoCalcolo.Items.Add("Appendice A UNI/TS 11300-1")

        ' Eight entries, matching the structure branches 0 to 7 in CalcolaPerStruttureCoibentate
        ' and the label lists in cmbStruttura_StruCoibentate_SelectedIndexChanged.
        cmbStruttura_StruCoibentate.Items.Clear()
        cmbStruttura_StruCoibentate.Items.Add("Chiusure verticali opache")
        cmbStruttura_StruCoibentate.Items.Add("Chiusure verticali opache vs ambienti interni")
        cmbStruttura_StruCoibentate.Items.Add("Coperture piane")
        cmbStruttura_StruCoibentate.Items.Add("Coperture a falde")
        cmbStruttura_StruCoibentate.Items.Add("Solai sotto ambienti non climatizzati")
        cmbStruttura_StruCoibentate.Items.Add("Basamenti su vespaio e cantina")
        cmbStruttura_StruCoibentate.Items.Add("Basamenti su pilotis")
        cmbStruttura_StruCoibentate.Items.Add("Basamenti su terreno")

        cmbZona.Items.Clear()
        cmbZona.Items.Add("C o D")
        cmbZona.Items.Add("E o F")

        cmbAnno.Items.Clear()
        cmbAnno.Items.Add("1976-1985")
        cmbAnno.Items.Add("1986-1991")

        cmbR15_Anno.Items.Clear()
        cmbR15_Anno.Items.Add("1976-1985")
        cmbR15_Anno.Items.Add("1986-1991")

        cmbR15_Zona.Items.Clear()
        cmbR15_Zona.Items.Add("C-D")
        cmbR15_Zona.Items.Add("E-F")

        ' Temporary list: cmbR15_Tipo_SelectedIndexChanged, fired at the end of the constructor,
        ' replaces it with the structures of the selected Prospetto.
        cmbR15_Struttura.Items.Clear()
        cmbR15_Struttura.Items.Add("Chiusure verticali opache")
        cmbR15_Struttura.Items.Add("Chiusure verticali opache coibentate")
        cmbR15_Struttura.Items.Add("Solai")
        cmbR15_Struttura.Items.Add("Coperture piane")
        cmbR15_Struttura.Items.Add("Coperture a falde")

        ' Positions 0 to 4 map to Prospetto 2 to 6 in Calcola and in
        ' cmbR15_Struttura_SelectedIndexChanged.
        cmbR15_Tipo.Items.Clear()
        cmbR15_Tipo.Items.Add("Chiusure verticali opache (Prospetto 2)")
        cmbR15_Tipo.Items.Add("Chiusure verticali opache coibentate (Prospetto 3)")
        cmbR15_Tipo.Items.Add("Solai (Prospetto 4)")
        cmbR15_Tipo.Items.Add("Coperture piane (Prospetto 5)")
        cmbR15_Tipo.Items.Add("Coperture a falde (Prospetto 6)")
    End Sub
    ''' <summary>
    ''' First step of the stratigraphy cascade. It casts the selected item to ListViewItem, reads
    ''' its Tag as the category, and has clCTI_r15 fill cmbR15_2_2 with that category's structure
    ''' types. If the cast fails, On Error Resume Next skips that line and the remaining lines run
    ''' with c unassigned.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbR15_2_1.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim c As Archivi.Elementi.clCTI_r15.E_CATEGORIA
        c = CType(CType(Me.cmbR15_2_1.SelectedItem, System.Windows.Forms.ListViewItem).Tag, Archivi.Elementi.clCTI_r15.E_CATEGORIA)
        Archivi.Elementi.clCTI_r15.RiempiComboTipiInBaseACategoria(cmbR15_2_2, c)
        ' Selecting the first type fires ComboBox2_SelectedIndexChanged. On an empty list the
        ' assignment raises an error that is skipped, leaving ListBox1 and lblU unchanged.
        cmbR15_2_2.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Second step. It reads the structure code from the selected item's Tag, asks SpessoriAmmessi
    ''' for that code's entries and lists them in ListBox1. Each ';' in an entry is shown as '-',
    ''' and ListBox1_SelectedIndexChanged turns every '-' back into ';' before the lookup.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbR15_2_2.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim t As Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA = CType(CType(cmbR15_2_2.SelectedItem, System.Windows.Forms.ListViewItem).Tag, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA)
        ' Cleared before the refill so entries of the previously chosen code do not remain.
        ListBox1.Items.Clear()

        Dim lista As System.Collections.Generic.List(Of String)
        lista = New System.Collections.Generic.List(Of String)
        Archivi.Elementi.clCTI_r15.SpessoriAmmessi(t, lista)
        For i As Integer = 0 To lista.Count - 1
            ListBox1.Items.Add(lista(i).Replace(";", "-"))
        Next
        ' Selecting the first entry fires ListBox1_SelectedIndexChanged, which computes lblU; an
        ' empty list makes this assignment fail and be skipped.
        ListBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Thickness bounds parsed from a ListBox entry that contains '/'. Only
    ''' ListBox1_SelectedIndexChanged sets them; they feed txtSR15_2 and the Label13 hint.
    ''' </summary>
    Private pMin As Double
    Private pMax As Double

    ''' <summary>
    ''' Final step. For an entry containing '/' it extracts the thickness bounds and enables
    ''' txtSR15_2; otherwise it disables that box and hides the hint. It then rebuilds the code
    ''' prefix from the selected enum and calls GetValoriStruttura. On success lblU shows the value
    ''' with three decimals; on failure lblU keeps its previous text.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim valore As String = Me.ListBox1.SelectedItem.ToString
        Dim Spessore As Double
        Dim cTrasmittanza As Double, cRicordo As Double
        Dim CodiceTotale As String
        If valore.Contains("/") Then
            Dim v() As String
            ' Example: for an entry '20-25/30-35' the part before '/' is '20-25' and the part
            ' after is '30-35'. pMin takes the last '-' piece of the first part (25) and pMax the
            ' first piece of the second part (30). Val reads leading digits and returns 0 for a
            ' non-numeric piece.
            Dim a As String = valore.Split("/")(0)
            Dim b As String = valore.Split("/")(1)
            v = a.Split("-")
            pMin = Val(v(v.Length - 1))
            v = b.Split("-")
            pMax = Val(v(0))
            Me.txtSR15_2.Enabled = True
            ' The text box starts at the lower bound. With the example above the label reads
            ' 'Valori ammessi: 25.0 - 30.0 cm', using the culture's decimal separator.
            Me.txtSR15_2.Text = pMin
            Me.Label13.Text = "Valori ammessi: " & pMin.ToString("0.0") & " - " & pMax.ToString("0.0") & " cm"
            Me.Label13.Visible = True
        Else
            Me.txtSR15_2.Enabled = False
            Me.Label13.Visible = False
        End If

        Dim Prefisso As String
        Prefisso = ""
        ' The code is read again from cmbR15_2_2, so the prefix always follows the selected type
        ' rather than the text of the ListBox entry.
        Dim Tipo As Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA = CType(CType(Me.cmbR15_2_2.SelectedItem, System.Windows.Forms.ListViewItem).Tag, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA)
        Select Case Tipo
            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MLP01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MLP02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MLP03
                ' The two-digit number is the offset from the group's 01 member plus one, e.g.
                ' MLP03 gives 3 and so 'MLP03'. This holds only while the members of each group
                ' have consecutive enum values in order.
                Prefisso = "MLP" & CInt(Tipo - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MLP01 + 1).ToString("00")
            ' Range form: every code whose value lies between MPI01 and MPI05 falls here, so those
            ' members must stay contiguous in the enum.
            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI01 To Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI05
                Prefisso = "MPI" & CInt(Tipo - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI01 + 1).ToString("00")
            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO05
                Prefisso = "MCO" & CInt(Tipo - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO01 + 1).ToString("00")
            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV05, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV06
                Prefisso = "MCV" & CInt(Tipo - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV01 + 1).ToString("00")
            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF04
                Prefisso = "MPF" & CInt(Tipo - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF01 + 1).ToString("00")
            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP05
                Prefisso = "COP" & CInt(Tipo - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP01 + 1).ToString("00")
            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN05
                Prefisso = "CIN" & CInt(Tipo - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN01 + 1).ToString("00")
            ' Any code not matched above is treated as SOL and numbered from SOL01 by the same
            ' offset rule.
            Case Else
                Prefisso = "SOL" & CInt(Tipo - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.SOL01 + 1).ToString("00")
        End Select
        ' Turns every displayed '-' back into ';' and passes the whole entry as the key for
        ' GetValoriStruttura.
        CodiceTotale = Me.ListBox1.SelectedItem.ToString.Replace("-", ";")
        ' A False return exits before lblU changes, so the previous result stays visible.
        If Not Archivi.Elementi.clCTI_r15.GetValoriStruttura(Prefisso, CodiceTotale, cTrasmittanza, cRicordo, Spessore, Nothing) Then Exit Sub
        Me.lblU.Text = cTrasmittanza.ToString("0.000")
    End Sub

End Class
