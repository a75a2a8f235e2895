' Shows and edits a plant's heat emitters (pImpianto) for a building (pEdificio) in three tabs.
' Radiators are handled here in two grids; panels and fan coils go to list controls that are
' created on first use. MostraRadiatori fills foglioRAD (sizing and correction settings) and
' foglioRADTipo (catalogue data) row by row in lockstep. It stores each radiator's GUID in the Tag
' of column 1 and its room GUID in the Tag of column 2 of foglioRAD, and every handler finds the
' radiator again by that GUID and writes into the clRadiatore object. btnFind and pModo drive a
' search mode that copies a catalogue model onto the selected radiators, and checkValori checks
' that each room's load shares add up to 100%.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti.CostantiColori
Namespace TERMOLOG.Impianti
Public Class frmEmettitori

    ''' <summary>
    ''' The plant whose radiators, panels and fan coils are shown; it must be set by the caller
    ''' before the form loads, because the Load handler and every grid handler read it.
    ''' </summary>
    Public pImpianto As Archivi.clImpianto2
    ''' <summary>
    ''' The building whose levels (Livelli) group the radiator rows; MostraRadiatori walks its
    ''' levels in order and also passes it to the panel and fan-coil controls.
    ''' </summary>
    Public pEdificio As Archivi.Edificio.Edificio
    Public livello As String

    ''' <summary>
    ''' Entry order matters: the position of a text in this list is the value stored in
    ''' clRadiatore.PosizioneTubi, so MostraRadiatori reads pRadAttacchi(index) and the drop-down
    ''' handler writes IndexOf(text); the same holds for the paint and protection lists below.
    ''' </summary>
    Dim pRadAttacchi As New Specialized.StringCollection
    Dim pRadVernice As New Specialized.StringCollection
    Dim pRadProtezione As New Specialized.StringCollection

    ''' <summary>
    ''' Created on the first search and then reused; it is docked inside PanelRAD and brought to the
    ''' front over the grids while the form is in selection mode.
    ''' </summary>
    Private WithEvents ctrFindRad As Archivi.ctrViewRadiatori
    Private WithEvents ctrPannelli As ctrElencoPannelli
    Private WithEvents ctrVentilo As ctrElencoVentilconvettore

    ''' <summary>
    ''' Set once a tab's content has been loaded, so switching back to that tab does not rebuild it;
    ''' the Load handler sets them before calling the tab handler so that the content is not loaded
    ''' twice.
    ''' </summary>
    Private pokrad As Boolean
    Private pokpan As Boolean
    Private pokvent As Boolean

    ''' <summary>
    ''' Only radiatori and selezione_radiatori are assigned in this form; btnFind_CheckedChanged
    ''' switches between the two, and the Escape key leaves any selection mode by unchecking
    ''' btnFind.
    ''' </summary>
    Private pModo As E_MODO = E_MODO.radiatori

    'larghezze gride radiatori
    Private Const cwNum = 80
    ''' <summary>
    ''' MostraRadiatori gives the Locale column whatever width is left after six columns of cwNum
    ''' and three of cwRad, which is the split that initGridRadiatori makes for columns 2 to 10.
    ''' </summary>
    Private Const cwRad = 120

    'larghezze gride radiatori tipo
    Private Const cwNumTipo = 80
    Private Const cwRadTipo = 160

    ''' <summary>
    ''' Tracks whether the grids are editable (radiatori) or covered by the catalogue search
    ''' (selezione_*), where the rest of the form is disabled.
    ''' </summary>
    Private Enum E_MODO
        radiatori
        pannelli
        ventilconvettori
        selezione_radiatori
        selezione_pannelli
        selezione_ventilconvettori
    End Enum

    ''' <summary>
    ''' Column indices of foglioRAD; column 0 is hidden, so the data starts at 1. The Tag of column
    ''' locale holds the radiator GUID and the Tag of column terminale holds the room GUID, which is
    ''' why several handlers read columns 1 and 2 by number.
    ''' </summary>
    Private Enum e_col
        locale = 1
        terminale = 2
        elementi = 3
        carico = 4
        maggiorazione = 5
        L = 6
        attacchi = 7
        protezione = 8
        vernice = 9
        altezza = 10
    End Enum
    ''' <summary>
    ''' Column indices of foglioRADTipo; its rows match foglioRAD row for row, so handlers read the
    ''' radiator GUID from foglioRAD even when the user is working in this grid.
    ''' </summary>
    Private Enum e_colTipo
        locale = 1
        terminale = 2
        marca = 3
        modello = 4
        tipo = 5
        Qn = 6
        n = 7
    End Enum
    ''' <summary>
    ''' initForm runs after InitializeComponent because it sets up the grids and panels that the
    ''' designer code creates.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub
    ''' <summary>
    ''' A seconda del tasto da stampare, mostra il foglio appropriato, o abilita la selezione
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click, ButtonItem2.Click, ButtonItem3.Click, ButtonItem4.Click
        ' Errors are skipped, which matters here because sender is an Object and sender.Checked is
        ' resolved only at run time. All four items are unchecked first and only the sender is
        ' checked at the end, so exactly one stays highlighted. Items 1 to 3 select a sheet
        ' through the radio buttons, and item 4 starts the catalogue search.
        On Error Resume Next

        'Disabilita tutte le scelte
        ButtonItem1.Checked = False
        ButtonItem2.Checked = False
        ButtonItem3.Checked = False
        ButtonItem4.Checked = False

        Select Case True
            Case sender Is ButtonItem1
                radioRADTermo.Checked = True
            Case sender Is ButtonItem2
                radioRADdb.Checked = True
            Case sender Is ButtonItem3
                radRADEfficienza.Checked = True
            Case sender Is ButtonItem4
                btnFind.PerformClick()
        End Select
        'And Then abilita quella che interessa
        sender.Checked = True

    End Sub
    ''' <summary>
    ''' Handles all three radio buttons: thermal sheet, catalogue sheet or efficiency view. The
    ''' efficiency control is reloaded each time it is shown, with Confronta turned off. btnFind is
    ''' hidden only for that view, because the search applies to the grids.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles radioRADTermo.CheckedChanged, radioRADdb.CheckedChanged, radRADEfficienza.CheckedChanged

        On Error Resume Next

        btnFind.Visible = True

        If radioRADTermo.Checked Then
            Me.foglioRAD.BringToFront()
        ElseIf radioRADdb.Checked Then
            Me.foglioRADTipo.BringToFront()
        ElseIf radRADEfficienza.Checked Then
            CtrEfficienzaRadiatori1.Confronta = False
            CtrEfficienzaRadiatori1.New_Load()
            CtrEfficienzaRadiatori1.BringToFront()
            btnFind.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' A seconda del valore del pulsante mostra o nasconde la gride in cui cercare i radiatori
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFind_CheckedChanged(sender As Object, e As EventArgs) Handles btnFind.CheckedChanged
        ' Toggles search mode. In radiatori mode, checking the button creates the search control
        ' once, reloads it, positions it on pIdRad (the catalogue id of the last double-clicked
        ' radiator, 0 if none) and disables the rest of the form; unchecking puts the grids back.
        ' In selezione_radiatori mode, any change of the button returns to radiatori mode. Panel
        ' and fan-coil modes do nothing here.
        On Error Resume Next

        Select Case pModo
            Case E_MODO.radiatori
                If btnFind.Checked Then
                    If ctrFindRad Is Nothing Then
                        ctrFindRad = New Archivi.ctrViewRadiatori
                        ctrFindRad.Dock = DockStyle.Fill

                        PanelRAD.Controls.Add(ctrFindRad)
                    End If
                    ctrFindRad.BringToFront()
                    ctrFindRad.New_Load()

                    ctrFindRad.Search(pIdRad)

                    pModo = E_MODO.selezione_radiatori
                    AbilitaForm(False)
                Else
                    ctrFindRad.SendToBack()
                    pModo = E_MODO.radiatori

                    AbilitaForm(True)
                End If
            Case E_MODO.pannelli
            Case E_MODO.ventilconvettori
            Case E_MODO.selezione_radiatori
                ctrFindRad.SendToBack()
                pModo = E_MODO.radiatori

                AbilitaForm(True)
        End Select
    End Sub
    ''' <summary>
    ''' Gestisce la chiusura del control di ricerca
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctrFindRad_Close(sender As Object, e As EventArgs) Handles ctrFindRad.Close
        ' Unchecking btnFind goes through btnFind_CheckedChanged, which hides the search control
        ' and re-enables the form, so closing the control and pressing Escape follow the same
        ' path.
        btnFind.Checked = False
    End Sub
    ''' <summary>
    ''' Copies the catalogue radiator chosen in the search control onto every radiator in the
    ''' selected rows of the visible grid.
    ''' </summary>
    Private Sub ctrFindRad_ElementSelected(sender As Object, e As EventArgs) Handles ctrFindRad.ElementSelected
        On Error Resume Next

        'va applicato l'oggetto identificato da pIdRad all'elemento impianto selezionato
        Dim elementoGUID As String
        Dim currentGrid As Syncfusion.Windows.Forms.Grid.GridControl
        Dim startRigaSelezione As Integer
        Dim endRigaSelezione As Integer
        Dim i As Integer

        ' Only the two grid sheets take part; with the efficiency view selected there are no rows
        ' to update.
        If radioRADTermo.Checked Then
            currentGrid = foglioRAD
        ElseIf radioRADdb.Checked Then
            currentGrid = foglioRADTipo
        Else
            Exit Sub
        End If

        ' Only the first selection range is used; without one, the current cell's row counts
        ' alone. A result of -1 for both means nothing is selected.
        If currentGrid.Selections.Ranges.Count > 0 Then
            startRigaSelezione = currentGrid.Selections.Ranges(0).Top
            endRigaSelezione = currentGrid.Selections.Ranges(0).Bottom
        Else
            startRigaSelezione = currentGrid.CurrentCell.RowIndex
            endRigaSelezione = startRigaSelezione
        End If
        If startRigaSelezione = -1 And endRigaSelezione = -1 Then
            MsgBox("Non ha selezionato nessun radiatore da sostituire. Selezione le righe che corrispondono ai radiatori che intendi sostituire, poi ripeti la selezione", vbInformation, My.Resources.ATTENZIONE)

            'Mostra il foglio dei terminali a database
            ButtonItem2.RaiseClick()

            Exit Sub
        End If
        ' Row 0 is the header, so it is skipped. Rows above RowCount are skipped too, because a
        ' selection range can extend past the data.
        For i = startRigaSelezione To endRigaSelezione
            If i <= 0 OrElse i > currentGrid.RowCount Then Continue For
            elementoGUID = foglioRAD(i, 1).Tag

            ' Level header rows carry no radiator GUID and are left alone.
            If elementoGUID <> "" Then
                Dim rad As Archivi.clRadiatore

                rad = pImpianto.collOggetti.Find(elementoGUID)

                ' readFromDB replaces the radiator with the catalogue data for ctrFindRad.id, so
                ' the radiator's own code and GUID are saved first and written back afterwards.
                ' This keeps the object identified within the plant and matched to its grid row.
                Dim cd As String = rad.codice
                Dim gd As String = rad.GUID

                If rad IsNot Nothing Then
                    rad.readFromDB(ctrFindRad.id, Nothing)
                    rad.codice = cd
                    rad.GUID = gd

                    ' Column 6 is L and column 3 is the element count, so the new length is the
                    ' new per-element size c times the count; for example, c = 80 and 10 elements
                    ' gives 800. The catalogue columns of the matching foglioRADTipo row are
                    ' refreshed as well.
                    foglioRAD(i, 6).CellValue = rad.c * foglioRAD(i, 3).CellValue
                    foglioRADTipo(i, e_colTipo.marca).Text = rad.Marca
                    foglioRADTipo(i, e_colTipo.modello).Text = rad.Modello
                    foglioRADTipo(i, e_colTipo.tipo).Text = rad.Tipo
                    foglioRADTipo(i, e_colTipo.n).Text = rad.n.ToString("N3")
                    foglioRADTipo(i, e_colTipo.Qn).Text = rad.Qn.ToString("N0")
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Gestione degli stil verso le varie label per visualizzare i vari 
    ''' tematismi
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles TABRad.LinkClicked, TABPan.LinkClicked, TABVent.LinkClicked
        ' Switches between the radiator, panel and fan-coil tabs by showing one panel and hiding
        ' the other two. Each tab's content is loaded only on its first visit (the pok* flags).
        ' The active tab's label is shown in bold. pLastIndex records 0, 1 or 2 for the
        ' form-closing handler to save. btnHamburger is enabled only on the radiator tab.
        On Error Resume Next

        ' Layout is suspended so the three visibility changes and font changes are drawn at once
        ' when ResumeLayout runs at the end.
        Me.SuspendLayout()


        Select Case True
            Case sender Is TABRad
                ' Cambia visibilità dei vari pannelli
                PanelRAD.Visible = True
                PanelPAN.Visible = False
                PanelVEN.Visible = False

                If Not pokrad Then MostraRadiatori()
                pokrad = True
                ' Cambia colore agli stili di visualizzazione
                TABRad.Font = Strumenti.Programma.fontNuovo12Bold
                TABPan.Font = Strumenti.Programma.fontNuovo12
                TABVent.Font = Strumenti.Programma.fontNuovo12

                ' Indico solo se si possono cercar e terminali
                btnHamburger.Enabled = True

                pLastIndex = 0

            Case sender Is TABPan
                ' Cambia visibilità dei vari pannelli
                PanelRAD.Visible = False
                PanelPAN.Visible = True
                PanelVEN.Visible = False

                If Not pokpan Then MostraPannelli()
                pokpan = True
                ' Cambia colore agli stili di visualizzazione
                TABPan.Font = Strumenti.Programma.fontNuovo12Bold
                TABRad.Font = Strumenti.Programma.fontNuovo12
                TABVent.Font = Strumenti.Programma.fontNuovo12

                ' Indico solo se si possono cercare terminali
                btnHamburger.Enabled = False
                pLastIndex = 1

            Case sender Is TABVent
                ' Cambia visibilità dei vari pannelli
                PanelRAD.Visible = False
                PanelPAN.Visible = False
                PanelVEN.Visible = True

                If Not pokvent Then MostraVentilconvettori()
                pokvent = True
                ' Cambia colore agli stili di visualizzazione
                TABVent.Font = Strumenti.Programma.fontNuovo12Bold
                TABRad.Font = Strumenti.Programma.fontNuovo12
                TABPan.Font = Strumenti.Programma.fontNuovo12

                ' Indico solo se si possono cercare terminali
                btnHamburger.Enabled = False
                pLastIndex = 2
        End Select


        Me.ResumeLayout()


    End Sub

    Private pIdRad As Integer

    Private pLastIndex As Integer
    ''' <summary>
    ''' Wired to DoubleClick. It takes the catalogue id (idDB) of the radiator in the double-clicked
    ''' row and then clicks btnFind; when that checks the button, btnFind_CheckedChanged opens the
    ''' search already positioned on that model. pIdRad is reset first, so a row without a radiator
    ''' leaves the search at 0.
    ''' </summary>
    Private Sub foglioRADTipo_Click(sender As Object, e As EventArgs) Handles foglioRADTipo.DoubleClick
        On Error Resume Next
        pIdRad = 0
        Dim elementoGUID As String

        ' The GUID is read from foglioRAD, because both grids have the same row layout and only
        ' foglioRAD stores radiator GUIDs.
        elementoGUID = foglioRAD(foglioRADTipo.CurrentCell.RowIndex, 1).Tag

        If elementoGUID <> "" Then
            Dim rad As Archivi.clRadiatore
            '  Cerca il radiatore tra quelli assegnati all'impianto 

            rad = pImpianto.collOggetti.Find(elementoGUID)
            pIdRad = rad.idDB

            'sostituisce l'elemento precedento con quello selezionato
            btnFind.PerformClick()

        End If

    End Sub

    ''' <summary>
    ''' Handles the altitude check box (ALTEZZA). The grid's own toggle is cancelled, and the
    ''' opposite of the clicked cell's value is written to every radiator row in the first selection
    ''' range. A mixed selection therefore ends up uniform: clicking an unchecked cell checks them
    ''' all.
    ''' </summary>
    Private Sub foglioRAD_CheckBoxClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles foglioRAD.CheckBoxClick
        On Error Resume Next
        Dim col As Integer = e.ColIndex
        Dim row As Integer = e.RowIndex
        Dim elementoGUID As String

        Dim startRigaSelezione As Integer
        Dim endRigaSelezione As Integer

        If foglioRAD.Selections.Ranges.Count > 0 Then
            startRigaSelezione = foglioRAD.Selections.Ranges(0).Top
            endRigaSelezione = foglioRAD.Selections.Ranges(0).Bottom
        Else
            startRigaSelezione = row
            endRigaSelezione = row
        End If


        ' viene modificata la condizione di selezione
        e.Cancel = True

        ' si controlla lo stato nella cella, corrente e viene negato
        Dim valoreSelezione As Boolean = Not foglioRAD(row, col).CellValue

        ' se cliccato uno va selezionato/deselezionato tutto l'insieme
        Dim i As Integer
        For i = startRigaSelezione To endRigaSelezione
            elementoGUID = foglioRAD(i, 1).Tag

            If elementoGUID <> "" Then
                ' modifica valore cella su tutta la selezione
                foglioRAD(i, col).CellValue = valoreSelezione

                ' attiva/disattiva il calcualo per altezza
                Dim rad As Archivi.clRadiatore

                ' Cerca il radiatore tra quelli assegnati all'impianto 
                rad = pImpianto.collOggetti.Find(elementoGUID)
                If rad IsNot Nothing Then
                    ' Sets the radiator's CalcolaPerAltezza flag from the same value, so the
                    ' object matches the check box. Column 11 then becomes an editable TextBox or
                    ' a Static cell according to its own value.
                    rad.CalcolaPerAltezza = valoreSelezione

                    If foglioRAD(i, 11).CellValue Then
                        foglioRAD(i, 11).CellType = "TextBox"
                    Else
                        foglioRAD(i, 11).CellType = "Static"
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Filters keystrokes in the three numeric columns: elements, load % and surcharge %. e.Handled
    ''' = True drops the key. In the elements column, "-" is let through before the filter, because
    ''' "-" is the text for a count that is not imposed (closed lock).
    ''' </summary>
    Private Sub foglioRAD_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles foglioRAD.CurrentCellKeyPress
        On Error Resume Next

        Select Case Me.foglioRAD.CurrentCell.ColIndex
            Case e_col.elementi, e_col.carico, e_col.maggiorazione

                If Me.foglioRAD.CurrentCell.ColIndex = e_col.elementi And
                    CStr(e.KeyChar) = "-" Then
                    Exit Sub
                End If

                ' The helper gets the key, the text being edited and the locale's decimal
                ' separator, and decides from these whether to reject the key.
                e.Handled = Strumenti.Decimali.txtNumbersWithoutDecimalOnly(e.KeyChar, Me.foglioRAD.CurrentCell.Renderer.ControlText, CChar(Trim(Strumenti.Programma.Sep_Dec)))
        End Select
    End Sub


    ''' <summary>
    ''' Refuses any selection range that covers the whole Locale or Code column, or that touches the
    ''' L column at all. Multi-row edits therefore only span editable columns.
    ''' </summary>
    Private Sub foglioRAD_SelectionChanging(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridSelectionChangingEventArgs) Handles foglioRAD.SelectionChanging
        On Error Resume Next
        If e.Range.Contains(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Col(e_col.locale)) Then e.Cancel = True
        If e.Range.Contains(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Col(e_col.terminale)) Then e.Cancel = True
        If e.Range.IntersectsWith(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Col(e_col.L)) Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Writes the committed text to every radiator row in the first selection range, then updates
    ''' each radiator from it. If a GUID is not found in the plant, the whole loop stops, so later
    ''' rows keep their old values.
    ''' </summary>
    Private Sub foglioRAD_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles foglioRAD.CurrentCellEditingComplete
        On Error Resume Next
        Dim col As Integer = Me.foglioRAD.CurrentCell.ColIndex
        Dim row As Integer = Me.foglioRAD.CurrentCell.RowIndex
        Dim elementoGUID, cellContrText As String
        Dim startRigaSelezione As Integer
        Dim endRigaSelezione As Integer


        If foglioRAD.Selections.Ranges.Count > 0 Then
            startRigaSelezione = foglioRAD.Selections.Ranges(0).Top
            endRigaSelezione = foglioRAD.Selections.Ranges(0).Bottom
        Else
            startRigaSelezione = row
            endRigaSelezione = row
        End If
        cellContrText = Me.foglioRAD.CurrentCell.Renderer.ControlText


        ' se cliccato uno va modificato tutto l'insieme!?
        Dim i As Integer
        For i = startRigaSelezione To endRigaSelezione
            elementoGUID = foglioRAD(i, 1).Tag

            If elementoGUID <> "" Then
                ' modifica valore cella su tutta la selezione
                foglioRAD(i, col).CellValue = cellContrText
                Dim rad As Archivi.clRadiatore

                ' Cerca il radiatore tra quelli assegnati all'impianto 
                rad = pImpianto.collOggetti.Find(elementoGUID)
                If rad Is Nothing Then Exit Sub

                Select Case col
                    Case e_col.elementi
                        ' A blank or "-" count means the element count is not imposed: closed lock
                        ' (image 1), the text "-", numElementi 1 and ImponiPasso False. Any other
                        ' text is converted with CInt and imposed with the open lock (image 0).
                        If cellContrText = "" OrElse cellContrText = "-" Then
                            foglioRAD(i, e_col.elementi).ImageIndex = 1
                            foglioRAD(i, e_col.elementi).Text = "-"
                            rad.numElementi = 1
                            rad.ImponiPasso = False
                        Else
                            foglioRAD(i, e_col.elementi).ImageIndex = 0
                            rad.numElementi = CInt(cellContrText)
                            rad.ImponiPasso = True
                        End If
                        ' The length follows from the count in both cases. For example, "12" with
                        ' c = 45 gives Larghezza 540, shown as "540" in column L; the unlocked
                        ' case gives c for one element.
                        rad.PassoImposto = rad.numElementi
                        rad.Larghezza = (rad.numElementi * rad.c)
                        foglioRAD(i, e_col.L).Text = (rad.Larghezza).ToString("N0")

                    Case e_col.carico
                        rad.Percentuale = CSng(cellContrText)
                        ' checkValori runs after each load change so the per-room 100% check
                        ' recolors the rows at once.
                        checkValori()
                    Case e_col.maggiorazione
                        rad.Maggiorazione = CSng(cellContrText)
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' In cambiamenti del Combo, vengono registrati dopo che chiudo il combo
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub foglioRAD_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles foglioRAD.CurrentCellCloseDropDown
        ' Drop-down choices are committed when the list closes. The chosen text is copied to every
        ' radiator row in the first selection range, and its position in the matching list is
        ' stored on the radiator: attachments to PosizioneTubi, protection to Protezione, paint to
        ' Verniciatura.
        On Error Resume Next
        Dim col As Integer = Me.foglioRAD.CurrentCell.ColIndex
        Dim row As Integer = Me.foglioRAD.CurrentCell.RowIndex
        Dim elementoGUID As String
        Dim startRigaSelezione As Integer
        Dim endRigaSelezione As Integer

        If foglioRAD.Selections.Ranges.Count > 0 Then
            startRigaSelezione = foglioRAD.Selections.Ranges(0).Top
            endRigaSelezione = foglioRAD.Selections.Ranges(0).Bottom
        Else
            startRigaSelezione = row
            endRigaSelezione = row
        End If

        Dim i As Integer
        For i = startRigaSelezione To endRigaSelezione
            elementoGUID = foglioRAD(i, 1).Tag

            If elementoGUID <> "" Then
                ' modifica valore cella su tutta la selezione
                foglioRAD(i, col).CellValue = foglioRAD.CurrentCell.Renderer.ControlText
                ' Cerca il radiatore tra quelli assegnati all'impianto 
                Dim rad As Archivi.clRadiatore = pImpianto.collOggetti.Find(elementoGUID)
                If rad Is Nothing Then Exit Sub

                Select Case col
                    Case e_col.attacchi
                        ' IndexOf gives -1 for text not in the list. ExclusiveChoiceList, set in
                        ' MostraRadiatori, limits the combo to the list entries.
                        rad.PosizioneTubi = pRadAttacchi.IndexOf(foglioRAD.CurrentCell.Renderer.ControlText)
                    Case e_col.protezione
                        rad.Protezione = pRadProtezione.IndexOf(foglioRAD.CurrentCell.Renderer.ControlText)
                    Case e_col.vernice
                        rad.Verniciatura = pRadVernice.IndexOf(foglioRAD.CurrentCell.Renderer.ControlText)
                    Case e_col.altezza
                End Select
            End If
        Next
    End Sub


    ''' <summary>
    ''' Only columns 3 to 10 (elements to altitude) can become the current cell. Clicks on the room
    ''' and code columns are cancelled, so those are never edited.
    ''' </summary>
    Private Sub foglioRAD_CurrentCellActivating(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles foglioRAD.CurrentCellActivating
        On Error Resume Next
        If e.ColIndex >= e_col.elementi AndAlso
            e.ColIndex <= e_col.altezza Then
            Exit Sub
        End If
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Opens the tab last used in the previous session when the plant has that kind of emitter;
    ''' otherwise it picks panels first, then radiators, then fan coils. No tab is shown if the
    ''' plant has none of the three.
    ''' </summary>
    Private Sub frmVerifica_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        On Error Resume Next


        'Recupera l'indice dell'ultimo terminale visitato dall'utente

        Dim filetmp As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "lastemitter.txt")
        If IO.File.Exists(filetmp) Then
            ' The file's text is converted to Integer here. If the conversion fails, On Error
            ' Resume Next skips the assignment and pLastIndex stays 0 (radiators).
            pLastIndex = IO.File.ReadAllText(filetmp)

            Select Case pLastIndex
                Case 0
                    ' The radiator branches call MostraRadiatori but not the tab handler, so panel
                    ' visibility and label fonts stay as they were.
                    If pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.radiatore) Then
                        pokrad = True
                        MostraRadiatori()
                        Exit Sub
                    End If
                Case 1
                    If pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.pannello) Then
                        ' The flag is set before the tab handler is called, so that handler does
                        ' not run MostraPannelli a second time. The Link passed in is only a
                        ' placeholder argument, because the handler looks at the sender alone.
                        pokpan = True

                        MostraPannelli()
                        LinkLabel1_LinkClicked(TABPan, New System.Windows.Forms.LinkLabelLinkClickedEventArgs(New System.Windows.Forms.LinkLabel.Link()))

                        Exit Sub
                    End If
                Case 2
                    If pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.ventilconvettore) Then
                        MostraVentilconvettori()
                        pokvent = True
                        LinkLabel1_LinkClicked(TABVent, New System.Windows.Forms.LinkLabelLinkClickedEventArgs(New System.Windows.Forms.LinkLabel.Link()))
                        Exit Sub
                    End If

            End Select
        End If

        If pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.pannello) Then

            pokpan = True

            MostraPannelli()

            LinkLabel1_LinkClicked(TABPan, New System.Windows.Forms.LinkLabelLinkClickedEventArgs(New System.Windows.Forms.LinkLabel.Link()))
        ElseIf pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.radiatore) Then
            pokrad = True
            MostraRadiatori()
        ElseIf pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.ventilconvettore) Then
            MostraVentilconvettori()
            pokvent = True
            LinkLabel1_LinkClicked(TABVent, New System.Windows.Forms.LinkLabelLinkClickedEventArgs(New System.Windows.Forms.LinkLabel.Link()))

        End If


    End Sub


    ''' <summary>
    ''' Escape leaves any selection mode by unchecking btnFind, and btnFind_CheckedChanged then
    ''' restores the grids. In the normal modes, Escape does nothing here.
    ''' </summary>
    Private Sub frmEmettitori_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Select Case pModo
                    Case E_MODO.selezione_radiatori
                        btnFind.Checked = False
                    Case E_MODO.selezione_pannelli
                        btnFind.Checked = False
                    Case E_MODO.selezione_ventilconvettori
                        btnFind.Checked = False
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' If checkValori finds a room whose radiator shares do not add up to 100%, closing asks for
    ''' confirmation, and No cancels it. The last tab index is written to the temp folder either
    ''' way, even when closing is cancelled.
    ''' </summary>
    Private Sub frmEmettitori_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next
        If Not checkValori() Then
            If MsgBox("Attenzione, alcuni radiatori non coprono il 100% del fabbisogno del locale a cui sono assegnati. Vuoi uscire comunque?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If

        Dim filetmp As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "lastemitter.txt")
        IO.File.WriteAllText(filetmp, pLastIndex.ToString)

    End Sub

    ''' <summary>
    ''' Builds both radiator grids and gives the panel and fan-coil containers PanelRAD's size. It
    ''' starts on the thermal sheet: foglioRAD in front and ButtonItem1 checked.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        initGridRadiatori()


        Me.PanelPAN.Size = Me.PanelRAD.Size
        Me.PanelVEN.Size = Me.PanelRAD.Size

        Me.PanelButtons.Visible = False
        Me.foglioRAD.BringToFront()
        Me.foglioRADTipo.Visible = True

        Me.ButtonItem1.Checked = True


    End Sub
    ''' <summary>
    ''' Enables or disables the sheet choices, the tabs and the first three button items together.
    ''' It is called with False while the catalogue search is open. btnFind is not touched, so it
    ''' stays usable to end the search.
    ''' </summary>
    Private Sub AbilitaForm(valore As Boolean)
        Me.radioRADTermo.Enabled = valore
        Me.radioRADdb.Enabled = valore
        Me.radRADEfficienza.Enabled = valore
        Me.TABRad.Enabled = valore
        Me.TABPan.Enabled = valore
        Me.TABVent.Enabled = valore

        Me.ButtonItem1.Enabled = valore
        Me.ButtonItem2.Enabled = valore
        Me.ButtonItem3.Enabled = valore
    End Sub
    ''' <summary>
    ''' Builds the column layout, headers, tooltips and images of both radiator grids and fills the
    ''' three choice lists used by the combo columns. It must run before MostraRadiatori, which
    ''' depends on all of these.
    ''' </summary>
    Private Sub initGridRadiatori()
        On Error Resume Next

        PanelRAD.Padding = New Padding(5)

        foglioRAD.SuspendLayout()

        foglioRAD.BeginUpdate()

        'GESTIONE RADIATORI
        Strumenti.Griglia.initGriglia(foglioRAD, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(foglioRAD)

        foglioRAD.ColCount = 10
        foglioRAD.DefaultRowHeight = 28


        '    RIGA INTESTAZIONE
        foglioRAD(0, e_col.locale).Text = My.Resources.Locale.ToUpper
        foglioRAD(0, e_col.terminale).Text = My.Resources.Codice.ToUpper
        foglioRAD(0, e_col.elementi).Text = "ELEMENTI"
        foglioRAD(0, e_col.carico).Text = My.Resources.Carico.ToUpper & "[%]"
        foglioRAD(0, e_col.maggiorazione).Text = My.Resources.Magg.ToUpper & "[%]"
        foglioRAD(0, e_col.L).Text = "L [mm]"
        foglioRAD(0, e_col.attacchi).Text = "ATTACCHI"
        foglioRAD(0, e_col.protezione).Text = "PROTEZIONE"
        foglioRAD(0, e_col.vernice).Text = "VERNICE"
        foglioRAD(0, e_col.altezza).Text = "ALTEZZA"

        foglioRAD.RowHeights(0) = 50

        ' Column 0 is hidden, so the data columns start at 1, matching the enum values.
        foglioRAD.Model.Cols.Hidden(0) = True

        Dim icol As Integer
        ' And binds tighter than Or, so the test reads (terminale to L) or altezza. Columns 2 to 6
        ' and 10 get the narrow right-aligned width cwNum; columns 7 to 9 (the combos) get cwRad.
        ' That is six narrow and three wide columns, the count MostraRadiatori subtracts.
        For icol = 2 To e_col.altezza
            If icol >= e_col.terminale And icol <= e_col.L Or icol >= e_col.altezza Then
                foglioRAD.Model.ColStyles(icol).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                foglioRAD.ColWidths(icol) = cwNum
            Else
                foglioRAD.Model.ColStyles(icol).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                foglioRAD.ColWidths(icol) = cwRad
            End If
        Next
        Dim iCount As Integer

        For iCount = 1 To foglioRAD.ColCount
            foglioRAD(0, iCount).Font.Bold = True
            foglioRAD(0, iCount).TextColor = Color.SlateGray
        Next


        ' tooltip delle colonne
        foglioRAD.ColStyles(e_col.terminale).CellTipText = "Codice del radiatore"
        foglioRAD.ColStyles(e_col.elementi).CellTipText = "Numero di elementi: scrivi tu il numero di elementi (lucchetto aperto), oppure lascia in bianco (lucchetto chiuso)"
        foglioRAD.ColStyles(e_col.carico).CellTipText = "Percentuale di carico affidato al radiatore"
        foglioRAD.ColStyles(e_col.maggiorazione).CellTipText = "Percentuale di maggiorazione del carico"
        foglioRAD.ColStyles(e_col.L).CellTipText = "Ingombro longitudinale del radiatore"

        foglioRAD.ColStyles(e_col.attacchi).CellTipText = "Fat = fattore correttivo per posizione attacchi "
        foglioRAD.ColStyles(e_col.vernice).CellTipText = "Fvr = fattore correttivo per verniciatura"
        foglioRAD.ColStyles(e_col.protezione).CellTipText = "Fpr = fattore correttivo per protezione"
        foglioRAD.ColStyles(e_col.altezza).CellTipText = "Fal = fattore correttivo per altitudine"

        foglioRAD.ListBoxSelectionMode = SelectionMode.None
        foglioRAD.Properties.DisplayHorzLines = True
        foglioRAD.Properties.DisplayVertLines = False
        ' Cells default to Static (read-only); MostraRadiatori changes the editable columns of
        ' each radiator row to text, combo or check-box cells.
        foglioRAD.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        foglioRAD.Font = Strumenti.Programma.fontNuovo12
        foglioRAD.EndUpdate()
        foglioRAD.ResumeLayout()
        foglioRAD.Refresh()

        'tipo
        foglioRADTipo.SuspendLayout()

        foglioRADTipo.BeginUpdate()

        'GESTIONE RADIATORI
        Strumenti.Griglia.initGriglia(foglioRADTipo, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(foglioRADTipo)

        foglioRADTipo.ColCount = 7
        foglioRADTipo.DefaultRowHeight = 28


        '    RIGA INTESTAZIONE
        foglioRADTipo(0, e_colTipo.locale).Text = My.Resources.Locale.ToUpper
        foglioRADTipo(0, e_colTipo.terminale).Text = My.Resources.Codice.ToUpper
        foglioRADTipo(0, e_colTipo.marca).Text = "MARCA"
        foglioRADTipo(0, e_colTipo.modello).Text = "MODELLO"
        foglioRADTipo(0, e_colTipo.tipo).Text = "TIPO"
        foglioRADTipo(0, e_colTipo.Qn).Text = "Qn [W]"
        foglioRADTipo(0, e_colTipo.n).Text = "n"

        foglioRADTipo.RowHeights(0) = 50

        foglioRADTipo.Model.Cols.Hidden(0) = True

        Dim icolt As Integer
        ' Columns 2, 6 and 7 (code, Qn, n) get cwNumTipo and columns 3 to 5 get cwRadTipo, three
        ' of each. This is the split MostraRadiatori uses to size the locale column. Column 2 is
        ' then centered instead of right-aligned.
        For icolt = 2 To e_colTipo.n
            If icolt = e_colTipo.terminale Or icolt >= e_colTipo.Qn Then
                foglioRADTipo.ColWidths(icolt) = cwNumTipo
                foglioRADTipo.ColStyles(icolt).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            Else
                foglioRADTipo.ColWidths(icolt) = cwRadTipo
                foglioRADTipo.ColStyles(icolt).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            End If
        Next
        foglioRADTipo.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center


        Dim iCount2 As Integer

        For iCount2 = 1 To foglioRADTipo.ColCount
            foglioRADTipo(0, iCount2).Font.Bold = True
            foglioRADTipo(0, iCount2).TextColor = Color.SlateGray
        Next


        ' tooltip delle colonne
        foglioRADTipo.ColStyles(e_colTipo.terminale).CellTipText = "Codice del radiatore"
        foglioRADTipo.ColStyles(e_colTipo.marca).CellTipText = "Marca del radiatore"
        foglioRADTipo.ColStyles(e_colTipo.modello).CellTipText = "Modello del radiatore"
        foglioRADTipo.ColStyles(e_colTipo.tipo).CellTipText = "Tipo di radiatore"
        foglioRADTipo.ColStyles(e_colTipo.Qn).CellTipText = "Potenza nominale di un singolo elemento"
        foglioRADTipo.ColStyles(e_colTipo.n).CellTipText = "Esponente n"

        foglioRADTipo.ListBoxSelectionMode = SelectionMode.None
        foglioRADTipo.Properties.DisplayHorzLines = True
        foglioRADTipo.Properties.DisplayVertLines = False
        foglioRADTipo.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        foglioRADTipo.Font = Strumenti.Programma.fontNuovo12
        foglioRADTipo.EndUpdate()
        foglioRADTipo.ResumeLayout()
        foglioRADTipo.Refresh()

        'GESTIONE IMMAGINI
        Dim imageL As New ImageList()
        imageL.Images.Add(Archivi.My.Resources.Resources.unlock_16)
        imageL.Images.Add(Archivi.My.Resources.Resources.lock_16)
        foglioRAD.TableStyle.ImageList = imageL

        foglioRAD.EndUpdate()
        foglioRAD.ResumeLayout()
        foglioRAD.Refresh()


        foglioRADTipo.TableStyle.ImageList = imageL

        foglioRADTipo.EndUpdate()
        foglioRADTipo.ResumeLayout()
        foglioRADTipo.Refresh()

        ' Index 0 of each list is "-". A radiator whose PosizioneTubi, Protezione or Verniciatura
        ' is 0 shows "-" in its combo.
        pRadAttacchi.AddRange(New String() {"-", "Alto-Basso", "Basso stesso lato", "Basso-opposti"})

        pRadVernice.AddRange(New String() {"-", "Olio", "Alluminio-Bronzo"})

        pRadProtezione.AddRange(New String() {"-", "Mensola", "Nicchia", "Carter aperto", "Lamiera forata"})

    End Sub

    ''' <summary>
    ''' Rebuilds both radiator grids from scratch. For each building level that has radiators, it
    ''' adds a bold-bordered header row with the level name, followed by one row per radiator. Both
    ''' grids grow by one row at a time, so the same row number refers to the same radiator in each.
    ''' It ends with checkValori to color the load column.
    ''' </summary>
    Private Sub MostraRadiatori()
        On Error Resume Next

        foglioRAD.BeginUpdate()
        foglioRAD.RowCount = 0
        foglioRADTipo.BeginUpdate()
        foglioRADTipo.RowCount = 0

        Dim countLivelli As Integer

        Dim rad As Archivi.clRadiatore
        Dim irow As Integer

        For countLivelli = 0 To pEdificio.Livelli.Count - 1
            Dim list As List(Of Archivi.clRadiatore)
            ' Levels without radiators add no header row.
            list = pImpianto.collOggetti.GetRadiatori(False, pEdificio.Livelli(countLivelli).Nome)

            If list.Count = 0 Then Continue For

            foglioRAD.RowCount += 1
            foglioRADTipo.RowCount += 1

            irow = foglioRAD.RowCount

            foglioRAD(irow, e_col.locale).Text = pEdificio.Livelli(countLivelli).Nome
            foglioRAD.RowHeights(irow) = 35

            ' Aggiunge bordi parziali in fonti alla riga di ciascun collettore
            foglioRAD.RowStyles(irow).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Thin, Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thick)

            foglioRAD(irow, e_col.locale).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Bottom
            ' The header row gets an empty room GUID, and no radiator GUID is stored in its column
            ' 1. Edit handlers and checkValori skip it for that reason.
            foglioRAD(irow, e_col.terminale).Tag = ""

            ' DUPLICATA PER FOGLIO CON AGGREGAZIONE PER MARCA E TIPO DI TERMINALE ''''''''
            foglioRADTipo(irow, e_colTipo.locale).Text = pEdificio.Livelli(countLivelli).Nome
            foglioRADTipo.RowHeights(irow) = 35

            ' Aggiunge bordi parziali in fonti alla riga di ciascun collettore
            foglioRADTipo.RowStyles(irow).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Thin, Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thick)

            foglioRADTipo(irow, e_colTipo.locale).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Bottom
            foglioRADTipo(irow, e_colTipo.terminale).Tag = ""


            For Each rad In list
                foglioRAD.RowCount += 1
                foglioRADTipo.RowCount += 1

                irow = foglioRAD.RowCount

                ' A radiator with no room is shown in red as "non assegnato" with an empty room
                ' GUID. checkValori then forces its load to 100% instead of grouping it with other
                ' radiators.
                If rad.GUID_Locale = "" Then
                    foglioRAD(irow, e_col.locale).Text = "non assegnato"
                    foglioRAD(irow, e_col.locale).TextColor = Color.Red
                    foglioRAD(irow, e_col.terminale).Tag = ""

                Else
                    foglioRAD(irow, e_col.locale).Text = pImpianto.collLocali.Find(rad.GUID_Locale).NomeLocale
                    foglioRAD(irow, e_col.terminale).Tag = rad.GUID_Locale
                End If

                foglioRAD(irow, e_col.terminale).CellValue = rad.codice
                foglioRAD(irow, e_col.elementi).CellValue = rad.numElementi
                foglioRAD(irow, e_col.carico).CellValue = rad.Percentuale
                foglioRAD(irow, e_col.maggiorazione).CellValue = rad.Maggiorazione


                foglioRAD(irow, e_col.L).CellValue = (rad.Larghezza).ToString("N0")
                ' The stored indices select the texts shown in the combos; they must stay within
                ' the bounds of the lists filled in initGridRadiatori.
                foglioRAD(irow, e_col.attacchi).CellValue = pRadAttacchi(rad.PosizioneTubi)
                foglioRAD(irow, e_col.protezione).CellValue = pRadProtezione(rad.Protezione)
                foglioRAD(irow, e_col.vernice).CellValue = pRadVernice(rad.Verniciatura)
                foglioRAD(irow, e_col.altezza).CellValue = rad.CalcolaPerAltezza

                ' The radiator GUID stored in column 1 is the key every handler uses with
                ' collOggetti.Find.
                foglioRAD(irow, e_col.locale).Tag = rad.GUID

                foglioRAD(irow, e_col.elementi).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                foglioRAD(irow, e_col.carico).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                foglioRAD(irow, e_col.maggiorazione).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

                foglioRAD(irow, e_col.elementi).BackColor = Color.FromArgb(&HF0, &HF0, &HF0)

                foglioRAD(irow, e_col.carico).BackColor = Color.FromArgb(&HF0, &HF0, &HF0)

                foglioRAD(irow, e_col.maggiorazione).BackColor = Color.FromArgb(&HF0, &HF0, &HF0)

                ' Attacchi => combo
                foglioRAD(irow, e_col.attacchi).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
                foglioRAD(irow, e_col.attacchi).ChoiceList = pRadAttacchi
                foglioRAD(irow, e_col.attacchi).ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.Show
                foglioRAD(irow, e_col.attacchi).ExclusiveChoiceList = True

                ' Verniciatura => combo
                foglioRAD(irow, e_col.vernice).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
                foglioRAD(irow, e_col.vernice).ChoiceList = pRadVernice
                foglioRAD(irow, e_col.vernice).ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.Show
                foglioRAD(irow, e_col.vernice).ExclusiveChoiceList = True

                ' Protezione => combo
                foglioRAD(irow, e_col.protezione).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
                foglioRAD(irow, e_col.protezione).ChoiceList = pRadProtezione
                foglioRAD(irow, e_col.protezione).ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.Show
                foglioRAD(irow, e_col.protezione).ExclusiveChoiceList = True

                'Altezza => spunta
                foglioRAD(irow, e_col.altezza).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.CheckBox
                foglioRAD(irow, e_col.altezza).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("True", "False", "", True)
                foglioRAD(irow, e_col.altezza).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

                foglioRAD(irow, e_col.altezza).CellValueType = GetType(Boolean)

                ' ImponiPasso chooses the lock. An imposed count shows the number with the open
                ' lock; otherwise "-" with the closed lock replaces the number.
                If rad.ImponiPasso Then
                    foglioRAD(irow, e_col.elementi).ImageIndex = 0
                Else
                    foglioRAD(irow, e_col.elementi).ImageIndex = 1
                    foglioRAD(irow, e_col.elementi).Text = "-"
                End If

                '    TABELLA TIPO

                foglioRADTipo(irow, e_colTipo.locale).Text = foglioRAD(irow, e_col.locale).Text
                foglioRADTipo(irow, e_colTipo.terminale).Tag = foglioRAD(irow, e_col.terminale).Tag
                foglioRADTipo(irow, e_colTipo.terminale).CellValue = foglioRAD(irow, e_col.terminale).CellValue

                foglioRADTipo(irow, e_colTipo.marca).Text = rad.Marca
                foglioRADTipo(irow, e_colTipo.modello).Text = rad.Modello
                foglioRADTipo(irow, e_colTipo.tipo).Text = rad.Tipo
                foglioRADTipo(irow, e_colTipo.marca).Trimming = StringTrimming.EllipsisWord
                foglioRADTipo(irow, e_colTipo.modello).Trimming = StringTrimming.EllipsisWord
                foglioRADTipo(irow, e_colTipo.tipo).Trimming = StringTrimming.EllipsisWord

                foglioRADTipo(irow, e_colTipo.Qn).CellValue = rad.Qn.ToString("N0")
                foglioRADTipo(irow, e_colTipo.n).CellValue = rad.n.ToString("N3")
            Next

        Next


        'Applica bordini al livello
        Dim i As Integer
        For i = 1 To foglioRAD.RowCount
            foglioRAD(i, e_col.locale).Borders.Left = Strumenti.Griglia.bordoGriglia
        Next
        foglioRAD(0, e_col.locale).Borders.Left = Strumenti.Griglia.bordoGrigio220


        ' The locale column takes the remaining width. For example, a grid 1200 px wide with a 17
        ' px scroll bar gives 1200 − 480 − 360 − 17 = 343 px.
        foglioRAD.ColWidths(e_col.locale) = foglioRAD.Width - 6 * cwNum - 3 * cwRad - SystemInformation.VerticalScrollBarWidth
        foglioRAD.ColStyles(e_col.terminale).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center


        foglioRAD.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic

        foglioRAD.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.WrapCell
        foglioRAD.EndUpdate()
        foglioRAD.Refresh()


        'def radtipo
        For i = 1 To foglioRADTipo.RowCount
            foglioRADTipo(i, e_colTipo.locale).Borders.Left = Strumenti.Griglia.bordoGriglia
        Next

        foglioRADTipo(0, e_colTipo.locale).Borders.Left = Strumenti.Griglia.bordoGrigio220

        ' Same rule for the catalogue grid: width minus 3 × 80 and 3 × 160 minus the scroll bar.
        foglioRADTipo.ColWidths(e_colTipo.locale) = foglioRADTipo.Width - 3 * cwNumTipo - 3 * cwRadTipo - SystemInformation.VerticalScrollBarWidth
        foglioRADTipo.ColStyles(e_colTipo.terminale).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center


        foglioRADTipo.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic

        foglioRADTipo.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.WrapCell
        foglioRADTipo.EndUpdate()
        foglioRADTipo.Refresh()


        checkValori()

    End Sub
    ''' <summary>
    ''' popola con i pannelli presenti all'impianto
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MostraPannelli()
        ' The panel list control is created and docked once. It gets the current plant and
        ' building and is reloaded on every call.
        On Error Resume Next

        If ctrPannelli Is Nothing Then
            ctrPannelli = New ctrElencoPannelli
            ctrPannelli.Dock = DockStyle.Fill
            PanelPAN.Controls.Add(ctrPannelli)
        End If

        ctrPannelli.pImpianto = pImpianto
        ctrPannelli.pEdificio = pEdificio

        ctrPannelli.New_Load()
    End Sub

    ''' <summary>
    ''' Same pattern as MostraPannelli for the fan-coil list control in PanelVEN.
    ''' </summary>
    Private Sub MostraVentilconvettori()
        On Error Resume Next

        If ctrVentilo Is Nothing Then
            ctrVentilo = New ctrElencoVentilconvettore
            ctrVentilo.Dock = DockStyle.Fill
            PanelVEN.Controls.Add(ctrVentilo)
        End If

        ctrVentilo.pImpianto = pImpianto
        ctrVentilo.pEdificio = pEdificio

        ctrVentilo.New_Load()
    End Sub

    ''' <summary>
    ''' Returns False if any room's radiator load shares do not add up to 100% (within 0.1). It
    ''' colors the load cells of every radiator in such a room red with white text and resets the
    ''' others to the normal colors. It is called after load edits, after filling the grid and
    ''' before closing.
    ''' </summary>
    Public Function checkValori() As Boolean
        On Error Resume Next

        Dim elementoGUID As String
        Dim collCarico As New Dictionary(Of String, Single)
        Dim collElementi As New Dictionary(Of String, List(Of Integer))

        foglioRAD.BeginUpdate()

        Dim i As Integer
        For i = 1 To foglioRAD.RowCount
            ' Every radiator row is first reset to the normal gray background and dark text, so
            ' earlier red marks disappear once a room is corrected.
            If foglioRAD(i, 1).Tag <> "" Then
                foglioRAD(i, e_col.carico).BackColor = Color.FromArgb(&HF0, &HF0, &HF0)
                foglioRAD(i, e_col.carico).TextColor = NERO80
            End If

            elementoGUID = ""
            elementoGUID = foglioRAD(i, 2).Tag

            ' A radiator with no room has no group to share the load with, so its load cell is set
            ' to 100 and it takes no part in the sums.
            If elementoGUID = "" Then
                ' La riga non ha nessun radiatore come emissivo dell'ambiente
                If foglioRAD(i, 1).Tag <> "" Then
                    foglioRAD(i, e_col.carico).CellValue = 100
                End If
            Else
                Dim carico As Single

                carico = foglioRAD(i, e_col.carico).CellValue
                ' Loads are summed per room GUID and the row numbers are kept. For example, two
                ' radiators in one room at 60% and 30% sum to 90, and both rows are marked. At 60%
                ' and 40% the sum is 100, and the room is dropped from the list of rows to mark.
                If Not collCarico.ContainsKey(elementoGUID) Then
                    collCarico.Add(elementoGUID, 0)
                    collElementi.Add(elementoGUID, New List(Of Integer))
                End If
                collCarico(elementoGUID) += carico
                collElementi(elementoGUID).Add(i)

            End If
        Next

        Dim esito As Boolean = True
        ' Rooms within 0.1 of 100% are removed from collElementi. Only the rows of rooms that fail
        ' are left to be painted red below.
        For Each kvp As KeyValuePair(Of String, Single) In collCarico
            If Math.Abs(kvp.Value - 100) > 0.1 Then
                esito = False
            Else
                collElementi.Remove(kvp.Key)
            End If

        Next

        For Each kvp As KeyValuePair(Of String, List(Of Integer)) In collElementi
            For Each id As Integer In kvp.Value
                foglioRAD(id, e_col.carico).BackColor = Color.Red
                foglioRAD(id, e_col.carico).TextColor = Color.White
            Next
        Next
        foglioRAD.EndUpdate()
        foglioRAD.Refresh()

        Return esito
    End Function

    ''' <summary>
    ''' permette di impostare/togliere spunta
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub foglioRAD_MouseUp(sender As Object, e As MouseEventArgs) Handles foglioRAD.MouseUp
        ' Detects a click on the lock image at the left edge of the elements cell and toggles the
        ' lock on every radiator row in the first selection range (or on the clicked row alone).
        On Error Resume Next

        Dim pMenoDi16 As New Point(e.X - 16, e.Y)
        Dim pCercato As New Point(e.X, e.Y)
        Dim rowClicked As Integer
        Dim colClicked As Integer

        ' The clicked cell is compared with the cell 16 px to the left. If that point falls in an
        ' earlier column while the click is in the elements column, the click landed in the first
        ' 16 px of the cell, where the lock image is drawn.
        foglioRAD.PointToRowCol(pCercato, rowClicked, colClicked)

        Dim rowClickMeno16 As Integer
        Dim colClickMeno16 As Integer

        foglioRAD.PointToRowCol(pMenoDi16, rowClickMeno16, colClickMeno16)

        If rowClicked = rowClickMeno16 Then
            ' intercettato il click nel filtro, va segnalato

            Dim startRigaSelezione As Integer
            Dim endRigaSelezione As Integer

            If foglioRAD.Selections.Ranges.Count > 0 Then
                startRigaSelezione = foglioRAD.Selections.Ranges(0).Top
                endRigaSelezione = foglioRAD.Selections.Ranges(0).Bottom
            Else
                startRigaSelezione = rowClicked
                endRigaSelezione = rowClicked
            End If

            Dim cellContrText As String = foglioRAD.CurrentCell.Renderer.ControlText

            ' se cliccato uno va modificato tutto l'insieme!?
            Dim i As Integer
            For i = startRigaSelezione To endRigaSelezione

                If colClicked = e_col.elementi And
                    colClickMeno16 < e_col.elementi Then
                    If foglioRAD(i, 1).Tag = "" Then Continue For
                    Dim rad As Archivi.clRadiatore = pImpianto.collOggetti.Find(foglioRAD(i, 1).Tag)
                    If rad Is Nothing Then Continue For
                    ' Switches the displayed cell between "-" with the closed lock and 1 with the
                    ' open lock, and updates the radiator to match.
                    If foglioRAD(i, e_col.elementi).ImageIndex = 0 Then
                        foglioRAD(i, e_col.elementi).Text = "-"
                        foglioRAD(i, e_col.elementi).ImageIndex = 1
                        rad.numElementi = 1
                        rad.ImponiPasso = False
                    Else
                        foglioRAD(i, e_col.elementi).Text = 1
                        foglioRAD(i, e_col.elementi).ImageIndex = 0
                        rad.numElementi = 1
                        rad.ImponiPasso = True
                    End If
                    ' Both directions leave one element, so after the toggle the length equals one
                    ' element's size c, and column L shows it.
                    rad.PassoImposto = rad.numElementi
                    rad.Larghezza = (rad.numElementi * rad.c)
                    foglioRAD(i, e_col.L).Text = (rad.Larghezza).ToString("N0")
                End If
            Next
            ' se la x era all'interno del filtro
        End If

    End Sub

End Class
End Namespace
