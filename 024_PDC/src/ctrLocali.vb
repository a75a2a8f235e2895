' Edits the project's rooms in a grid and the weekly schedules of one selected room, moving data
' between frmMAIN.ilProgetto.locali and the controls. New_Load fills the grid from the room list
' and shows up to eight tab buttons named after the first eight rooms. It then loads the selected
' room's four schedules into the CtrProgrammazione editors through MostraProfili. Registra writes
' the grid rows back into the rooms by position and then saves the editors through
' RegistraProfili; the forward and back buttons run Registra before raising Avanti or Indietro.
' idSel links the tabs, the editors and the room whose schedules are saved, so schedules must be
' saved before it changes.
Option Explicit On

Imports Syncfusion.Windows.Forms.Grid

Public Class ctrLocali

    ''' <summary>
    ''' Raised by the forward button or GoForward, after Registra has written the grid and schedules
    ''' back into the project.
    ''' </summary>
    Event Avanti(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised by the back button or GoBack, also after Registra has run.
    ''' </summary>
    Event Indietro(sender As Object, e As EventArgs)


    ''' <summary>
    ''' Grid column indices; row 0 holds headers and row n holds the room at index n-1. The literal
    ''' column numbers used in initForm, New_Load and Registra follow this same order, e.g. 4 is V
    ''' and 2 is S.
    ''' </summary>
    Enum ECOL
        numero = 0
        nome = 1
        S = 2
        H = 3
        V = 4
        TH = 5
        THSB = 6
        TC = 7
        PERSONE = 8
        VENT = 9
        PORTATA = 10
    End Enum

    ''' <summary>
    ''' Zero-based index into locali of the room whose schedules the editors show; -1 until New_Load
    ''' clamps it to 0.
    ''' </summary>
    Private idSel As Integer = -1
    ''' <summary>
    ''' Choice list of the ventilation combo; its texts must match the strings New_Load writes and
    ''' the "Meccanica" comparisons in Registra and the drop-down handler.
    ''' </summary>
    Private plistaVent As New Specialized.StringCollection
    ''' <summary>
    ''' Current culture's decimal separator, taken from how 1.5 is formatted: "1,5" gives "," and
    ''' "1.5" gives ".".
    ''' </summary>
    Private sepDec As String = CStr(1.5).Substring(1, 1)
    ''' <summary>
    ''' Set to True by a key press in a grid cell while pEsci is False; nothing in this class resets
    ''' it.
    ''' </summary>
    Public Modificato As Boolean
    ''' <summary>
    ''' BLOCCO VISUALIZZAZIONE DOPO APPLICA A TUTTI
    ''' </summary>
    Public pEsci As Boolean

    ''' <summary>
    ''' The designer controls must exist before initForm configures them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        initForm()
    End Sub

    ''' <summary>
    ''' Configures the grid once: column widths, header texts, per-column styles, the ventilation
    ''' combo and tooltips, then the outer borders and initial tab colours. Under On Error Resume
    ''' Next a failing statement is skipped and setup continues with the next one.
    ''' </summary>
    Private Sub initForm()


        On Error Resume Next

        plistaVent.AddRange(New String() {"Naturale", "Meccanica"})

        TERMOLOG.Strumenti.Griglia.initGrigliaMetro(foglio)

        Me.foglio.Properties.DisplayVertLines = True
        Me.foglio.MarkColHeader = False
        Me.foglio.MarkRowHeader = False
        Me.foglio.Model.Options.NumberedColHeaders = False
        Me.foglio.Model.Options.NumberedRowHeaders = False
        Me.foglio.DefaultRowHeight = 30

        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.numero, 30))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.nome, 250))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.S, 80))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.H, 80))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.V, 80))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.TH, 80))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.THSB, 80))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.TC, 80))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.PERSONE, 150))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.VENT, 110))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.PORTATA, 130))

        foglio.ListBoxSelectionMode = Windows.Forms.SelectionMode.None

        foglio.RowHeightEntries.Add(New GridRowHeight(0, 36))

        foglio.Properties.GridLineColor = Color.FromArgb(230, 230, 230)
        foglio.Properties.RowHeaders = False

        foglio.Properties.BackgroundColor = Color.White

        Me.foglio.AllowDrop = True

        foglio.Font = TERMOLOG.Strumenti.Programma.fontNuovo

        Me.foglio.ActivateCurrentCellBehavior = CType(10, GridCellActivateAction)


        Me.panelTabPDC1.BackColor = Color.FromArgb(101, 189, 23)
        Me.panelTabPDC2.BackColor = Color.FromArgb(101, 189, 23)
        Me.panelTabPDC3.BackColor = Color.FromArgb(101, 189, 23)
        Me.panelTabPDC4.BackColor = Color.FromArgb(101, 189, 23)
        Me.panelTabPDC5.BackColor = Color.FromArgb(101, 189, 23)
        Me.panelTabPDC6.BackColor = Color.FromArgb(101, 189, 23)
        Me.panelTabPDC7.BackColor = Color.FromArgb(101, 189, 23)
        Me.panelTabPDC8.BackColor = Color.FromArgb(101, 189, 23)


        Me.foglio.EnterKeyBehavior = CType(4, GridDirectionType)
        Me.foglio.Model.Options.WrapCellBehavior = CType(1, GridWrapCellBehavior)

        Me.foglio.ActivateCurrentCellBehavior = GridCellActivateAction.None

        Me.foglio.BaseStylesMap.Item("Standard").StyleInfo.ShowButtons = CType(3, GridShowButtons)

        Me.foglio.BaseStylesMap.Item("Standard").StyleInfo.Trimming = StringTrimming.EllipsisCharacter
        Me.foglio.BaseStylesMap.Item("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle

        Me.foglio.BaseStylesMap.Item("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture
        Me.foglio.BaseStylesMap.Item("Standard").StyleInfo.WrapText = False

        foglio.ListBoxSelectionMode = Windows.Forms.SelectionMode.One

        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not CType(16, GridClipboardFlags)
        Me.foglio.CutPaste.ClipboardFlags = Me.foglio.CutPaste.ClipboardFlags And Not CType(16, GridClipboardFlags)

        ' Ten data columns 1 to 10 plus column 0; the 20 rows are only a starting size until
        ' New_Load sets the row count from the rooms.
        Me.foglio.ColCount = 10
        Me.foglio.RowCount = 20

        foglio(0, 1).Text = "LOCALE"
        foglio(0, 4).Text = "Vn [m³]"
        foglio(0, 2).Text = "Su [m²]"
        foglio(0, 3).Text = "H [m]"
        foglio(0, 5).Text = "Ti,sp [°C]"
        foglio(0, 6).Text = "Ti,sb [°C]"
        foglio(0, 7).Text = "Te [°C]"
        foglio(0, 8).Text = "APPORTI INT. [W/m²]"

        foglio(0, 9).Text = "VENTILAZIONE"
        foglio(0, 10).Text = "PORTATA [m³/h]"

        ' Room names are read-only here, and Registra never writes nome back.
        foglio.ColStyles(ECOL.nome).CellType = GridCellTypeName.Static

        foglio.ColStyles(ECOL.V).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.S).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.TH).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.THSB).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.TC).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.H).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.PERSONE).HorizontalAlignment = GridHorizontalAlignment.Center


        foglio.ColStyles(ECOL.VENT).HorizontalAlignment = GridHorizontalAlignment.Left
        foglio.ColStyles(ECOL.PORTATA).HorizontalAlignment = GridHorizontalAlignment.Center

        ' ExclusiveChoiceList restricts the cell to the two entries of plistaVent, so its text is
        ' always one of the strings compared elsewhere.
        foglio.ColStyles(ECOL.VENT).CellType = GridCellTypeName.ComboBox
        foglio.ColStyles(ECOL.VENT).ChoiceList = plistaVent
        foglio.ColStyles(ECOL.VENT).ShowButtons = CType(3, GridShowButtons)
        foglio.ColStyles(ECOL.VENT).ExclusiveChoiceList = True

        foglio.ColStyles(ECOL.nome).CellTipText = "Nome del locale"
        foglio.ColStyles(ECOL.V).CellTipText = "Volume netto in m³"
        foglio.ColStyles(ECOL.S).CellTipText = "Superficie utile in m²"
        foglio.ColStyles(ECOL.H).CellTipText = "Altezza netta in m"

        foglio.ColStyles(ECOL.TH).CellTipText = "Temperatura di set point in inverno"
        foglio.ColStyles(ECOL.THSB).CellTipText = "Temperatura di set back in inverno"

        foglio.ColStyles(ECOL.TC).CellTipText = "Temperatura di set point in estate"
        foglio.ColStyles(ECOL.PERSONE).CellTipText = "Carico interno in W/m²"

        foglio.ColStyles(ECOL.PORTATA).CellTipText = "Portata d'aria in m³/h"
        foglio.ColStyles(ECOL.VENT).CellTipText = "Presenza di ventilazione meccanica"

        ' These two editors are prepared once here, while MostraProfili reloads their data for
        ' each room.
        CtrProgrammazioneV.cambiaPerACS()
        CtrProgrammazioneP.cambiaPerPresenza()

        ' Borders are per cell, so New_Load calls this again after it rebuilds the rows.
        BordoSinistroGriglia()

        ' No Tag is set yet, and an unset Tag converts to False, so all tabs start inactive.
        sistemaColoriBottoniTab()



    End Sub

    ''' <summary>
    ''' Reloads the grid and tabs from frmMAIN.ilProgetto.locali and sizes the grid to fit its rows;
    ''' call it after the room list changes. Height starts from the header row, adds each filled row
    ''' and gains a 10 pixel margin: a 36 pixel header and three 30 pixel rows give 36 + 90 + 10 =
    ''' 136.
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next
        Me.foglio.ActivateCurrentCellBehavior = CType(10, GridCellActivateAction)
        Me.btnTabPDC1.AutoSize = True
        Me.btnTabPDC2.AutoSize = True
        Me.btnTabPDC3.AutoSize = True
        Me.btnTabPDC4.AutoSize = True
        Me.btnTabPDC5.AutoSize = True
        Me.btnTabPDC6.AutoSize = True
        ' All eight tabs are hidden first, so a tab only shows if a room fills it in this pass.
        Me.btnTabPDC1.Visible = False
        Me.btnTabPDC2.Visible = False
        Me.btnTabPDC3.Visible = False
        Me.btnTabPDC4.Visible = False
        Me.btnTabPDC5.Visible = False
        Me.btnTabPDC6.Visible = False
        Me.btnTabPDC7.Visible = False
        Me.btnTabPDC8.Visible = False

        Dim altezza As Integer

        altezza = altezza + foglio.RowHeights(0)

        foglio.BeginUpdate()
        ' Dropping to zero rows first discards the previous rows before the new count is set.
        Me.foglio.RowCount = 0

        Dim locale As ProgettoPDC.clLocale
        ' Grid row of the current room; row 0 is the header, so the room at index k lands on row
        ' k+1.
        Dim nh As Integer = 1

        foglio.RowCount = frmMAIN.ilProgetto.locali.Count
        For Each locale In frmMAIN.ilProgetto.locali

            foglio(nh, 1).Text = locale.nome
            foglio(nh, 4).Text = CStr(locale.V)
            foglio(nh, 2).Text = CStr(locale.S)
            foglio(nh, 5).Text = CStr(locale.TinvSetPoint)
            foglio(nh, 6).Text = CStr(locale.TinvSetBack)
            foglio(nh, 7).Text = CStr(locale.Test)
            foglio(nh, 3).Text = CStr(locale.h)
            foglio(nh, 8).Text = CStr(locale.persone)

            ' A room with natural ventilation shows "-" for flow, which Registra reads back as 0
            ' because it is not numeric.
            If locale.ventilazione Then
                foglio(nh, 9).Text = "Meccanica"
                foglio(nh, 10).Text = CStr(locale.portata)

            Else
                foglio(nh, 9).Text = "Naturale"
                foglio(nh, 10).Text = "-"
            End If


            ' Only the first eight rooms get a tab button; later rooms appear in the grid but
            ' cannot be picked for schedule editing.
            Select Case nh
                Case 1
                    Me.btnTabPDC1.Text = locale.nome
                    Me.btnTabPDC1.Visible = True
                    Me.btnTabPDC1.Tooltip = locale.nome
                Case 2
                    Me.btnTabPDC2.Text = locale.nome
                    Me.btnTabPDC2.Visible = True
                    Me.btnTabPDC2.Tooltip = locale.nome
                Case 3
                    Me.btnTabPDC3.Text = locale.nome
                    Me.btnTabPDC3.Visible = True
                    Me.btnTabPDC3.Tooltip = locale.nome
                Case 4
                    Me.btnTabPDC4.Text = locale.nome
                    Me.btnTabPDC4.Visible = True
                    Me.btnTabPDC4.Tooltip = locale.nome
                Case 5
                    Me.btnTabPDC5.Text = locale.nome
                    Me.btnTabPDC5.Visible = True
                    Me.btnTabPDC5.Tooltip = locale.nome
                Case 6
                    Me.btnTabPDC6.Text = locale.nome
                    Me.btnTabPDC6.Visible = True
                    Me.btnTabPDC6.Tooltip = locale.nome
                Case 7
                    Me.btnTabPDC7.Text = locale.nome
                    Me.btnTabPDC7.Visible = True
                    Me.btnTabPDC7.Tooltip = locale.nome
                Case 8
                    Me.btnTabPDC8.Text = locale.nome
                    Me.btnTabPDC8.Visible = True
                    Me.btnTabPDC8.Tooltip = locale.nome
            End Select

            altezza = altezza + foglio.RowHeights(nh)
            nh = nh + 1

        Next

        ' With no rooms the grid still shows ten empty rows. The loop added no heights, so the
        ' next block counts them at the default height: 36 + 10 × 30 + 10 = 346.
        If foglio.RowCount = 0 Then
            foglio.RowCount = 10
        End If

        If frmMAIN.ilProgetto.locali.Count = 0 Then
            altezza = altezza + foglio.DefaultRowHeight * foglio.RowCount

        End If

        altezza = altezza + 10

        BordoSinistroGriglia()

        ' The panel leaves room for the grid's top offset plus 5 pixels below it.
        PanelLocali.Height = altezza + foglio.Top + 5

        foglio.Height = altezza

        Me.foglio.EndUpdate()

        ' Clamps the selection into range, e.g. after rooms were removed: with 3 rooms and idSel 5
        ' the first room is selected.
        If idSel = -1 Or idSel >= frmMAIN.ilProgetto.locali.Count Then
            idSel = 0
        End If

        MostraProfili()

        ' The apply-to-all controls appear only when there are at least two rooms.
        PanelGeneratori.Visible = (frmMAIN.ilProgetto.locali.Count > 1)
        btnRegistraPerTutti.Visible = (frmMAIN.ilProgetto.locali.Count > 1)

    End Sub

    ''' <summary>
    ''' Copies each grid row back into the room at the same position, then saves the selected room's
    ''' schedules. Rows beyond the room count are ignored, so empty rows never create rooms. Under
    ''' On Error Resume Next, a cell that CSng cannot convert skips that assignment and the room
    ''' keeps its earlier value.
    ''' </summary>
    Public Sub Registra()

        On Error Resume Next


        If frmMAIN.ilProgetto.locali.Count = 0 Then Exit Sub

        Dim locale As PDC.ProgettoPDC.clLocale

        Dim nh As Integer = 1


        For nh = 1 To foglio.RowCount
            If nh > frmMAIN.ilProgetto.locali.Count Then
                Exit For
            End If
            ' Rooms are matched by position only, so the grid row order must stay that of locali.
            locale = frmMAIN.ilProgetto.locali(nh - 1)

            locale.V = CSng(foglio(nh, 4).Text)
            locale.S = CSng(foglio(nh, 2).Text)
            locale.h = CSng(foglio(nh, 3).Text)
            ' Zero values get defaults in this order so the derived volume uses the defaulted
            ' figures: S 0, h 0 and V 0 become h 2.7, S 30 and V 30 × 2.7 = 81.
            If locale.h = 0 Then
                locale.h = 2.7
            End If

            If locale.S = 0 Then
                locale.S = 30
            End If
            If locale.V = 0 Then
                locale.V = locale.S * locale.h
            End If


            ' The set-point column feeds both Tinv and TinvSetPoint, so the two are equal after
            ' every save.
            locale.Tinv = CSng(foglio(nh, 5).Text)

            locale.TinvSetPoint = CSng(foglio(nh, 5).Text)

            locale.TinvSetBack = CSng(foglio(nh, 6).Text)

            locale.Test = CSng(foglio(nh, 7).Text)

            locale.persone = CSng(foglio(nh, 8).Text)

            ' Any text other than exactly "Meccanica" counts as natural ventilation.
            locale.ventilazione = CType(IIf(foglio(nh, 9).Text = "Meccanica", True, False), Boolean)

            ' Non-numeric flow, such as the "-" shown for natural ventilation, is stored as 0.
            If IsNumeric(foglio(nh, 10).Text) Then
                locale.portata = CSng(foglio(nh, 10).Text)
            Else
                locale.portata = 0
            End If

        Next


        ' Schedules are saved only for the room at idSel; other rooms keep what was stored for
        ' them earlier.
        RegistraProfili()

    End Sub

    ''' <summary>
    ''' Loads the four editors H, C, V and P with the byte-array lists of the room at idSel and
    ''' labels the panel with its name. NoSetBack is set for C, V and P but left as it is for H.
    ''' New_Load on each editor follows the Uso assignment so it shows the new data.
    ''' </summary>
    Private Sub MostraProfili()
        On Error Resume Next

        If frmMAIN.ilProgetto.locali.Count = 0 Then Exit Sub

        CtrProgrammazioneH.Uso = frmMAIN.ilProgetto.locali(idSel).schedH

        CtrProgrammazioneH.New_Load()

        CtrProgrammazioneC.NoSetBack = True
        CtrProgrammazioneC.Uso = frmMAIN.ilProgetto.locali(idSel).schedC
        CtrProgrammazioneC.New_Load()

        CtrProgrammazioneV.NoSetBack = True
        CtrProgrammazioneV.Uso = frmMAIN.ilProgetto.locali(idSel).schedV
        CtrProgrammazioneV.New_Load()

        CtrProgrammazioneP.NoSetBack = True
        CtrProgrammazioneP.Uso = frmMAIN.ilProgetto.locali(idSel).schedP
        CtrProgrammazioneP.New_Load()

        ' Changing this text fires lblNomeLocale_TextChanged, which runs Sistema again.
        lblNomeLocale.Text = String.Format("Programmazione del locale: {0}", frmMAIN.ilProgetto.locali(idSel).nome)

        PanelProgrammazione.Visible = idSel >= 0

    End Sub

    ''' <summary>
    ''' Pulls the edited schedules from the four editors into the room at idSel. It must run before
    ''' idSel changes; otherwise the edits go to the newly selected room, or are lost when
    ''' MostraProfili reloads the editors.
    ''' </summary>
    Private Sub RegistraProfili()
        On Error Resume Next
        If idSel = -1 Then Exit Sub

        ' Each editor's Registra is called before its Uso is read, so the list stored is the one
        ' left after that call.
        CtrProgrammazioneH.Registra()
        frmMAIN.ilProgetto.locali(idSel).schedH = CtrProgrammazioneH.Uso

        CtrProgrammazioneC.Registra()
        frmMAIN.ilProgetto.locali(idSel).schedC = CtrProgrammazioneC.Uso

        CtrProgrammazioneV.Registra()
        frmMAIN.ilProgetto.locali(idSel).schedV = CtrProgrammazioneV.Uso
        CtrProgrammazioneP.Registra()
        frmMAIN.ilProgetto.locali(idSel).schedP = CtrProgrammazioneP.Uso

    End Sub


    ''' <summary>
    ''' Draws the grid's outer vertical edges for header row 0 through the last row: a left border
    ''' on the name column and a right border on the flow column. Cells that already have that
    ''' border are skipped.
    ''' </summary>
    Private Sub BordoSinistroGriglia()

        On Error Resume Next


        Dim nr As Integer = foglio.RowCount
        Dim h As Integer


        For h = 0 To nr

            If Not (foglio(h, ECOL.nome).Borders.HasLeft) Then
                foglio(h, ECOL.nome).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGrigio220
            End If


            If Not (foglio(h, ECOL.PORTATA).Borders.HasRight) Then
                foglio(h, ECOL.PORTATA).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigio220
            End If

        Next

    End Sub

    Public Sub GoBack()
        btnIndietro.PerformClick()
    End Sub

    Public Sub GoForward()
        btnAvanti.PerformClick()
    End Sub

    Public Function hafocus() As Boolean
        Return foglio.Focused
    End Function

    Public Sub Sistema()
        On Error Resume Next

        ' Width spans columns nome to PORTATA plus the vertical scrollbar and one pixel. Column 0
        ' is left out of the sum because initForm turns off the row header column.
        foglio.Width = foglio.ColWidths.GetTotal(ECOL.nome, ECOL.PORTATA) + SystemInformation.VerticalScrollBarWidth + 1
        ' Centres the grid vertically in the panel: panel 400 and grid 300 give Top = 50.
        foglio.Top = CInt((Me.PanelLocali.Height - foglio.Height) / 2)

    End Sub

    ''' <summary>
    ''' Turns both '.' and ',' into the culture's decimal separator, so CSng in Registra can parse
    ''' the value. With sepDec "," typing '.' after "2" cancels the key, and the editor text becomes
    ''' "2," with the caret moved to the end.
    ''' </summary>
    Private Sub foglio_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles foglio.CurrentCellKeyPress
        If pEsci Then Exit Sub

        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then  'if the key pressed is decimal point
            ' A key that already is the separator passes through unchanged.
            If Not Asc(e.KeyChar.ToString()) = Asc(Trim(sepDec)) Then
                Modificato = True

                e.Handled = True
                Dim gridEdit As GridTextBoxCellRenderer = CType(foglio.CurrentCell.Renderer, GridTextBoxCellRenderer)


                gridEdit.ControlText += sepDec
                gridEdit.TextBox.SelectionStart = gridEdit.TextBox.TextLength 'set the focus on decimal point
                gridEdit.TextBox.SelectionLength = 1
            End If
        End If

        Modificato = True
    End Sub



    ''' <summary>
    ''' Handles both navigation buttons: grid and schedules are saved first, then the event matching
    ''' the clicked button is raised.
    ''' </summary>
    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click, btnIndietro.Click

        Registra()

        ' Select Case True runs the first Case whose comparison holds, here the identity of the
        ' clicked button.
        Select Case True
            Case sender Is btnAvanti
                RaiseEvent Avanti(Me, New EventArgs)

            Case sender Is btnIndietro
                RaiseEvent Indietro(Me, New EventArgs)


        End Select


    End Sub

    ''' <summary>
    ''' Cancels any selection of whole columns, such as a click on a column header, while other
    ''' selections proceed.
    ''' </summary>
    Private Sub foglio_SelectionChanging(sender As Object, e As GridSelectionChangingEventArgs) Handles foglio.SelectionChanging
        On Error Resume Next
        If (e.ClickRange.IsCols) Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Replaces the H schedule with a default chosen by the climate zone of the project's
    ''' municipality, read from the program database. The zone index becomes a letter by adding it
    ''' to the code of "A": index 4 gives "E". That case passes 6, 11, 15 and 22, plus the overall
    ''' span 6 to 22.
    ''' </summary>
    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles ButtonX3.Click
        On Error Resume Next

        CtrProgrammazioneH.Uso = New List(Of Byte())

        Dim hBegin As Integer
        Dim hEnd As Integer
        Dim hsbBegin As Integer
        Dim hsbEnd As Integer

        Dim schedaInizio As Integer
        Dim schedaFine As Integer

        Dim lis As String = ""

        Dim cmb As New TERMOLOG.Archivi.Elementi.Comune

        cmb.RetrieveFromDb(frmMAIN.ilProgetto.Comune, TERMOLOG.Strumenti.Programma.Nome_db(), Nothing)

        ' Any other letter, such as "A" from index 0, matches no Case and leaves all four hours at
        ' 0.
        Select Case Chr(65 + cmb.ZonaClimatica_INDICE)

            Case "B"
                hBegin = 7
                hEnd = 10
                hsbBegin = 18
                hsbEnd = 21

            Case "C"
                hBegin = 6
                hEnd = 9
                hsbBegin = 17
                hsbEnd = 22

            Case "D"
                hBegin = 6
                hEnd = 10
                hsbBegin = 16
                hsbEnd = 22

            Case "E"
                hBegin = 6
                hEnd = 11
                hsbBegin = 15
                hsbEnd = 22

            Case "F"
                hBegin = 6
                hEnd = 12
                hsbBegin = 14
                hsbEnd = 22

        End Select

        ' The overall span runs from the first start hour to the last end hour.
        schedaInizio = hBegin


        schedaFine = hsbEnd

        CtrProgrammazioneH.Uso.AddRange(PDC.ProgettoPDC.clLocale.CostrusciScheduler(hBegin, hEnd, hsbBegin, hsbEnd, schedaInizio, schedaFine).ToArray)


        CtrProgrammazioneH.New_Load()

    End Sub

    ''' <summary>
    ''' Fills the C editor with seven 24-slot arrays where slots 9 to 18 hold 2 and the rest 0, then
    ''' redraws it. The change stays in the editor until RegistraProfili stores it in a room.
    ''' </summary>
    Private Sub ButtonX111_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click

        CtrProgrammazioneC.Uso = New List(Of Byte())

        For n As Integer = 1 To 7
            Dim new_Scheduler As Byte()

            new_Scheduler = (New Byte(23) {})

            For i As Integer = 9 To 18
                new_Scheduler(i) = CByte(2)
            Next

            CtrProgrammazioneC.Uso.Add(new_Scheduler)

        Next

        CtrProgrammazioneC.New_Load()
    End Sub

    ''' <summary>
    ''' Same pattern for the V editor, with all 24 slots set to 2.
    ''' </summary>
    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        CtrProgrammazioneV.Uso = New List(Of Byte())

        For n As Integer = 1 To 7
            Dim new_Scheduler As Byte()

            new_Scheduler = (New Byte(23) {})

            For i As Integer = 0 To 23
                new_Scheduler(i) = CByte(2)
            Next

            CtrProgrammazioneV.Uso.Add(new_Scheduler)

        Next

        CtrProgrammazioneV.New_Load()
    End Sub

    ''' <summary>
    ''' Same pattern for the P editor: slots 0 to 9 and 16 to 23 hold 2, so 18 of 24 slots are set
    ''' and 10 to 15 stay 0.
    ''' </summary>
    Private Sub ButtonX4_Click(sender As Object, e As EventArgs) Handles ButtonX4.Click
        CtrProgrammazioneP.Uso = New List(Of Byte())

        For n As Integer = 1 To 7
            Dim new_Scheduler As Byte()

            new_Scheduler = (New Byte(23) {})

            For i As Integer = 0 To 9
                new_Scheduler(i) = CByte(2)
            Next
            For i As Integer = 16 To 23
                new_Scheduler(i) = CByte(2)
            Next

            CtrProgrammazioneP.Uso.Add(new_Scheduler)

        Next

        CtrProgrammazioneP.New_Load()
    End Sub

    ''' <summary>
    ''' Keeps the flow cell in line with the ventilation choice on the current row when a drop-down
    ''' closes. "Meccanica" makes the flow cell editable and turns "-" into "0"; any other choice
    ''' makes it static and shows "-".
    ''' </summary>
    Private Sub foglio_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles foglio.CurrentCellCloseDropDown
        On Error Resume Next
        If foglio.CurrentCell.Renderer.ControlText = "Meccanica" Then
            foglio(foglio.CurrentCell.RowIndex, ECOL.PORTATA).CellType = GridCellTypeName.TextBox
            If foglio(foglio.CurrentCell.RowIndex, ECOL.PORTATA).Text = "-" Then
                foglio(foglio.CurrentCell.RowIndex, ECOL.PORTATA).Text = "0"
            End If
        Else

            foglio(foglio.CurrentCell.RowIndex, ECOL.PORTATA).CellType = GridCellTypeName.Static
            foglio(foglio.CurrentCell.RowIndex, ECOL.PORTATA).Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Re-fits the grid whenever the selected room's label changes.
    ''' </summary>
    Private Sub lblNomeLocale_TextChanged(sender As Object, e As EventArgs) Handles lblNomeLocale.TextChanged
        Sistema()
    End Sub

    Private Sub ctrLocali_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Sistema()
    End Sub

    ''' <summary>
    ''' Shared handler for the eight tabs. The previous room's schedules are saved before idSel
    ''' moves, and then only the clicked button's Tag is True. After the colours update, the Tag
    ''' checks set idSel to that tab's zero-based position: tab 3 gives idSel 2.
    ''' </summary>
    Private Sub btnTabPDC_Click(sender As Object, e As EventArgs) Handles btnTabPDC8.Click, btnTabPDC7.Click, btnTabPDC6.Click, btnTabPDC5.Click, btnTabPDC4.Click, btnTabPDC3.Click, btnTabPDC2.Click, btnTabPDC1.Click
        On Error Resume Next
        RegistraProfili()
        Me.btnTabPDC1.Tag = False
        Me.btnTabPDC2.Tag = False
        Me.btnTabPDC3.Tag = False
        Me.btnTabPDC4.Tag = False
        Me.btnTabPDC5.Tag = False
        Me.btnTabPDC6.Tag = False
        Me.btnTabPDC7.Tag = False
        Me.btnTabPDC8.Tag = False
        sender.Tag = True

        sistemaColoriBottoniTab()

        ' Lets the new tab colours paint before the editors reload.
        Application.DoEvents()


        If CBool(Me.btnTabPDC1.Tag) Then
            Me.idSel = 0
        End If

        If CBool(Me.btnTabPDC2.Tag) Then
            Me.idSel = 1
        End If

        If CBool(Me.btnTabPDC3.Tag) Then
            Me.idSel = 2
        End If

        If CBool(Me.btnTabPDC4.Tag) Then
            Me.idSel = 3
        End If

        If CBool(Me.btnTabPDC5.Tag) Then
            Me.idSel = 4
        End If

        If CBool(Me.btnTabPDC6.Tag) Then
            Me.idSel = 5
        End If
        If CBool(Me.btnTabPDC7.Tag) Then
            Me.idSel = 6
        End If
        If CBool(Me.btnTabPDC8.Tag) Then
            Me.idSel = 7
        End If

        MostraProfili()

    End Sub

    ''' <summary>
    ''' Paints every tab inactive and hides every marker panel, then marks the tab whose Tag is
    ''' True; an unset Tag converts to False.
    ''' </summary>
    Private Sub sistemaColoriBottoniTab()
        Dim Cinact As Color = Color.FromArgb(240, 240, 240)
        Dim Cact As Color = Color.White

        Me.btnTabPDC1.BackColor = Cinact
        Me.btnTabPDC2.BackColor = Cinact
        Me.btnTabPDC3.BackColor = Cinact
        Me.btnTabPDC4.BackColor = Cinact
        Me.btnTabPDC5.BackColor = Cinact
        Me.btnTabPDC6.BackColor = Cinact
        Me.btnTabPDC7.BackColor = Cinact
        Me.btnTabPDC8.BackColor = Cinact
        Me.panelTabPDC1.Visible = False
        Me.panelTabPDC2.Visible = False
        Me.panelTabPDC3.Visible = False
        Me.panelTabPDC4.Visible = False
        Me.panelTabPDC5.Visible = False
        Me.panelTabPDC6.Visible = False
        Me.panelTabPDC7.Visible = False
        Me.panelTabPDC8.Visible = False


        If CBool(Me.btnTabPDC1.Tag) Then
            Me.btnTabPDC1.BackColor = Cact
            Me.panelTabPDC1.Visible = True
        End If

        If CBool(Me.btnTabPDC2.Tag) Then
            Me.btnTabPDC2.BackColor = Cact
            Me.panelTabPDC2.Visible = True
        End If

        If CBool(Me.btnTabPDC3.Tag) Then
            Me.btnTabPDC3.BackColor = Cact
            Me.panelTabPDC3.Visible = True
        End If

        If CBool(Me.btnTabPDC4.Tag) Then
            Me.btnTabPDC4.BackColor = Cact
            Me.panelTabPDC4.Visible = True
        End If

        If CBool(Me.btnTabPDC5.Tag) Then
            Me.btnTabPDC5.BackColor = Cact
            Me.panelTabPDC5.Visible = True
        End If

        If CBool(Me.btnTabPDC6.Tag) Then
            Me.btnTabPDC6.BackColor = Cact
            Me.panelTabPDC6.Visible = True
        End If

        If CBool(Me.btnTabPDC7.Tag) Then
            Me.btnTabPDC7.BackColor = Cact
            Me.panelTabPDC7.Visible = True
        End If

        If CBool(Me.btnTabPDC8.Tag) Then
            Me.btnTabPDC8.BackColor = Cact
            Me.panelTabPDC8.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' After a Yes answer, stores the schedules shown in the editors into every room, pointing
    ''' idSel at each room in turn and calling RegistraProfili. The original selection is restored
    ''' afterwards. Each editor's Registra runs once per room.
    ''' </summary>
    Private Sub btnScaricaModello_Click(sender As Object, e As EventArgs) Handles btnRegistraPerTutti.Click
        On Error Resume Next
        Dim risp As MsgBoxResult = MsgBox("Vuoi applicare questa programmazione a tutti i locali?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione)
        If risp = MsgBoxResult.No Then Exit Sub
        Dim ide As Integer = idSel
        For I As Integer = 0 To frmMAIN.ilProgetto.locali.Count - 1
            idSel = I
            RegistraProfili()
        Next
        idSel = ide

    End Sub


End Class
