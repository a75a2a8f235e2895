' A dialog that sets the air change rate n, either typed by the user or computed from each window
' type's daily opening hours, openable area percentage and openable height. When the form is
' shown, Mostra fills the grid from the database window list and, if Windows was assigned,
' restores the chosen mode and the previous n. On OK, Calcola works out n first and Registra then
' saves the grid rows to Windows and to the database. If no height was entered in computed mode,
' the dialog stays open and nothing is saved. Grid cell tags carry data between methods: column 1
' holds the window id and column 3 holds the total window area.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.TabellaManutenzione
Imports TERMOLOG.Archivi.Apparato.clApparato
Imports TERMOLOG.Strumenti
Public Class frmDiagnosi_n

    ''' <summary>
    ''' Last n computed by Calcola, read through nAir after the dialog closes with OK.
    ''' </summary>
    Private pnAir As Double
    ''' <summary>
    ''' Set by Calcola when the openable heights add up to almost zero, so OK_Button_Click keeps the
    ''' dialog open without saving.
    ''' </summary>
    Private pbAltezzeMancanti As Boolean
    ''' <summary>
    ''' Optional; when set, Mostra reads the mode and n from it, Registra rebuilds its list from the
    ''' grid, and Calcola stores the mode and n back into it.
    ''' </summary>
    Property Windows As clWindows
    '''Ricambio d'aria (n)
    ReadOnly Property nAir As Double
        Get
            Return pnAir
        End Get
    End Property

    ''' <summary>
    ''' Has no backing field; the value lives in the chkRepeat checkbox.
    ''' </summary>
    Property Replica() As Boolean
        Get
            Return Me.chkRepeat.Checked
        End Get
        Set(value As Boolean)
            Me.chkRepeat.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Mostra makes the checkbox visible whenever Windows is set, whatever this property was given.
    ''' </summary>
    Property PermettiReplica() As Boolean
        Get
            Return Me.chkRepeat.Visible
        End Get
        Set(value As Boolean)
            Me.chkRepeat.Visible = value
        End Set
    End Property
