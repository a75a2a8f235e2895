' Shows one month's list of electrical appliances in an editable grid and keeps the month's total
' energy in EnergiaConsumata. Each row holds a count, a power in watts, daily hours, days of use
' and the computed kWh. New_Load fills the grid from listaUtenze, Registra writes the rows back
' into a panel's monthly list, and Calcola recomputes every row's energy after each edit, load,
' deletion or preset. Each appliance's weekly on/off profile is kept as a string in the Tag of its
' hours cell: seven runs of 24 "0"/"1" characters, one run per day, joined by "|". Changes reach
' the host through Cambiato, and Blocca is raised both when the weekly-profile editor opens and
' when it closes.
Imports TERMOLOG.Archivi.Solare
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms
Namespace TERMOLOG.Solare
Public Class ctrConsumoDettagliato
    ''' <summary>
    ''' Grid column indices. Row 0 and column 0 are headers, so data starts at 1, and Calcola and
    ''' Registra use the same numbers as literals.
    ''' </summary>
    Private Enum eCol
        descrizione = 1
        numero = 2
        potenza = 3
        ore = 4
        giorni = 5
        energia = 6
    End Enum

    ''' <summary>
    ''' Read only by New_Load, so it must be set before that call; if it is Nothing, the grid is
    ''' cleared but not refilled.
    ''' </summary>
    Public Property listaUtenze As List(Of clUtenzaPhv)
    ''' <summary>
    ''' Total kWh of all rows that have a description, reset to zero and summed again by each
    ''' Calcola.
    ''' </summary>
    Public Property EnergiaConsumata As Double

    Public Event Cambiato(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event TuttiUguali(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event TuttiUgualiSoloUso(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Blocca(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Profile string taken by Copia. While it is non-empty, every grid selection change runs
    ''' Incolla, and only Copia sets or clears it.
    ''' </summary>
    Dim pCopiaUso As String = ""
    ''' <summary>
    ''' Hours value copied together with the profile, so that pasted rows keep hours and profile in
    ''' step.
    ''' </summary>
    Dim pCopiaUsoValore As Double
    Public Sub Copia()
        On Error Resume Next
        pCopiaUso = ""
        ' Copying needs a data row with a description; otherwise the buffer stays empty and
        ' pasting stays off.
        If gridApparecchi.CurrentCell.RowIndex > 0 Then
            If gridApparecchi(gridApparecchi.CurrentCell.RowIndex, eCol.descrizione).Text <> "" Then
                pCopiaUso = gridApparecchi(gridApparecchi.CurrentCell.RowIndex, eCol.ore).Tag
                pCopiaUsoValore = gridApparecchi(gridApparecchi.CurrentCell.RowIndex, eCol.ore).CellValue
            End If
        End If
    End Sub
    Public Sub Incolla()
        If pCopiaUso = "" Then Exit Sub
        Dim stRiga As Integer = gridApparecchi.Selections.Ranges(0).Top
        Dim endRiga As Integer = gridApparecchi.Selections.Ranges(0).Bottom
        Dim col As Integer = eCol.ore
        For i As Integer = stRiga To endRiga
            ' Only rows 1 through 7 of the selection receive the profile and hours; the header row
            ' and rows past 7 are left unchanged.
            If i > 0 AndAlso i <= 7 Then
                gridApparecchi(i, col).Tag = pCopiaUso
                gridApparecchi(i, col).CellValue = pCopiaUsoValore
            End If
        Next
        ' Recomputes the energies because the hours of the pasted rows have changed.
        Calcola()
    End Sub
    ''' <summary>
    ''' Returns the first row whose description is empty, e.g. 4 when rows 1 to 3 are filled, and
    ''' returns the row after the last one when no row is empty.
    ''' </summary>
    Private Function calcolaOffset() As Integer
        On Error Resume Next
        Dim offset As Integer = gridApparecchi.RowCount + 1
        For i As Integer = 1 To gridApparecchi.RowCount
            If gridApparecchi(i, 1).Text = "" Then
                offset = i
                Exit For
            End If
        Next
        Return offset
    End Function
    Private Sub initForm()
        On Error Resume Next
        btnAggiungi.Image = Global.My.Resources.Resources.aggiungi_16
        btnCalcolaOre.Image = Global.My.Resources.Resources.risultati_16
        btnSave.Image = Global.My.Resources.Resources.salva_16
        btnCopiaFormato.Image = Global.My.Resources.Resources.copia_16
        btnSerieStandard.Image = Global.My.Resources.Resources.unisci_pareti_16
        btnElimina.Image = Global.My.Resources.Resources.elimina_16
        btnNuovo.Image = My.Resources.nuovo_

        ' Applies the shared grid styling before the column-specific setup below overrides parts
        ' of it.
        Griglia.initGriglia(gridApparecchi, System.Drawing.Color.White, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))

        gridApparecchi.BeginUpdate()
        gridApparecchi.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        gridApparecchi.Properties.DisplayVertLines = False
        ' RowCount does not include header row 0, so the grid starts with one empty data row.
        gridApparecchi.RowCount = 1
        gridApparecchi.ColCount = 6


        gridApparecchi.DefaultRowHeight = 20
        ' Choices for the description combo box. ExclusiveChoiceList is False, so free text is
        ' also accepted; choosing an item fires CurrentCellCloseDropDown, which fills in defaults
        ' through AggiungiApparecchio.
        Dim SC As New Specialized.StringCollection
        SC.Add("Frigorifero")
        SC.Add("Congelatore")
        SC.Add("Forno elettrico")
        SC.Add("Lavastoviglie")
        SC.Add("Lavatrice")
        SC.Add("Scaldabagno")
        SC.Add("Televisore")
        SC.Add("Videoregistratore")
        SC.Add("Radio")
        SC.Add("Computer")
        SC.Add("Stampante")
        SC.Add("Fotocopiatrice")
        SC.Add("Apparecchio generico")

        gridApparecchi(0, eCol.descrizione).Text = "Apparecchio"
        gridApparecchi(0, eCol.descrizione).CellTipText = "Nome dell'apparecchio"
        gridApparecchi.SetColWidth(eCol.descrizione, eCol.descrizione, 200)
        gridApparecchi.ColStyles(eCol.descrizione).HorizontalAlignment = GridHorizontalAlignment.Left
        gridApparecchi.ColStyles(eCol.descrizione).CellType = GridCellTypeName.ComboBox
        gridApparecchi.ColStyles(eCol.descrizione).ChoiceList = SC
        gridApparecchi.ColStyles(eCol.descrizione).ExclusiveChoiceList = False
        gridApparecchi.ColStyles(eCol.descrizione).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Editable
        gridApparecchi.ColStyles(eCol.descrizione).ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.ShowCurrentRow

        gridApparecchi(0, eCol.potenza).Text = "W"
        gridApparecchi(0, eCol.potenza).CellTipText = "Potenza dell'apparecchiatura in Watt"
        gridApparecchi.SetColWidth(eCol.potenza, eCol.potenza, 60)
        gridApparecchi.ColStyles(eCol.potenza).HorizontalAlignment = GridHorizontalAlignment.Right
        gridApparecchi.ColStyles(eCol.potenza).Format = "#,##0"

        gridApparecchi(0, eCol.numero).Text = "Num"
        gridApparecchi(0, eCol.numero).CellTipText = "Numero di apparecchi"
        gridApparecchi.SetColWidth(eCol.numero, eCol.numero, 60)
        gridApparecchi.ColStyles(eCol.numero).HorizontalAlignment = GridHorizontalAlignment.Right
        gridApparecchi.ColStyles(eCol.numero).Format = "#,##0"

        gridApparecchi(0, eCol.ore).Text = "Ore"
        gridApparecchi(0, eCol.ore).CellTipText = "ore di funzionamento giornaliere"
        gridApparecchi.SetColWidth(eCol.ore, eCol.ore, 60)
        gridApparecchi.ColStyles(eCol.ore).HorizontalAlignment = GridHorizontalAlignment.Right
        gridApparecchi.ColStyles(eCol.ore).Format = "#,##0.0"

        gridApparecchi(0, eCol.giorni).Text = "Giorni"
        gridApparecchi(0, eCol.giorni).CellTipText = "giorni del mese di funzionamento"
        gridApparecchi.SetColWidth(eCol.giorni, eCol.giorni, 60)
        gridApparecchi.ColStyles(eCol.giorni).HorizontalAlignment = GridHorizontalAlignment.Right
        gridApparecchi.ColStyles(eCol.giorni).Format = "#,##0"

        gridApparecchi(0, eCol.energia).Text = "kWh"
        gridApparecchi(0, eCol.energia).CellTipText = "Energia consumata nel mese corrente dall'apparecchio"
        gridApparecchi.SetColWidth(eCol.energia, eCol.energia, 60)
        gridApparecchi.ColStyles(eCol.energia).HorizontalAlignment = GridHorizontalAlignment.Right
        ' The kWh column is static because only Calcola writes it.
        gridApparecchi.ColStyles(eCol.energia).CellType = GridCellTypeName.Static
        gridApparecchi.ColStyles(eCol.energia).Format = "#,##0.00"
        gridApparecchi.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        gridApparecchi.Font = Programma.fontNuovo
        gridApparecchi.EnableForwardCurrentCellControlKeyMessages(True)

        gridApparecchi(0, 1).Borders.Left = Griglia.bordoHeader
        sistemaRighe()
        gridApparecchi.EndUpdate()
    End Sub
    Public Sub SistemaLarghezza()
        On Error Resume Next
        ' Width left after columns 2 to 6. For example, a 500-wide grid with five 60-wide columns
        ' leaves 200 for the description, which is applied only when more than 50 remains.
        Dim tot As Single = gridApparecchi.GridBounds.Width - gridApparecchi.ColWidths.GetTotal(2, 6)
        If tot > 50 Then
            gridApparecchi.SetColWidth(eCol.descrizione, eCol.descrizione, tot)
        End If
    End Sub

    Public Sub SistemaAltezza()
        On Error Resume Next
    End Sub
    Public Sub New_Load(ByVal mese As String)
        On Error Resume Next
        ' The month name is used only for the caption.
        Label1.Text = String.Format("Elenco degli apparecchi del mese di {0}", mese.ToUpper)
        gridApparecchi.BeginUpdate()
        ' Clears every data row but keeps header row 0, so stale rows cannot survive a reload.
        gridApparecchi.Model.ClearCells(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Rows(1, gridApparecchi.RowCount), False)
        If listaUtenze IsNot Nothing Then
            Dim riga As Integer = 1
            ' Resets to one row and then adds one per appliance. For n appliances this gives
            ' RowCount n+1, with rows 1 to n filled and an empty last row for a new entry.
            gridApparecchi.RowCount = 1

            For Each u As clUtenzaPhv In listaUtenze
                gridApparecchi.RowCount += 1
                gridApparecchi(riga, eCol.descrizione).Text = u.Descrizione
                ' The protected flag rides in the description Tag, and Registra reads it back from
                ' there.
                gridApparecchi(riga, eCol.descrizione).Tag = u.Protetto
                gridApparecchi(riga, eCol.numero).CellValue = u.Numero
                gridApparecchi(riga, eCol.potenza).CellValue = u.Potenza
                gridApparecchi(riga, eCol.potenza).Format = "#,##0"
                gridApparecchi(riga, eCol.ore).CellValue = u.Durata
                gridApparecchi(riga, eCol.ore).Format = "#,##0.0"
                gridApparecchi(riga, eCol.giorni).CellValue = u.NggUtilizzo
                gridApparecchi(riga, eCol.giorni).Format = "0"

                ' An empty Tag means there is no weekly profile, and Registra then leaves
                ' UsoSettimanale unset.
                gridApparecchi(riga, eCol.ore).Tag = ""
                If u.UsoSettimanale IsNot Nothing Then
                    Dim usoSettimanale As String = ""
                    ' Encodes each day's Boolean array as "1"/"0" characters and puts "|" between
                    ' days but not after the last, so seven 24-hour days give 7×24+6 = 174
                    ' characters.
                    For i As Integer = 0 To u.UsoSettimanale.Count - 1
                        For h As Integer = 0 To u.UsoSettimanale(i).Length - 1
                            If u.UsoSettimanale(i)(h) Then
                                usoSettimanale += "1"
                            Else
                                usoSettimanale += "0"
                            End If
                        Next
                        If i < u.UsoSettimanale.Count - 1 Then usoSettimanale += "|"
                    Next
                    gridApparecchi(riga, eCol.ore).Tag = usoSettimanale
                End If

                riga += 1
            Next
        End If
        sistemaRighe()
        gridApparecchi.EndUpdate()
        Calcola()
    End Sub
    Public Sub Registra(ByRef Pannello As clSolarePhv, ByVal mese As Integer, Optional ByVal skipProtetti As Boolean = False)
        On Error Resume Next
        ' Month 0 ends here without touching the panel.
        If mese = 0 Then Exit Sub 'un errore.....quindi esco
        ' Replaces the month's whole list, so only the rows written below remain.
        Pannello.ListaUtenzeMensile(mese) = New List(Of clUtenzaPhv)
        For r As Integer = 1 To gridApparecchi.RowCount
            If gridApparecchi(r, 1).Text <> "" Then
                Dim u As New clUtenzaPhv
                u.Descrizione = gridApparecchi(r, 1).Text
                u.Protetto = gridApparecchi(r, 1).Tag
                ' With skipProtetti, protected rows are left out of the rebuilt list entirely.
                If u.Protetto AndAlso skipProtetti Then
                    Continue For
                End If
                u.Numero = gridApparecchi(r, 2).CellValue
                u.Potenza = gridApparecchi(r, 3).CellValue
                u.Durata = gridApparecchi(r, 4).CellValue
                u.NggUtilizzo = gridApparecchi(r, 5).CellValue

                Dim uso As String = ""
                uso = gridApparecchi(r, 4).Tag 'uso settimanale
                If uso <> "" Then
                    u.UsoSettimanale = New List(Of Boolean())
                    Dim usoGiornaliero() As Boolean
                    ' Each "|" segment becomes one 24-element array, and hour h is on when
                    ' character h is "1"; the number of days follows the number of segments.
                    Dim giornata() As String = uso.Split("|")
                    For i As Integer = 0 To giornata.Length - 1 'DIM=7=giorni della settimana
                        ReDim usoGiornaliero(23)
                        For h As Integer = 0 To 23
                            usoGiornaliero(h) = giornata(i)(h) = "1"
                        Next
                        u.UsoSettimanale.Add(usoGiornaliero)
                    Next
                End If

                Pannello.ListaUtenzeMensile(mese).Add(u)
            End If
        Next
    End Sub
    Private Sub Calcola()
        On Error Resume Next
        EnergiaConsumata = 0
        Dim energia As Double = 0
        ' Energy per described row is watts × count × hours × days / 1000. For example, 100 W × 1
        ' × 8 h × 30 days = 24000 Wh, which is 24 kWh. Rows without a description add nothing and
        ' have their kWh cell blanked.
        For r As Integer = 1 To gridApparecchi.RowCount
            energia = 0
            If gridApparecchi(r, 1).Text <> "" Then 'escludo tutte le righe senza apparecchio
                energia = gridApparecchi(r, 3).CellValue 'potenza dell'apparecchio
                energia *= gridApparecchi(r, 2).CellValue 'numero 
                energia *= gridApparecchi(r, 4).CellValue 'ore 
                energia *= gridApparecchi(r, 5).CellValue 'giorni d'uso
                EnergiaConsumata += energia / 1000
            End If
            If gridApparecchi(r, 1).Text <> "" Then
                gridApparecchi(r, 6).CellValue = CDbl(energia / 1000)
                gridApparecchi(r, 6).Format = "#,##0.00"
            Else
                gridApparecchi(r, 6).Text = ""
            End If

        Next
    End Sub
    Private Sub btnElimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        If MsgBox("Cancello le righe selezionate?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then Exit Sub
        Elimina()
    End Sub
    Private Sub btnNuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        If MsgBox("Cancello tutte le righe?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then Exit Sub
        ' Selects all data rows so that Elimina, which acts on the first selection range, removes
        ' them all.
        gridApparecchi.Selections.Ranges.Clear()
        gridApparecchi.Selections.Ranges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Rows(1, gridApparecchi.RowCount))
        Elimina()
    End Sub
    Private Sub btnCopiaFormato_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopiaFormato.Click
    End Sub

    Private Sub gridApparecchi_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridApparecchi.CurrentCellKeyPress
        On Error Resume Next
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            ' Mid(1.1, 2, 1) takes the decimal separator from the text form of 1.1 under the
            ' current culture. A typed "." or "," that differs from it is swallowed and that
            ' separator is appended instead, so either key enters a decimal point.
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Mid(1.1, 2, 1))) Then
                e.Handled = True
                With CType(gridApparecchi.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                    ' Append the character.
                    .ControlText += Trim(Mid(1.1, 2, 1))
                    ' Place the cursor at the end.
                    .TextBox.SelectionStart = .TextBox.TextLength
                    .TextBox.SelectionLength = 1
                End With
            End If
        End If
    End Sub
    Private Sub gridApparecchi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridApparecchi.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                ' Answering No marks the key as handled so the grid takes no further action on
                ' Delete.
                If MsgBox("Cancello le righe selezionate?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                    e.Handled = True
                    Exit Sub
                End If
                Elimina()
            Case Keys.Insert

        End Select
    End Sub
    Private Sub Elimina()
        On Error Resume Next
        ' Only the first selection range is used. A range starting at header row 0 removes
        ' nothing, but the totals are still recomputed and Cambiato is still raised.
        Dim stRiga As Integer = gridApparecchi.Selections.Ranges(0).Top
        Dim endRiga As Integer = gridApparecchi.Selections.Ranges(0).Bottom
        If stRiga > 0 AndAlso endRiga > 0 Then
            gridApparecchi.Rows.RemoveRange(stRiga, endRiga)
        End If
        Calcola()
        RaiseEvent Cambiato(Me, New EventArgs)
    End Sub
    Private Sub gridApparecchi_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles gridApparecchi.CurrentCellCloseDropDown
        On Error Resume Next
        If gridApparecchi.CurrentCell.ColIndex = eCol.descrizione Then
            ' Trimming and upper-casing make list choices match the Case labels of
            ' AggiungiApparecchio; for example, "Frigorifero" becomes "FRIGORIFERO".
            Dim testo As String = CStr(gridApparecchi.CurrentCell.Renderer.ControlText).Trim.ToUpper
            AggiungiApparecchio(testo, gridApparecchi.CurrentCell.RowIndex, 1, Date.DaysInMonth(2010, gridApparecchi.CurrentCell.RowIndex))
            Calcola()
            ' After the defaults are filled in, the cursor moves to the days column of the same
            ' row.
            gridApparecchi.CurrentCell.MoveTo(gridApparecchi.CurrentCell.RowIndex, eCol.giorni, GridSetCurrentCellOptions.SetFocus)
            sistemaRighe()
        End If
    End Sub
    ''' <summary>
    ''' Fills count, power, daily hours, days and weekly profile of one row from a preset.
    ''' Unrecognised text leaves power and hours at 0 with an all-zero profile, so the row
    ''' contributes 0 kWh.
    ''' </summary>
    Private Sub AggiungiApparecchio(ByVal testo As String, ByVal riga As Integer, Optional ByVal numero As Integer = 1, Optional ByVal giorni As Integer = 1)
        Dim potenza As Double, oreGiornaliere As Double
        Dim Ore1a5 As String = "000000000000000000000000"
        Dim Ore6_7 As String = "000000000000000000000000"
        Dim UsoSettimanale As String = ""
        Select Case testo
            Case "FRIGORIFERO"
                potenza = 100 : oreGiornaliere = 8
                Ore1a5 = "111111111111111111111111"
                Ore6_7 = Ore1a5
            Case "CONGELATORE"
                potenza = 300 : oreGiornaliere = 8
                Ore1a5 = "111111111111111111111111"
                Ore6_7 = Ore1a5
            Case "FORNO ELETTRICO"
                potenza = 1500 : oreGiornaliere = 1
                Ore1a5 = "000000000000000000110000"
                Ore6_7 = "000000000000000001110000"
            Case "LAVASTOVIGLIE"
                potenza = 440 : oreGiornaliere = 1.5
                Ore1a5 = "000000000000000000110000"
                Ore6_7 = Ore1a5
            Case "LAVATRICE"
                potenza = 600 : oreGiornaliere = 1
                Ore1a5 = "000000000000000000110000"
                Ore6_7 = "000000011000000000110000"
            Case "SCALDABAGNO"
                potenza = 300 : oreGiornaliere = 8
                Ore1a5 = "000000000000000000110000"
                Ore6_7 = "000000011000000001110000"
            Case "TELEVISORE"
                potenza = 100 : oreGiornaliere = 3.5
                Ore1a5 = "000000010000110001110000"
                Ore6_7 = "000000011111110001110000"
            Case "VIDEOREGISTRATORE"
                potenza = 75 : oreGiornaliere = 1.5
                Ore1a5 = "000000000000000000110000"
                Ore6_7 = "000000000000000011110000"
            Case "RADIO"
                potenza = 50 : oreGiornaliere = 1
                Ore1a5 = "000000010000110001110000"
                Ore6_7 = "000000011111110001110000"
            Case "COMPUTER"
                potenza = 150 : oreGiornaliere = 4
                Ore1a5 = "000000010000110001110000"
                Ore6_7 = "000000011111110001110000"
            Case "STAMPANTE"
                ' No weekend profile is set for this case or the next, so Ore6_7 stays all zeros
                ' and days 6 and 7 are off.
                potenza = 550 : oreGiornaliere = 4
                Ore1a5 = "000000000111111110000000"
            Case "FOTOCOPIATRICE"
                potenza = 300 : oreGiornaliere = 4
                Ore1a5 = "000000000111111110000000"
        End Select
        ' Days 1 to 5 take Ore1a5 and days 6 and 7 take Ore6_7, joined by "|" into the same
        ' seven-segment format that New_Load writes and LeggiUso reads.
        For i As Integer = 1 To 7
            If i <= 5 Then
                UsoSettimanale += Ore1a5
            Else
                UsoSettimanale += Ore6_7
            End If
            If i <> 7 Then UsoSettimanale += "|"
        Next
        gridApparecchi(riga, eCol.numero).CellValue = numero
        gridApparecchi(riga, eCol.potenza).CellValue = potenza
        gridApparecchi(riga, eCol.ore).CellValue = oreGiornaliere
        gridApparecchi(riga, eCol.ore).Tag = UsoSettimanale
        gridApparecchi(riga, eCol.giorni).CellValue = giorni
    End Sub

    ''' <summary>
    ''' Every committed cell edit recomputes the energies and notifies the host.
    ''' </summary>
    Private Sub gridApparecchi_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridApparecchi.CurrentCellEditingComplete
        Calcola()
        RaiseEvent Cambiato(Me, New EventArgs)
    End Sub
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    ''' <summary>
    ''' Keeps the description column filling the width left over after a resize.
    ''' </summary>
    Private Sub ctrConsumoDettagliato_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        SistemaLarghezza()
    End Sub


    ''' <summary>
    ''' Enters weekly-profile mode for the current row if it has a description. The toolbar is
    ''' swapped for Save/Annulla and the editor shows that row's profile. Leaving through btnSave or
    ''' btnAnnulla raises Blocca again and restores the toolbar through EsciDaOre.
    ''' </summary>
    Private Sub btnCalcolaOre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalcolaOre.Click
        On Error Resume Next
        If gridApparecchi.CurrentCell.RowIndex > 0 Then
            If gridApparecchi(gridApparecchi.CurrentCell.RowIndex, eCol.descrizione).Text <> "" Then
                RaiseEvent Cambiato(Me, e)
                Me.SuspendLayout()
                btnSave.Visible = True
                btnAnnulla.Visible = True
                btnAggiungi.Visible = False
                btnCalcolaOre.Visible = False
                btnCopiaFormato.Visible = False
                btnSerieStandard.Visible = False
                btnElimina.Visible = False
                btnNuovo.Visible = False

                CtrConsumoSettimanale1.Visible = True
                ' The profile shown is read from the Tag of the current row in the grid.
                CtrConsumoSettimanale1.Uso = LeggiUso(gridApparecchi(gridApparecchi.CurrentCell.RowIndex, eCol.ore).Tag)
                CtrConsumoSettimanale1.New_Load(gridApparecchi(gridApparecchi.CurrentCell.RowIndex, eCol.descrizione).Text)
                RaiseEvent Blocca(Me, e)
                Me.ResumeLayout()
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        On Error Resume Next
        ' Writes the edited profile and its hour count back into the current row, so the current
        ' cell must still be the row that was opened.
        gridApparecchi(gridApparecchi.CurrentCell.RowIndex, eCol.ore).Tag = CtrConsumoSettimanale1.Registra()
        gridApparecchi(gridApparecchi.CurrentCell.RowIndex, eCol.ore).CellValue = CtrConsumoSettimanale1.UsoInOre.ToString("N1")
        Calcola()
        RaiseEvent Cambiato(Me, e)
        RaiseEvent Blocca(Me, e)
        EsciDaOre()
    End Sub
    Private Function LeggiUso(ByVal uso As String) As List(Of Boolean())
        ' An empty profile yields Nothing instead of an empty list.
        If uso = "" Then Return Nothing
        Dim lista As New List(Of Boolean())
        ' Decodes the same "|"-separated 0/1 format that Registra decodes, giving one 24-element
        ' array per segment.
        For Each giorno As String In uso.Split("|")
            Dim usoGiornaliero(23) As Boolean
            For h As Integer = 0 To 23
                usoGiornaliero(h) = giorno(h) = "1"
            Next
            lista.Add(usoGiornaliero)
        Next
        Return lista
    End Function
    Private Sub EsciDaOre()
        On Error Resume Next
        CtrConsumoSettimanale1.Visible = False
        btnSave.Visible = False
        btnAnnulla.Visible = False
        btnAggiungi.Visible = True
        btnCalcolaOre.Visible = True
        btnCopiaFormato.Visible = True
        btnSerieStandard.Visible = True
        btnElimina.Visible = True
        btnNuovo.Visible = True
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        RaiseEvent Blocca(Me, e)
        EsciDaOre()
    End Sub

    ''' <summary>
    ''' Adds the home preset starting at the first empty row. For example, with rows 1 to 3 filled,
    ''' calcolaOffset returns 4 and the six items go into rows 4 to 9, while RowCount grows by one
    ''' per item.
    ''' </summary>
    Private Sub btnSerieStandard_Appartamento_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSerieStandard_Appartamento.Click
        On Error Resume Next
        Dim L As New List(Of String)
        L.Add("FRIGORIFERO")
        L.Add("LAVATRICE")
        L.Add("LAVASTOVIGLIE")
        L.Add("TELEVISORE")
        L.Add("RADIO")
        L.Add("COMPUTER")
        Dim offset As Integer = calcolaOffset() - 1
        For i As Integer = 1 To L.Count
            gridApparecchi.RowCount += 1
            AggiungiApparecchio(L(i - 1), i + offset, 1, Date.DaysInMonth(2010, i))
            ' The description is shown in proper case, for example "Lavastoviglie".
            gridApparecchi(i + offset, 1).CellValue = StrConv(L(i - 1), VbStrConv.ProperCase)
        Next
        sistemaRighe()
        Calcola()
        RaiseEvent Cambiato(Me, New EventArgs)
    End Sub

    Private Sub btnSerieStandard_Ufficio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSerieStandard_Ufficio.Click
        On Error Resume Next
        Dim L As New List(Of String)
        L.Add("COMPUTER")
        L.Add("STAMPANTE")
        L.Add("FOTOCOPIATRICE")
        L.Add("FRIGORIFERO")
        L.Add("TELEVISORE")
        Dim Numero As Integer
        Dim offset As Integer = calcolaOffset() - 1
        For i As Integer = 1 To L.Count
            gridApparecchi.RowCount += 1
            Numero = 1
            ' The office preset uses five computers and one of each other item, all with 21 days
            ' of use.
            If L(i - 1) = "COMPUTER" Then Numero = 5
            AggiungiApparecchio(L(i - 1), i + offset, Numero, 21)
            gridApparecchi(i + offset, 1).CellValue = StrConv(L(i - 1), VbStrConv.ProperCase)
        Next
        sistemaRighe()
        Calcola()
        RaiseEvent Cambiato(Me, New EventArgs)
    End Sub

    Private Sub btnCopiaFormato_Tutto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopiaFormato_Tutto.Click
        RaiseEvent TuttiUguali(Me, e)
    End Sub
    Private Sub btnCopiaFormato_Uso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopiaFormato_Uso.Click
        On Error Resume Next
        Dim riga As Integer = gridApparecchi.CurrentCell.RowIndex
        If riga <= 0 Then Exit Sub
        If gridApparecchi(riga, eCol.descrizione).Text = "" Then Exit Sub
        ' The sender passed is a string of row and description, for example "3|Computer", not the
        ' control.
        RaiseEvent TuttiUgualiSoloUso(riga.ToString & "|" & gridApparecchi(riga, eCol.descrizione).Text, e)
    End Sub
    Private Sub btnCopiaFormato_Formato_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopiaFormato_Formato.Click
        Copia()
    End Sub
    Private Sub gridApparecchi_SelectionChanged(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridSelectionChangedEventArgs) Handles gridApparecchi.SelectionChanged
        ' While the copy buffer is set, each change of selection pastes into the newly selected
        ' rows.
        If pCopiaUso <> "" Then Incolla()
    End Sub

    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        On Error Resume Next
        gridApparecchi.RowCount += 1
        sistemaRighe()
    End Sub

    ''' <summary>
    ''' Redraws the light-grey left border of the description column and the right border of the
    ''' last column on every row, then refits the widths, so that rows added later get the same
    ''' borders.
    ''' </summary>
    Private Sub sistemaRighe()
        'imposto i bordi grigi alle caselle che mancano
        For i As Integer = 1 To gridApparecchi.RowCount
            gridApparecchi(i, eCol.descrizione).Borders.ResetLeft()
            gridApparecchi(i, eCol.descrizione).Borders.Left = Griglia.bordoGrigioChiaro

            gridApparecchi(i, eCol.descrizione).Borders.ResetRight()
            gridApparecchi(i, gridApparecchi.ColCount).Borders.Right = Griglia.bordoGrigioChiaro

        Next
        SistemaLarghezza()

    End Sub

    Private Sub btnCopiaFormato_Inverti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopiaFormato_Inverti.Click
        On Error Resume Next
        Dim riga As Integer = gridApparecchi.CurrentCell.RowIndex
        If riga <= 0 Then Exit Sub
        If gridApparecchi(riga, 1).Text = "" Then Exit Sub
        Dim usoUno As String = gridApparecchi(riga, eCol.ore).Tag
        Dim usoDue As String = ""
        'verifico che ci siano della acsella pari ad acceso
        Dim c As Double
        ' Flips every "0" and "1" and keeps the "|" separators. c counts the hours switched on,
        ' and dividing by 7 gives the average daily hours; for example, a profile on 5 hours a day
        ' becomes 19 × 7 = 133, and 133 / 7 = 19.
        For i As Integer = 0 To usoUno.Length - 1
            If usoUno(i) = "0" Then
                usoDue += "1"
                c += 1
            ElseIf usoUno(i) = "1" Then
                usoDue += "0"
            Else
                usoDue += usoUno(i)
            End If
        Next
        gridApparecchi(riga, eCol.ore).CellValue = c / 7
        gridApparecchi(riga, eCol.ore).Tag = usoDue
        RaiseEvent Cambiato(Me, New EventArgs)
        Calcola()
    End Sub
    ''' <summary>
    ''' Repeats one 24-character day seven times, joined by "|", so every day of the week gets the
    ''' same profile.
    ''' </summary>
    Private Function CreaProgrammazioneSettimanale(ByVal s As String) As String
        Dim us As String = ""
        For i As Integer = 1 To 7
            us += s
            If i < 7 Then us += "|"
        Next
        Return us
    End Function
    Private Sub btnCopiaFormato_Mattina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles btnCopiaFormato_Mattina.Click
        On Error Resume Next
        Dim riga As Integer = gridApparecchi.CurrentCell.RowIndex

        If riga <= 0 Then Exit Sub
        If gridApparecchi(riga, 1).Text = "" Then Exit Sub
        'una mattinata
        Dim s As String = "000000011111000000000000"
        gridApparecchi(riga, eCol.ore).Tag = CreaProgrammazioneSettimanale(s)
        gridApparecchi(riga, eCol.ore).CellValue = 5
        RaiseEvent Cambiato(Me, New EventArgs)
        Calcola()
    End Sub

    Private Sub btnCopiaFormato_Pomeriggio_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnCopiaFormato_Pomeriggio.Click
        On Error Resume Next
        Dim riga As Integer = gridApparecchi.CurrentCell.RowIndex

        If riga <= 0 Then Exit Sub
        If gridApparecchi(riga, 1).Text = "" Then Exit Sub
        ' Hours 12 to 17 are on, which matches the 6 hours set below.
        Dim s As String = "000000000000111111000000"
        gridApparecchi(riga, eCol.ore).Tag = CreaProgrammazioneSettimanale(s)
        gridApparecchi(riga, eCol.ore).CellValue = 6
        RaiseEvent Cambiato(Me, New EventArgs)
        Calcola()
    End Sub

    Private Sub btnCopiaFormato_Sera_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnCopiaFormato_Sera.Click
        On Error Resume Next
        Dim riga As Integer = gridApparecchi.CurrentCell.RowIndex

        If riga <= 0 Then Exit Sub
        If gridApparecchi(riga, 1).Text = "" Then Exit Sub
        ' Hours 18 to 22 are on, which matches the 5 hours set below.
        Dim s As String = "000000000000000000111110"
        gridApparecchi(riga, eCol.ore).Tag = CreaProgrammazioneSettimanale(s)
        gridApparecchi(riga, eCol.ore).CellValue = 5
        RaiseEvent Cambiato(Me, New EventArgs)
        Calcola()
    End Sub
End Class
End Namespace
