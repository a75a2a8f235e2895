' Binds one clLocaleImpianti room, held in the locale property, to the control's text boxes, check
' boxes and terminal grid, and writes edits back to it. The host sets locale and then calls
' New_Load, which keeps pEsci True while AutoCompleto and Mostra fill the controls, so the change
' handlers' calls to Registra store nothing until loading ends. MostraRadiatori lists the
' clRadiatore, clPannello and clVentilconvettore entries of impi.collOggetti whose GUID_Locale
' matches the room, keeps each row's collection index in its Tag, and adds a totals row that
' Calcola fills. Grid edits go back to those objects through RegistraRadiatori. Field edits go
' through Registra, which also recomputes panel areas and renames the matching structure in
' edificio. Changes to grid or snap settings raise Aggiorna so the host can redraw.
Imports System.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.Griglia
Imports BRALEREX.viewer.Controlli
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools

Namespace TERMOLOG.IG
Public Class ctrLocale : Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised after a grid or snap-distance setting has been stored, and by Button2; drawGrid is
    ''' raised only by Button2, right after Aggiorna.
    ''' </summary>
    Public Event Aggiorna(sender As Object, e As System.EventArgs)
    Public Event drawGrid(sender As Object, e As System.EventArgs)

    ''' <summary>
    ''' Starts True so Registra ignores change events fired during designer initialisation and
    ''' during New_Load; only New_Load clears it.
    ''' </summary>
    Dim pEsci As Boolean = True
    ''' <summary>
    ''' Must be set before New_Load; every read and write in this control goes through it.
    ''' </summary>
    Public Property locale As clLocaleImpianti

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        initForm()
    End Sub

    Private Sub initForm()
        ' A failing setup step is skipped and the rest still runs, so a missing tooltip entry does
        ' not stop the grid setup.
        On Error Resume Next

        Me.LogicalTipBox1.SetMsgTip(Programma.File_Tooltip, "000019_Impianti_potenza", Programma.Folder_ImmaginiHelp)
        Me.lblArea.SetMsgTip(Programma.File_Tooltip, "000019_Impianti_area", Programma.Folder_ImmaginiHelp)
        Me.lblVol.SetMsgTip(Programma.File_Tooltip, "000019_Impianti_volume", Programma.Folder_ImmaginiHelp)

        gridTerminali.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        gridTerminali.BorderStyle = BorderStyle.FixedSingle
        initGriglia(gridTerminali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        PulisciGriglia(gridTerminali)
        gridTerminali.ColCount = 3
        gridTerminali.Properties.RowHeaders = False
        ' Column 1 takes the width left after the two 70-pixel columns (140) and a 33-pixel
        ' margin; e.g. a 400-pixel grid gives 400 - 33 - 140 = 227.
        gridTerminali.ColWidths(1) = Me.gridTerminali.Width - 33 - 140
        gridTerminali.ColWidths(2) = 70
        gridTerminali.ColWidths(3) = 70
        gridTerminali.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        gridTerminali.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center
        ' Row 0 holds the headers; data rows start at 1.
        gridTerminali(0, 1).Text = My.Resources.Terminale
        gridTerminali(0, 2).Text = My.Resources._carico0
        gridTerminali(0, 3).Text = My.Resources._maggior
        gridTerminali.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.SystemTheme
        Me.txtZona.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Me.txtLocale.AutoCompleteMode = AutoCompleteMode.SuggestAppend


    End Sub

    Public Sub New_Load()
        On Error Resume Next
        ' Set again here so the control changes made by Mostra do not loop back into Registra; it
        ' is cleared only after the display is complete.
        pEsci = True
        AutoCompleto()
        Mostra()
        pEsci = False
    End Sub

    Private Sub Mostra()

        On Error Resume Next
        ' Each value from locale is copied into a control; the TextChanged and ValueChanged
        ' handlers these assignments fire leave locale untouched because pEsci is still True.
        chkGrigliaInterna.Checked = locale.GrigliaInterna
        txtGriglia.Value = locale.GrigliaInterna_Passo
        ' Area and volume labels show only when the room has a non-empty GUIDGrafica.
        lblArea.Visible = locale.GUIDGrafica <> ""
        lblVol.Visible = locale.GUIDGrafica <> ""
        txtLocale.Text = locale.NomeLocale
        txtZona.Text = locale.NomeZona
        txtwatt.Text = Format(locale.Watt, "#,##0")
        txtNRicambiAria.Text = Format(locale.NRicambiAria, "#,##0.0")
        txtTEsterna.Text = Format(locale.TempEsterna, "#,##0.0")
        txtTInterna.Text = Format(locale.TempInterna, "#,##0.0")
        txtArea.Text = Format(locale.Area, "#,##0.00")
        txtVolume.Text = Format(locale.Volume, "#,##0.00")
        chkImportato.Checked = locale.Importato
        ' An imported room has its detail panel locked; chkImportato_CheckedChanged keeps this in
        ' step afterwards.
        PanelDettagliLocale.Enabled = Not chkImportato.Checked
        txtDistanzaDalPerimetro.Value = locale.DistanzaSnap
        chkDistanzaDaBordo.Checked = locale.HaDistanzaSnap
        MostraRadiatori()

    End Sub

    Public Sub MostraRadiatori()
        On Error Resume Next

        gridTerminali.BeginUpdate()
        ' Rows are rebuilt from scratch on every call, so terminals from an earlier display never
        ' remain.
        gridTerminali.RowCount = 0

        Dim tmpRadiatore As clRadiatore
        Dim tmpPannello As clPannello
        Dim tmpVentilConvettore As clVentilconvettore
        Dim idlocale As String = ""
        Dim Nome As String = ""
        Dim perc As Double, magg As Double

        ' Scans the whole shared collection; only terminals whose GUID_Locale equals this room's
        ' GUID produce a row.
        For i = 0 To impi.collOggetti.Count - 1
            If impi.collOggetti(i).isTerminale = False Then Continue For

            If impi.collOggetti(i).isRadiatore Then
                tmpRadiatore = impi.collOggetti(i)
                If tmpRadiatore.GUID_Locale <> locale.GUID Then Continue For
                Nome = tmpRadiatore.codice
                idlocale = tmpRadiatore.GUID_Locale
                perc = tmpRadiatore.Percentuale
                magg = tmpRadiatore.Maggiorazione
            ElseIf impi.collOggetti(i).isPannello Then
                tmpPannello = impi.collOggetti(i)
                If tmpPannello.GUID_Locale <> locale.GUID Then Continue For
                Nome = tmpPannello.codice
                idlocale = tmpPannello.GUID_Locale
                perc = tmpPannello.Percentuale
                magg = tmpPannello.Maggiorazione
            ElseIf impi.collOggetti(i).isVentilConvettore Then
                tmpVentilConvettore = impi.collOggetti(i)
                If tmpVentilConvettore.GUID_Locale <> locale.GUID Then Continue For
                Nome = tmpVentilConvettore.codice
                idlocale = tmpVentilConvettore.GUID_Locale
                perc = tmpVentilConvettore.Percentuale
                magg = tmpVentilConvettore.Maggiorazione
            End If

            With gridTerminali
                .RowCount += 1
                .Item(.RowCount, 1).Text = Nome
                .Item(.RowCount, 2).Text = perc.ToString("0")
                .Item(.RowCount, 3).Text = magg.ToString("0")
                ' The collection index sits in the name cell's Tag; RegistraRadiatori uses it to
                ' find the object again, so the collection must keep its order between display and
                ' save.
                .Item(.RowCount, 1).Tag = i
            End With
        Next

        ' A trailing totals row is added only when at least one terminal was listed; e.g. three
        ' terminals give RowCount 4, with the totals in row 4.
        If gridTerminali.RowCount > 0 Then
            gridTerminali.RowCount += 1
            Calcola()
        End If

        ' Height covers the header and every row plus 2 pixels of border, so the grid itself does
        ' not need to scroll vertically.
        gridTerminali.Height = gridTerminali.RowHeights.GetTotal(0, gridTerminali.RowCount) + 2
        ' Column 1 is recomputed from the scrollbar width and the two 70-pixel columns, then set
        ' again after EndUpdate with a larger margin once the panel's visibility is settled.
        gridTerminali.ColWidths(1) = Me.gridTerminali.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 140 - 4
        gridTerminali.EndUpdate()
        gridTerminali.Refresh()
        ' The panel is hidden when the room has no terminals.
        PanelTerminali.Visible = gridTerminali.RowCount > 0
        gridTerminali.ColWidths(1) = Me.gridTerminali.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 140 - 8
    End Sub

    Public Sub Calcola()
        On Error Resume Next
        ' Totals are Single and printed with format 0, so fractions are rounded on display.
        Dim Totcarico0 As Single, Totcarico1 As Single

        ' Sums rows 1 to RowCount - 1, which skips the totals row; non-numeric cells count as
        ' zero. E.g. rows of 60 and 40 give 100.
        For i = 1 To gridTerminali.RowCount - 1
            If IsNumeric(gridTerminali(i, 2).Text) Then Totcarico0 += CDbl(gridTerminali(i, 2).Text)
            If IsNumeric(gridTerminali(i, 3).Text) Then Totcarico1 += CDbl(gridTerminali(i, 3).Text)
        Next

        ' Making the name column and both totals cells Static keeps them out of editing.
        gridTerminali.ColStyles(1).CellType = "Static"
        gridTerminali(gridTerminali.RowCount, 2).CellType = "Static"
        gridTerminali(gridTerminali.RowCount, 3).CellType = "Static"

        gridTerminali(gridTerminali.RowCount, 1).Text = My.Resources.Totale
        gridTerminali(gridTerminali.RowCount, 2).Text = Totcarico0.ToString("0")
        gridTerminali(gridTerminali.RowCount, 3).Text = Totcarico1.ToString("0")
        ' A heavy top border separates the totals row from the terminal rows.
        gridTerminali.RowStyles(gridTerminali.RowCount).Borders.Top = New GridBorder(CType(6, GridBorderStyle), Color.Black, CType(2, GridBorderWeight))

    End Sub

    ''' <summary>
    ''' Recomputes AreaPannello for every clPannello of this room whose useful area is not locked by
    ''' AreaUtileLocaleBloccata.
    ''' </summary>
    Public Sub AggiornaAreePannelli()
        On Error Resume Next

        Dim tmpPannello As clPannello
        Dim areapannello As Single

        For i = 0 To impi.collOggetti.Count - 1
            If Not impi.collOggetti(i).isPannello Then Continue For
            tmpPannello = impi.collOggetti(i)
            If tmpPannello.GUID_Locale <> locale.GUID Then Continue For
            If tmpPannello.AreaUtileLocaleBloccata Then Continue For
            ' The room area becomes the panel's useful area; when ContaPannelli for this room
            ' evaluates True it is scaled by Percentuale, and Infittisci subtracts AreaInf. E.g.
            ' area 20, Percentuale 50, AreaInf 2 gives 20 × 0.5 − 2 = 8.
            tmpPannello.AreaUtileLocale = Me.locale.Area
            areapannello = tmpPannello.AreaUtileLocale
            If impi.collOggetti.ContaPannelli(tmpPannello.GUID_Locale) Then areapannello *= tmpPannello.Percentuale / 100.0
            If tmpPannello.Infittisci Then areapannello -= tmpPannello.AreaInf
            tmpPannello.AreaPannello = areapannello
        Next

    End Sub

    Public Sub RegistraRadiatori()
        On Error Resume Next

        Dim c As Integer
        Dim tmpRadiatore As clRadiatore
        Dim tmpPannello As clPannello
        Dim tmpConvettore As clVentilconvettore
        Dim carico0 As Double
        Dim carico1 As Double

        ' Loops over terminal rows only; the totals row at RowCount is never written back.
        For i = 1 To gridTerminali.RowCount - 1

            ' The Tag is the index into impi.collOggetti stored by MostraRadiatori.
            c = CInt(gridTerminali(i, 1).Tag)

            If c >= 0 Then

                carico0 = 0
                carico1 = 0

                ' A non-numeric cell is stored as 0 rather than keeping the object's old value.
                If IsNumeric(gridTerminali(i, 2).Text) = True Then carico0 = gridTerminali(i, 2).Text
                If IsNumeric(gridTerminali(i, 3).Text) = True Then carico1 = gridTerminali(i, 3).Text

                If impi.collOggetti(c).isRadiatore Then
                    tmpRadiatore = impi.collOggetti(c)
                    tmpRadiatore.Percentuale = carico0
                    tmpRadiatore.Maggiorazione = carico1
                ElseIf impi.collOggetti(c).isPannello Then
                    tmpPannello = impi.collOggetti(c)
                    tmpPannello.Percentuale = carico0
                    tmpPannello.Maggiorazione = carico1
                ElseIf impi.collOggetti(c).isVentilConvettore Then
                    tmpConvettore = impi.collOggetti(c)
                    tmpConvettore.Percentuale = carico0
                    tmpConvettore.Maggiorazione = carico1
                End If

            End If

        Next

    End Sub

    Private Sub Registra()

        On Error Resume Next
        ' Ignores changes while pEsci is True, that is during construction and New_Load.
        If pEsci Then Exit Sub

        locale.GrigliaInterna = chkGrigliaInterna.Checked
        locale.GrigliaInterna_Passo = txtGriglia.Value
        locale.DistanzaSnap = txtDistanzaDalPerimetro.Value
        locale.HaDistanzaSnap = chkDistanzaDaBordo.Checked
        locale.NomeLocale = txtLocale.Text
        locale.NomeZona = txtZona.Text
        ' Text is converted implicitly; a value that fails to convert raises an error that On
        ' Error Resume Next skips, leaving that property unchanged.
        locale.Watt = txtwatt.Text
        locale.NRicambiAria = txtNRicambiAria.Text
        locale.TempEsterna = txtTEsterna.Text
        locale.TempInterna = txtTInterna.Text
        locale.Volume = txtVolume.Text
        locale.Area = txtArea.Text
        ' Runs after Area is stored, since the panel areas are derived from it.
        AggiornaAreePannelli()
        My.Settings.AtezzaMedia = txtVolume.Text
        locale.Importato = chkImportato.Checked

        ' The matching structure in edificio, if any, gets the room name as both Nome and Codice,
        ' and a snap distance of 0 when HaDistanzaSnap is off.
        Dim tmpLocale As Struttura = edificio.GetLocale(locale.GUID)
        If Not tmpLocale Is Nothing Then
            tmpLocale.Nome = txtLocale.Text
            tmpLocale.Codice = tmpLocale.Nome
            tmpLocale.DistanzaSnap = IIf(locale.HaDistanzaSnap, locale.DistanzaSnap, 0)
        End If

    End Sub

    Private Function ControlliCampi() As Boolean
        Return True

    End Function

    Private Sub AutoCompleto()
        On Error Resume Next
        txtZona.AutoCompleteCustomSource.Clear()
        txtLocale.AutoCompleteCustomSource.Clear()

        ' Both suggestion lists are rebuilt from every room in impi.collLocali, skipping empty
        ' names, after the old sources are cleared.
        Dim Sorgente As New AutoCompleteStringCollection

        For i = 0 To impi.collLocali.Count - 1
            If impi.collLocali(i).NomeZona <> "" Then Sorgente.Add(impi.collLocali(i).NomeZona)
        Next
        txtZona.AutoCompleteCustomSource = Sorgente


        Sorgente = New AutoCompleteStringCollection
        For i = 0 To impi.collLocali.Count - 1
            If impi.collLocali(i).NomeLocale <> "" Then Sorgente.Add(impi.collLocali(i).NomeLocale)
        Next

        txtLocale.AutoCompleteCustomSource = Sorgente

    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNRicambiAria.GotFocus, txtTEsterna.GotFocus, txtVolume.GotFocus, txtTInterna.GotFocus, _
                                                                                 txtLocale.GotFocus, txtZona.GotFocus
        CType(sender, TextBox).SelectAll()
        ToolTip1.Hide(sender)
        ' Shows the control's tooltip just below it, 2 pixels in from the left and 2 pixels under
        ' its bottom edge.
        ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, New Point(2, sender.height + 2))
    End Sub

    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNRicambiAria.LostFocus, txtTEsterna.LostFocus, txtVolume.LostFocus,
                                                                            txtTInterna.LostFocus, txtLocale.LostFocus, txtZona.LostFocus
        CType(sender, TextBox).SelectAll()
        ToolTip1.Hide(sender)
    End Sub

    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNRicambiAria.KeyPress, txtTEsterna.KeyPress, txtVolume.KeyPress, txtTInterna.KeyPress
        ' Setting Handled to True discards the key, so the helper's result, given the current text
        ' and the decimal separator Sep_Dec, decides which characters reach these boxes.
        e.Handled = Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, Trim(Sep_Dec))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        ' Fills the external temperature from the lookup for impi.Impianto_Comune, formatted with
        ' one decimal; the text change then triggers Registra. A failed lookup leaves the box
        ' unchanged.
        Me.txtTEsterna.Text = Elementi.Comune.GetTextSqlCE(impi.Impianto_Comune, Nome_db).ToString("N1")

    End Sub

    Private Sub chkImportato_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImportato.CheckedChanged
        PanelDettagliLocale.Enabled = Not chkImportato.Checked
        Registra()
    End Sub

    ''' <summary>
    ''' Shared handler for the numeric fields and txtArea; each edit is stored at once.
    ''' </summary>
    Private Sub txtLocale_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNRicambiAria.TextChanged, txtArea.TextChanged, txtTEsterna.TextChanged, txtVolume.TextChanged, txtTInterna.TextChanged
        Registra()
    End Sub

    Private Sub gridRisultati_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridTerminali.CurrentCellEditingComplete
        ' Writes the grid values back before recomputing totals, so the objects and the totals row
        ' match what was typed.
        RegistraRadiatori()
        Calcola()
    End Sub

    Private Sub chkInfittisciArea_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDistanzaDaBordo.CheckedChanged
        On Error Resume Next
        ' The distance input and its labels are enabled only while chkDistanzaDaBordo is checked.
        Label22.Enabled = chkDistanzaDaBordo.Checked
        Label44.Enabled = chkDistanzaDaBordo.Checked
        txtDistanzaDalPerimetro.Enabled = chkDistanzaDaBordo.Checked
        ' Registra runs first so that locale already holds the new values when Aggiorna is raised.
        Registra()
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    Private Sub txtDistanzaDalPerimetro_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtDistanzaDalPerimetro.ValueChanged
        Registra()
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    Private Sub chkGrigliaInterna_CheckedChanged(sender As Object, e As EventArgs) Handles chkGrigliaInterna.CheckedChanged
        On Error Resume Next
        ' The grid step input and Button2 are shown only while the inner grid is enabled.
        Button2.Visible = chkGrigliaInterna.Checked
        Label11.Visible = chkGrigliaInterna.Checked
        txtGriglia.Visible = chkGrigliaInterna.Checked
        Registra()
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    Private Sub txtGriglia_ValueChanged(sender As Object, e As EventArgs) Handles txtGriglia.ValueChanged
        Registra()
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Aggiorna is raised before drawGrid, so the host's update runs before the grid is drawn.
        RaiseEvent Aggiorna(Me, New EventArgs)
        RaiseEvent drawGrid(Me, New EventArgs)
    End Sub

End Class
End Namespace