#Region "EVENTI FORM"
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        Call initForm()
    End Sub

    ''' <summary>
    ''' Runs on Shown rather than in New, so Windows and other properties set between construction
    ''' and display are already in place.
    ''' </summary>
    Private Sub frmDiagnosi_n_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Mostra()
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character codes 46 and 44 are '.' and ','; either one is replaced with the program's
        ' decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then 'Se preso il decimale
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then e.KeyChar = CChar(Programma.Sep_Dec)
        End If
    End Sub

    ''' <summary>
    ''' Inside a grid edit cell, a wrong separator is swallowed and the right one is appended at the
    ''' end of the text, with the caret moved there. For example, typing ',' into "1" when the
    ''' separator is '.' gives "1.". The separator is appended even if the caret was elsewhere.
    ''' </summary>
    Private Sub gridFinestre_CurrentCellKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles gridFinestre.CurrentCellKeyPress
        On Error Resume Next
        Dim celEdit As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer

        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then

                e.Handled = True
                celEdit = gridFinestre.CurrentCell.Renderer
                celEdit.ControlText = celEdit.ControlText & Programma.Sep_Dec
                celEdit.TextBox.SelectionStart = celEdit.TextBox.TextLength
                celEdit.TextBox.SelectionLength = 1

            End If
        End If

    End Sub


    Private Sub cmbTipo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next
        ' Index 0 is the typed-value mode and enables txtn; index 1 is the computed mode and
        ' enables the window panel. Calcola uses the same index rule.
        lblTitolo.Enabled = (cmbTipo.SelectedIndex = 0)
        txtn.Enabled = (cmbTipo.SelectedIndex = 0)
        Label1.Enabled = (cmbTipo.SelectedIndex = 1)
        Label2.Enabled = (cmbTipo.SelectedIndex = 1)
        Label3.Enabled = (cmbTipo.SelectedIndex = 1)
        PanelSerramenti.Enabled = (cmbTipo.SelectedIndex = 1)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelSerramenti.Paint
        ' The -1 keeps the right and bottom edges of the silver border inside the panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelSerramenti.Width - 1, PanelSerramenti.Height - 1)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Reset before each attempt, so an earlier failed attempt does not block this one.
        pbAltezzeMancanti = False
        Me.pnAir = Me.Calcola
        If pbAltezzeMancanti Then Exit Sub
        ' Registra runs after Calcola so that the range corrections Calcola writes into the grid
        ' are the values that get saved.
        Me.Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "FUNZIONI DI UTILITA'"
    Private Sub initForm()
        On Error Resume Next

        Griglia.initGriglia(Me.gridFinestre, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        With cmbTipo

            ' Item order matters: index 0 means a typed value and index 1 means a computed value
            ' throughout the form.
            .Items.AddRange(New String() {My.Resources.Valore_utente, My.Resources.Calcolo_in_base_all_apertura_d})
            .SelectedIndex = 0

        End With


        With Me.gridFinestre

            .ColCount = 4
            .RowCount = 1

            .Item(0, 1).Text = My.Resources.Serramento.ToUpper
            .Item(0, 2).Text = My.Resources.h_apertura_h.ToUpper
            .Item(0, 3).Text = My.Resources.apertura.ToUpper
            .Item(0, 4).Text = My.Resources.H_apertura_m.ToUpper

            .ColWidths(0) = 20
            .ColWidths(1) = 110
            .ColWidths(2) = 110
            .ColWidths(3) = 110
            .ColWidths(4) = 110

            ' Column 1 takes the width left over, minus a 5 px margin. For example, a 600 px grid
            ' gives 600-20-110-110-110-5 = 245.
            .ColWidths(1) = Me.gridFinestre.GridBounds.Width - .ColWidths(0) - .ColWidths(2) - .ColWidths(3) - .ColWidths(4) - 5

            .ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            .ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            .ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            .ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

            .Item(0, 1).CellTipText = My.Resources.Nome_del_serramento
            .Item(0, 2).CellTipText = My.Resources.Ore_di_apertura_giornaliere
            .Item(0, 3).CellTipText = My.Resources._dell_area_del_serramento_per_
            .Item(0, 4).CellTipText = My.Resources.Altezza_dell_area_apribile

            ' Column 1 shows the window name as read-only text; columns 2 to 4 are editable Double
            ' values.
            .ColStyles(1).CellType = "Static"
            .ColStyles(2).CellType = "TextBox"
            .ColStyles(3).CellType = "TextBox"
            .ColStyles(4).CellType = "TextBox"

            .ColStyles(2).CellValueType = GetType(Double)
            .ColStyles(3).CellValueType = GetType(Double)
            .ColStyles(4).CellValueType = GetType(Double)

            .ColStyles(2).Format = "0.00"
            .ColStyles(3).Format = "0"
            .ColStyles(4).Format = "0.00"

            ' A new row starts at 0 hours, 100 % and 0 m height.
            .ColStyles(2).CellValue = 0
            .ColStyles(3).CellValue = 100
            .ColStyles(4).CellValue = 0

            .EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right

            .HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
            .Visible = True

        End With

    End Sub

    ''' <summary>
    ''' Writes the grid to two places: the Windows collection, which is cleared and rebuilt one
    ''' entry per row, and the database through AggiornaUSO.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next
        Dim wListaEliminaInfromazione As List(Of Integer)
        Dim wListaAltezze, wListapArea, wListaVolume As List(Of Double)
        Dim ir, nr As Integer
        Dim w As clWindow

        If Me.Windows IsNot Nothing Then

            Me.Windows.Clear()
            nr = Me.gridFinestre.RowCount
            For ir = 1 To nr
                w = New clWindow
                w.ID = Me.gridFinestre.Item(ir, 1).Tag
                w.OreApertura = Me.gridFinestre.Item(ir, 2).CellValue
                w.PercArea = Me.gridFinestre.Item(ir, 3).CellValue
                w.Hapribile = Me.gridFinestre.Item(ir, 4).CellValue

                Me.Windows.Add(w)

            Next

        End If

        wListaEliminaInfromazione = New List(Of Integer)
        wListaAltezze = New List(Of Double)
        wListapArea = New List(Of Double)
        wListaVolume = New List(Of Double)

        nr = Me.gridFinestre.RowCount
        For ir = 1 To nr

            ' The four lists are parallel, so index i in each refers to the same grid row; heights
            ' come from column 4, percentages from column 3 and hours from column 2.
            wListaEliminaInfromazione.Add(Me.gridFinestre.Item(ir, 1).Tag)
            wListaAltezze.Add(Me.gridFinestre.Item(ir, 4).CellValue)
            wListapArea.Add(Me.gridFinestre.Item(ir, 3).CellValue)
            wListaVolume.Add(Me.gridFinestre.Item(ir, 2).CellValue)

        Next

        Call clCollezioneFinestre.AggiornaUSO(ClGlobal.File_DB, wListaEliminaInfromazione, wListaAltezze, wListapArea, wListaVolume)
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        Dim w As Dictionary(Of Integer, Double)
        Dim w2 As Dictionary(Of Integer, Double)
        Dim w3 As Dictionary(Of Integer, Double)
        Dim tina, ir As Integer
        Dim f As Dictionary(Of Integer, Finestra)
        Dim WLavoro As Dictionary(Of String, Integer)
        Dim sp As Double

        w = New Dictionary(Of Integer, Double)
        w2 = New Dictionary(Of Integer, Double)
        w3 = New Dictionary(Of Integer, Double)

        If Windows IsNot Nothing Then

            With Windows


                For tina = 0 To .Count - 1

                    w.Add(.Item(tina).ID, .Item(tina).OreApertura)
                    w2.Add(.Item(tina).ID, .Item(tina).PercArea)
                    w3.Add(.Item(tina).ID, .Item(tina).Hapribile)


                Next

                ' Semplice selects the typed-value mode (index 0).
                cmbTipo.SelectedIndex = IIf(Windows.Semplice, 0, 1)
                txtn.Value = Windows.nAir
                Me.chkRepeat.Visible = True

            End With

        End If

        WLavoro = New Dictionary(Of String, Integer)

        f = clCollezioneFinestre.ElencoElementi(ClGlobal.File_DB, True)

        ' Resetting to zero rows first means showing the form again rebuilds the grid instead of
        ' adding duplicate rows.
        Me.gridFinestre.RowCount = 0
        For Each ke In f
            Me.gridFinestre.RowCount += 1
            ir = Me.gridFinestre.RowCount
            Me.gridFinestre.Item(ir, 1).Tag = ke.Value.Id
            Me.gridFinestre.Item(ir, 1).Text = ke.Value.Nome
            Me.gridFinestre.Item(ir, 2).CellValue = ke.Value.Uso_OreGiornoApertura
            Me.gridFinestre.Item(ir, 3).CellValue = ke.Value.Uso_PercentualeAreaCalcolo
            Me.gridFinestre.Item(ir, 4).CellValue = ke.Value.Uso_AltezzaAreaApribile

            ' The geometry height is divided by 100 to give metres, and a stored openable height
            ' above it is capped. For example, a height of 150 gives 1.50 m, so a stored 2.00 is
            ' shown as 1.50.
            sp = ke.Value.primoGeometria.Altezza / 100 'm
            If ke.Value.Uso_AltezzaAreaApribile > sp Then Me.gridFinestre.Item(ir, 4).CellValue = sp

            ' Calcola reads this total area (Ag + Af) to turn the percentage into an open area.
            Me.gridFinestre.Item(ir, 3).Tag = ke.Value.primoGeometria.Ag + ke.Value.primoGeometria.Af 'Area totale finestra
            Me.gridFinestre.Item(ir, 4).CellTipText = String.Format("Valore massimo={0} m", sp.ToString("N2"))
        Next

        ' The leftover width for column 1 is recomputed once rows exist, this time with a 1 px
        ' margin.
        Me.gridFinestre.ColWidths(1) = Me.gridFinestre.GridBounds.Width - Me.gridFinestre.ColWidths(0) - Me.gridFinestre.ColWidths(2) - Me.gridFinestre.ColWidths(3) - Me.gridFinestre.ColWidths(4) - 1
        Me.gridFinestre.Refresh()
    End Sub

    Private Function Calcola() As Double
        On Error Resume Next
        Dim RicambioAria As Double
        Dim Ug, Ag, Af, Hp, Vvento, pt, Ti, aldo As Double
        ' Each dictionary is keyed by window id: dictAp holds the openable height, dictVv the
        ' daily hours and dictAu the open area in m².
        Dim dictAp, dictAu, dictVv As New Dictionary(Of Integer, Double)
        Dim i As Integer

        Dim connection As System.Data.SqlServerCe.SqlCeConnection, listDispersioni As List(Of Integer)
        Dim ir, id, izona, ilocale As Integer
        Dim nr As Integer
        Dim Vu As Double

        Me.Cursor = Cursors.WaitCursor

        If Me.cmbTipo.SelectedIndex <> 0 Then

            nr = Me.gridFinestre.RowCount

            For ir = 1 To nr
                id = Me.gridFinestre.Item(ir, 1).Tag

                ' Values out of range are corrected and written back to the grid: hours outside
                ' 0–24 become 0, a percentage outside 0–100 becomes 100, and a height outside 0–20
                ' becomes 1.
                If Me.gridFinestre.Item(ir, 2).CellValue < 0 Or Me.gridFinestre.Item(ir, 2).CellValue > 24 Then
                    Me.gridFinestre.Item(ir, 2).CellValue = 0
                End If

                If Me.gridFinestre.Item(ir, 3).CellValue < 0 Or Me.gridFinestre.Item(ir, 3).CellValue > 100 Then
                    Me.gridFinestre.Item(ir, 3).CellValue = 100
                End If

                If Me.gridFinestre.Item(ir, 4).CellValue < 0 Or Me.gridFinestre.Item(ir, 4).CellValue > 20 Then
                    Me.gridFinestre.Item(ir, 4).CellValue = 1
                End If


                ' If several rows share a window id, the first row's values are used.
                If Not dictAp.ContainsKey(id) Then

                    dictAp.Add(id, Me.gridFinestre.Item(ir, 4).CellValue)
                    dictVv.Add(id, Me.gridFinestre.Item(ir, 2).CellValue)
                    ' Open area is the total area times the percentage over 100. For example, 2.0
                    ' m² at 50 gives 1.0 m².
                    dictAu.Add(id, (CDbl(Me.gridFinestre.Item(ir, 3).Tag) * Me.gridFinestre.Item(ir, 3).CellValue) / 100D)
                End If

                ' Here this is only the sum of the heights, used to check that at least one height
                ' was entered.
                RicambioAria = RicambioAria + Me.gridFinestre.Item(ir, 4).CellValue

            Next

            If Math.Abs(RicambioAria) < 0.01 Then
                MsgBox(My.Resources.Attenzione_non_hai_indicato_l_, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.Cursor = Cursors.Arrow
                pbAltezzeMancanti = True
                Return 0
            End If

            ' The seasonal mean outdoor temperature and the wind speed come from the current
            ' municipality data.
            aldo = ClGlobal.prog.istanzaComune.Temperatura_MediaStagionale_RISC_1994
            Vvento = ClGlobal.prog.istanzaComune.Velvento_1994

            connection = ClGlobal.ApriConnessioneDB(False)
            nr = ClGlobal.prog.IstanzaProprieta.gb_numZone

            ' Goes through every zone and every room in it, and looks up each window dispersion of
            ' the room in the dictionaries by window id.
            For i = 1 To nr

                Vu = ClGlobal.prog.IstanzaProprieta.gb_Zone(i).VNetto
                Ti = ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Tint_Risc 'Temperatura interna invernale
                izona = ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id

                For ilocale = 1 To ClGlobal.prog.IstanzaProprieta.gb_Zone(i).numLoc

                    id = ClGlobal.prog.IstanzaProprieta.gb_Zone(i).idLocale(ilocale)

                    listDispersioni = clCollezioneDispersioni_11300.RetrieveFromDB_DispersioniDiLocaleSoloFinestre(izona, id, connection)

                    For ir = 0 To listDispersioni.Count - 1
                        ' Hp is the fraction of the day the window is open; a window with 0 hours
                        ' adds nothing and is skipped.
                        Hp = dictVv.Item(listDispersioni.Item(ir)) / 24
                        If Hp = 0 Then Continue For

                        Ag = dictAp.Item(listDispersioni.Item(ir))

                        ' Ag holds the openable height here. For example, wind 2, height 1, Ti 20
                        ' and outdoor 5 give 0.01 + 0.004 + 0.0035·1·15 = 0.0665.
                        Ug = 0.01 + 0.001 * Vvento ^ 2 + (0.0035 * Ag) * (Ti - aldo)

                        Af = dictAu.Item(listDispersioni.Item(ir))
                        ' Each window adds Hp·1800·A·√Ug divided by its zone's net volume, and the
                        ' results are summed across all zones. For example, 12 h (0.5), 1 m² and
                        ' Ug 0.0665 with Vu 500 give 0.5·1800·0.258/500 ≈ 0.46.
                        pt = pt + Hp * (1800 * Af * Ug ^ 0.5) / Vu


                    Next
                Next
            Next

            clHelperDBSqlCE.ChiudiDB(connection)

        Else
            ' In typed-value mode, n is taken from txtn unchanged.
            pt = CDbl(txtn.Value)
        End If
        Me.pnAir = pt

        ' The result is written back to txtn so the user sees the computed n.
        Me.txtn.Value = pt

        Me.Cursor = Cursors.Arrow

        If Me.Windows IsNot Nothing Then
            ' Semplice is true only for the typed-value mode (index 0).
            Me.Windows.Semplice = Me.cmbTipo.SelectedIndex = 0
            Me.Windows.nAir = pt
        End If

        Return pt

    End Function

#End Region

End Class
