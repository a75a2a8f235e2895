' A dialog that edits a generator's circuit settings: the operating mode, whether a circuit is
' present, the auxiliary power and the list of pipes. The constructor fills the mode list and
' calls Mostra, which copies the generator's values into the controls and clones its pipes into
' collTubi. The toolbar buttons and a double-click add, edit, duplicate or delete pipes in
' collTubi through the frm_Tubo dialog, and each change redraws the grid through Mostra_Tubazioni.
' Only OK, once the power is numeric, calls Registra to write everything back to the generator;
' Cancel closes without writing.
Imports TERMOLOG.Archivi
Imports LOGICAL.ArchivioBase.Archivio

Namespace Global.TERMOLOG.Archivi
Public Class frmCircuitoGenerazioneUTA
    Inherits RensaTra.LogicalForm
    ''' <summary>
    ''' Supplied by the caller; Mostra reads it and Registra writes it, so the caller sees the edits
    ''' on this same object after OK.
    ''' </summary>
    Public generatore As clGeneratoreBase_XML
    ''' <summary>
    ''' Grid column numbers. Column 0 is hidden, and the hidden Item column holds each row's index
    ''' into collTubi.
    ''' </summary>
    Private Enum E_COL_TUBO
        Descrizione = 1
        Lunghezza = 2
        Disposizione = 3
        U = 4
        Item = 5
    End Enum
    ''' <summary>
    ''' Gets and sets the checkbox's caption text, not its checked state.
    ''' </summary>
    Public Property HoCircuito As String
        Get
            Return chkHoCircuito_GU.Text
        End Get
        Set(ByVal Value As String)
            chkHoCircuito_GU.Text = Value
        End Set
    End Property
    Private Edificio As Edificio.Edificio
    Private progettoCorrente As clProgetto
    Private folderTemp As String = ""
    ''' <summary>
    ''' Working list of pipes shown in the grid. It is handed to the generator only in Registra.
    ''' </summary>
    Private collTubi As clCollezioneTubazioni


    Public Sub New(ByVal _Edificio As Edificio.Edificio, ByVal _progettoCorrente As clProgetto, ByVal _folderTemp As String, ByVal _generatore As clGeneratoreBase_XML)
        InitializeComponent()
        Me.Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        folderTemp = _folderTemp
        generatore = _generatore

        cmbTipoFunzionamento_GU.Items.Clear()
        cmbTipoFunzionamento_GU.Items.Add(clGeneratoreBase_XML.DaEnumAStringa_E_TIPO_FUNZIONAMENTO_GU(clGeneratoreBase_XML.E_TIPO_FUNZIONAMENTO_GU.Continuo))
        cmbTipoFunzionamento_GU.Items.Add(clGeneratoreBase_XML.DaEnumAStringa_E_TIPO_FUNZIONAMENTO_GU(clGeneratoreBase_XML.E_TIPO_FUNZIONAMENTO_GU.Intermittente))
        ' Continuo is preselected, so the combo still has a value if Mostra cannot set one from
        ' the generator.
        cmbTipoFunzionamento_GU.SelectedIndex = 0

        ToolStrip1.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta

        ' Called after the combo is filled, so the stored mode's text can match one of its items.
        Mostra()
    End Sub
    Private Sub Mostra()
        ' A failing line is skipped and the rest still load, leaving that control at its earlier
        ' value.
        On Error Resume Next

        cmbTipoFunzionamento_GU.Text = clGeneratoreBase_XML.DaEnumAStringa_E_TIPO_FUNZIONAMENTO_GU(generatore.TipoFunzionamento_GU_2013)
        chkHoCircuito_GU.Checked = generatore.boolHoCircuito_GU_2013
        txtWauxGU.Text = Format(generatore.Aux_Waux_GU_2013, "#,##0.0")
        ' The pipe buttons work on copies in collTubi until Registra saves it.
        collTubi = New clCollezioneTubazioni
        For i As Integer = 0 To generatore.Tubazioni_GU_2013.Count - 1
            collTubi.Add(CType(generatore.Tubazioni_GU_2013(i).Clone, clTubazione))
            ' Clone makes a new pipe with a new GUID and a "Copia di" name; these copies keep both.
            collTubi(i).GUID = generatore.Tubazioni_GU_2013(i).GUID
            collTubi(i).Descrizione = generatore.Tubazioni_GU_2013(i).Descrizione
        Next

        ' The grid is drawn from collTubi, not from the generator.
        Mostra_Tubazioni()

    End Sub

    Private Sub Registra()
        On Error Resume Next
        ' The combo text is converted back to the enum, the reverse of the conversion used in
        ' Mostra.
        generatore.TipoFunzionamento_GU_2013 = clGeneratoreBase_XML.DaStringaAEnum_E_TIPO_FUNZIONAMENTO_GU(cmbTipoFunzionamento_GU.Text)
        generatore.boolHoCircuito_GU_2013 = chkHoCircuito_GU.Checked
        ' The text is converted implicitly. OK_Button_Click checks it with IsNumeric before
        ' calling this method.
        generatore.Aux_Waux_GU_2013 = txtWauxGU.Text
        ' The working list itself is assigned, replacing the generator's previous pipe collection.
        generatore.Tubazioni_GU_2013 = collTubi

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Validation happens before Registra, so a non-numeric power leaves the generator
        ' untouched and keeps the dialog open.
        If Not IsNumeric(txtWauxGU.Text) Then
            MsgBox("Valore non valido per la potenza ausiliaria.", vbInformation, My.Resources.Resources.Attenzione)
            txtWauxGU.Focus()
            Exit Sub
        End If
        Registra()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then 'se premuto il punto o la virgola
            ' Both the period and the comma become the program's decimal separator, so either key
            ' types the same character.
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then e.KeyChar = Strumenti.Programma.Sep_Dec
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        On Error Resume Next
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripButton.Click
        tubo_add()
    End Sub

    Private Sub OpenToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripButton.Click
        tubo_modifica()
    End Sub

    Private Sub CopyToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyToolStripButton.Click
        tubo_duplica()
    End Sub

    ''' <summary>
    ''' This button deletes the selected pipe.
    ''' </summary>
    Private Sub PasteToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PasteToolStripButton.Click
        tubo_elimina()
    End Sub

    Private Sub GridTubazioni_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GridTubazioni.DoubleClick
        ' A double-click does the same as the edit button.
        OpenToolStripButton.PerformClick()
    End Sub

    Private Sub GridTubazioni_Paint(sender As Object, e As PaintEventArgs) Handles GridTubazioni.Paint
        ' Draws a one-pixel silver border just inside the grid's edges.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, GridTubazioni.Width - 1, GridTubazioni.Height - 1)
    End Sub

    Private Sub tubo_add()
        On Error Resume Next

        ' Heating (H) and hot water (HW) both map to H, and cooling maps to C. Any other service
        ' leaves the enum's default value.
        Dim UTECorrente As ClGlobal.E_SERVIZIO
        Select Case (CType(generatore.Servizio, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica))
            Case (cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H) : UTECorrente = ClGlobal.E_SERVIZIO.H
            Case (cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C) : UTECorrente = ClGlobal.E_SERVIZIO.C
            Case (cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) : UTECorrente = ClGlobal.E_SERVIZIO.H
        End Select

        ' A new pipe is created for this generator and marked as belonging to the generation
        ' circuit. It is added only if the dialog returns OK.
        Dim t As New clTubazione(generatore.GUID_XML, UTECorrente, clTubazione.E_APPARTENENZA_2013.Di_Circuito_GU, "")
        Dim finestra As New frm_Tubo(Edificio, t, progettoCorrente, folderTemp)
        If finestra.ShowDialog = DialogResult.OK Then
            t = finestra.IlTubo
            collTubi.Add(t)
            Mostra_Tubazioni()
        End If
        t = Nothing
    End Sub

    Private Sub tubo_duplica()

        On Error Resume Next
        Dim i As Integer

        i = GridTubazioni.CurrentCell.RowIndex
        ' The placeholder row shown for an empty list has no Item value, so it is rejected here
        ' like an empty grid.
        If GridTubazioni.RowCount = 0 Or i > GridTubazioni.RowCount Or GridTubazioni(i, 5).Text = "" Then
            MsgBox(My.Resources.Resources.Selezionare_un_tubo_prima_di_p, vbInformation, My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        ' The hidden Item column holds the pipe's position in collTubi, which the lookup uses.
        Dim t_old As clTubazione = collTubi.Item(GridTubazioni(i, 5).CellValue)
        ' The clone keeps the new GUID and "Copia di" name from Clone, so the duplicate stays
        ' separate from the original.
        Dim t_new As clTubazione = t_old.Clone
        Dim finestra As New frm_Tubo(Edificio, t_new, progettoCorrente, folderTemp)
        If finestra.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            t_new = finestra.IlTubo
            collTubi.Add(t_new)
            Mostra_Tubazioni()
        End If
        t_new = Nothing
        t_old = Nothing
    End Sub
    Private Sub tubo_modifica()
        On Error Resume Next
        Dim i As Integer

        i = GridTubazioni.CurrentCell.RowIndex
        If GridTubazioni.RowCount = 0 Or i > GridTubazioni.RowCount Or GridTubazioni(i, 5).Text = "" Then
            MsgBox(My.Resources.Resources.Selezionare_un_tubo_prima_di_p, vbInformation, My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        ' The dialog receives the object already held in collTubi.
        Dim t As clTubazione = collTubi.Item(GridTubazioni(i, 5).CellValue)
        Dim finestra As New frm_Tubo(Edificio, t, progettoCorrente, folderTemp)
        If finestra.ShowDialog() = DialogResult.OK Then
            ' IlTubo is stored only in the local variable. The collection keeps the same object,
            ' and the refresh shows that object's current state.
            t = finestra.IlTubo
            Mostra_Tubazioni()
        End If
        t = Nothing
    End Sub

    Private Sub tubo_elimina()
        On Error Resume Next
        Dim i As Integer

        i = GridTubazioni.CurrentCell.RowIndex
        If GridTubazioni.RowCount = 0 Or i > GridTubazioni.RowCount Or GridTubazioni(i, 5).Text = "" Then
            MsgBox(My.Resources.Resources.Selezionare_un_tubo_prima_di_p, vbInformation, My.Resources.Resources.Attenzione)
            Exit Sub
        End If
        ' The prompt shows the description from column 1, and answering No leaves the list
        ' unchanged.
        If MsgBox(My.Resources.Resources.Elimino_il_tubo & Trim(GridTubazioni(i, 1).Text) & "] ?", vbQuestion + vbYesNo) = vbNo Then Exit Sub

        ' Removing shifts the later pipes down by one. The refresh below renumbers the Item
        ' column, so each row points at its pipe again.
        collTubi.RemoveAt(GridTubazioni(i, E_COL_TUBO.Item).CellValue)
        Mostra_Tubazioni()

    End Sub

    Private Sub InizializzaTabellaTubazioni()
        On Error Resume Next

        ' The whole grid layout is rebuilt on each refresh, which also clears the rows from the
        ' previous drawing.
        TERMOLOG.Strumenti.Griglia.initGriglia(GridTubazioni, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(224, 224, 224)))
        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(GridTubazioni)
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(GridTubazioni)
        GridTubazioni.HScrollBar.Maximum = 1
        GridTubazioni.HScrollBar.InnerScrollBar.Visible = False
        GridTubazioni.HScrollPixel = False
        GridTubazioni.HorizontalThumbTrack = False
        GridTubazioni.HScrollIncrement = 0
        GridTubazioni.NumberedRowHeaders = False


        ' Column 0 is hidden, so the visible table starts at Descrizione.
        GridTubazioni.HideCols.SetRange(0, 0, True)
        GridTubazioni.ColCount = 5
        ' Row 0 is the header. Pipe rows are numbered from 1, and Mostra_Tubazioni raises RowCount
        ' as it fills each one.
        GridTubazioni.RowCount = 1
        GridTubazioni(0, 1).Text = "Descrizione"
        GridTubazioni.ColStyles(1).CellValueType = GetType(System.String)
        GridTubazioni.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridTubazioni(0, 2).Text = "L [m]"
        GridTubazioni.ColStyles(2).CellValueType = GetType(System.Single)
        GridTubazioni.ColStyles(2).Format = "0.00"
        GridTubazioni(0, 3).Text = "Disposizione"
        GridTubazioni.ColStyles(3).CellValueType = GetType(System.String)
        GridTubazioni.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridTubazioni(0, 4).Text = "U [W/(mK)]"
        GridTubazioni.ColStyles(4).CellValueType = GetType(System.String)

        GridTubazioni(0, 5).Text = "Item"
        GridTubazioni.ColStyles(5).CellValueType = GetType(System.Int32)
        ' Item stores the index used by edit, duplicate and delete, so it stays hidden.
        GridTubazioni.HideCols.SetRange(5, 5, True)

        ' Static cells display values without letting the user edit them in the grid.
        GridTubazioni.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        GridTubazioni.RowStyles(0).Font.Bold = True
        GridTubazioni.RowStyles(0).TextColor = Color.Gray

    End Sub
    Private Sub Mostra_Tubazioni()
        On Error Resume Next
        ' BeginUpdate and EndUpdate hold back repainting while every row is rewritten.
        GridTubazioni.BeginUpdate()
        InizializzaTabellaTubazioni()
        Dim r As Integer = 0
        Dim t As clTubazione
        If collTubi.Count = 0 Then
            r += 1
            GridTubazioni.RowCount = r
            ' With no pipes, one italic message row is shown, and its Item cell stays empty.
            GridTubazioni(r, E_COL_TUBO.Descrizione).Text = My.Resources.Resources.Nessuna_tubazione_presente
            GridTubazioni(r, E_COL_TUBO.Descrizione).Font.Italic = True
        Else
            For r_tubo As Integer = 0 To collTubi.Count - 1
                t = collTubi.Item(r_tubo)

                r += 1
                GridTubazioni.RowCount = r
                GridTubazioni(r, E_COL_TUBO.Descrizione).Text = t.Descrizione
                GridTubazioni(r, E_COL_TUBO.Descrizione).Font.Italic = False
                Dim LunghezzaTubo As Double = t.Lunghezza
                ' The displayed length adds allowances to the stored length, which is not changed.
                ' The bracket factor comes first, then the fixed additions. For example, 10 m with
                ' brackets and a pump gives 10 × 1.1 = 11, plus 0.3 = 11.3 m.
                If t.chkStaffaggiLinea Then LunghezzaTubo = LunghezzaTubo * 1.1
                If t.chkValvolaMiscelatrice Then LunghezzaTubo = LunghezzaTubo + 0.6
                If t.chkPompaCircolazione Then LunghezzaTubo = LunghezzaTubo + 0.3
                If t.chkFlangiaBocchettone Then LunghezzaTubo = LunghezzaTubo + 0.1
                GridTubazioni(r, E_COL_TUBO.Lunghezza).CellValue = LunghezzaTubo
                GridTubazioni(r, E_COL_TUBO.Disposizione).Text = clTubazione.E_Disposizione_2013_DaEnum_aString(t.Disposizione_2013)
                ' This pipe type shows text instead of its Uutente value. Every other pipe shows U
                ' rounded to four decimals.
                If t.Tipo = clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_interno_dell_edificio Then
                    GridTubazioni(r, E_COL_TUBO.U).Text = "variabile"
                Else
                    GridTubazioni(r, E_COL_TUBO.U).CellValue = Format(t.Uutente, "0.0000")
                End If
                ' r_tubo is the zero-based index into collTubi, while r is the one-based grid row.
                GridTubazioni(r, E_COL_TUBO.Item).CellValue = r_tubo
            Next
        End If
        ResizeGridTubazioni()

        ' The header style is applied again to each cell after the rebuild.
        For c As Integer = 1 To GridTubazioni.ColCount
            GridTubazioni(0, c).Font.Bold = True
            GridTubazioni(0, c).TextColor = Color.Gray
        Next

        GridTubazioni.EndUpdate()
        GridTubazioni.Refresh()

    End Sub

    Private Sub ResizeGridTubazioni()
        On Error Resume Next
        GridTubazioni.Visible = False
        ' The fixed columns take 70 + 250 + 80 = 400 pixels, and Descrizione gets the rest. For
        ' example, a grid 600 pixels wide gives 600 − 400 − 1 = 199.
        GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Descrizione, 10)
        GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Lunghezza, 70)
        GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Disposizione, 250)
        GridTubazioni.ColWidths.SetSize(E_COL_TUBO.U, 80)
        GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Descrizione, GridTubazioni.GridBounds.Width - 400 - 1)
        GridTubazioni.UpdateScrollBars()
        GridTubazioni.Visible = True
    End Sub

    Private Sub chkHoCircuito_GU_CheckedChanged(sender As Object, e As EventArgs) Handles chkHoCircuito_GU.CheckedChanged
        ' Setting Checked in Mostra also runs this handler when the value changes, so the panel
        ' matches the loaded state.
        Panel_CircuitoGU.Enabled = chkHoCircuito_GU.Checked
    End Sub
End Class
End Namespace
