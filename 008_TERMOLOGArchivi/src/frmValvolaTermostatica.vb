' Edits one thermostatic valve or lockshield record in a dialog. The constructor prepares the Kv
' grid and the combos, the Shown handler calls Mostra to load the record named by ID, and OK calls
' Registra, which validates the controls, copies them into a clValvolaTermostatica or
' clValvoleDetentori and writes it. The Detentore flag chooses which of the two classes Mostra,
' Registra and Duplica use, so a caller must set it after construction and before the form is
' shown. Grid rows of setting/Kv pairs are stored as one delimited Regolazioni string, and Grafico
' rebuilds the chart from the grid and the single Kv field after edits. Modificato marks unsaved
' changes and is cleared after a load or a successful save.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports System.Text

Public Class frmValvolaTermostatica

    ''' <summary>
    ''' Record key; Mostra loads nothing when it is 0 or less, and Registra then starts from a fresh
    ''' object instead of reading the stored one.
    ''' </summary>
    Public Property ID() As Integer
    Public Property nomeDB() As String
    ''' <summary>
    ''' Dirty flag set by the edit handlers and cleared only at the end of a successful Mostra or
    ''' Registra.
    ''' </summary>
    Public Property Modificato() As Boolean
    ''' <summary>
    ''' Kept in step with cmbTipo through cmbTipo_SelectedIndexChanged.
    ''' </summary>
    Public Property Detentore() As Boolean

    ''' <summary>
    ''' Setting cmbTipo.SelectedIndex to 0 below raises SelectedIndexChanged, which forces Detentore
    ''' to False, so a caller that wants a lockshield must set Detentore after New returns.
    ''' </summary>
    Sub New(ByVal _id As Long)

        ' This call is required by the Windows Form Designer.
        On Error Resume Next
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ID = _id

        initGrid()

        Me.ToolStrip1.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta

        Me.cmbTipo.Items.Add("Valvola per corpo scaldante")
        Me.cmbTipo.Items.Add("Detentore per corpo scaldante")
        Me.cmbTipo.SelectedIndex = 0

        frmValvolaTermostatica.RiempiComboFi(cmbDiametro)

    End Sub

    ''' <summary>
    ''' Loading waits for Shown rather than running in the constructor so that ID and Detentore set
    ''' by the caller after construction are used.
    ''' </summary>
    Private Sub frmRipartitore_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Me.Mostra()
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        ' 46 is '.' and 44 is ','. With KeyPreview on, the form sees the key first and, except in
        ' the text fields, either key types the program's decimal separator.
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44) AndAlso Not (Me.ActiveControl Is Me.txtMArca OrElse Me.ActiveControl Is Me.txtModello OrElse Me.ActiveControl Is Me.txtTipo OrElse Me.ActiveControl Is Me.txtCodice OrElse Me.ActiveControl Is Me.txtDescrizione OrElse Me.ActiveControl Is Me.txtCapitolato) Then
            ' Only a separator that differs from the program's one is swapped, so typing the right
            ' key leaves the event untouched.
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = CChar(Programma.Sep_Dec)
            End If
        End If
    End Sub

    Private Sub cmbDiametro_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDiametro.SelectionChangeCommitted
        Modificato = True
    End Sub

    ''' <summary>
    ''' Each mouse-up toggles the chart between filling the whole form on top of the other controls
    ''' and its designed layout.
    ''' </summary>
    Private Sub CtrGraficoPerditePortate1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CtrGraficoPerditePortate1.eMouseUp
        CtrGraficoPerditePortate1.BringToFront()
        If CtrGraficoPerditePortate1.Dock = DockStyle.None Then
            CtrGraficoPerditePortate1.Dock = DockStyle.Fill
        Else
            CtrGraficoPerditePortate1.Dock = DockStyle.None
        End If
    End Sub


    ''' <summary>
    ''' Inserts a blank row above the current one and opens it for editing; with no usable current
    ''' row (header row 0) it appends a row at the end instead.
    ''' </summary>
    Private Sub PrimaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrimaToolStripMenuItem.Click
        On Error Resume Next
        Dim riga As Integer = Me.gridKv.CurrentCell.RowIndex
        If riga <= 0 Then
            Me.gridKv.RowCount += 1
            Exit Sub
        End If

        gridKv.Rows.InsertRange(riga, 1)
        With gridKv
            ' The new row gets the same silver left border and column alignments that initGrid
            ' gives the first rows, so it looks like the rest.
            .Item(riga, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder( _
                Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.Silver)
            .Item(riga, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            .Item(riga, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            .CurrentCell.MoveTo(riga, 1, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SetFocus)
            .CurrentCell.BeginEdit()
        End With
    End Sub

    Private Sub DopoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DopoToolStripMenuItem.Click
        On Error Resume Next
        Dim riga As Integer = Me.gridKv.CurrentCell.RowIndex
        If riga <= 0 Then
            gridKv.RowCount += 1
            Exit Sub
        End If

        ' Shifting the index by one is the only difference from PrimaToolStripMenuItem_Click: the
        ' row goes below the current one.
        riga = riga + 1

        gridKv.Rows.InsertRange(riga, 1)
        With gridKv
            .Item(riga, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.Silver)
            .Item(riga, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            .Item(riga, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            .CurrentCell.MoveTo(riga, 1, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SetFocus)
            .CurrentCell.BeginEdit()
        End With
    End Sub

    Private Sub KeyPress_NumericTextBox_NEGATIVE(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxDeltaP.KeyPress, txtKv.KeyPress
        ' Setting Handled to True stops the character reaching the text box, so the helper's
        ' return value decides which keys are accepted.
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(Programma.Sep_Dec)) 'INVOKE THE FUNCTION FROM THE MODULE
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Not Registra() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Every finished cell edit redraws the chart so it follows the table.
    ''' </summary>
    Private Sub gridKv_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridKv.CurrentCellEditingComplete
        Grafico()
    End Sub
    ''' <summary>
    ''' Inside the grid a '.' or ',' that is not the program's separator is suppressed and the right
    ''' separator is appended to the end of the cell text, with the caret placed after it; any key
    ''' press marks the form as changed.
    ''' </summary>
    Private Sub gridK_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridKv.CurrentCellKeyPress
        'Aggiuingo i separatori 
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                Modificato = True
                e.Handled = True
                With CType(gridKv.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                    .ControlText = .ControlText + Programma.Sep_Dec
                    .TextBox.SelectionStart = .TextBox.TextLength
                    .TextBox.SelectionLength = 1
                End With
            End If
        End If
        Modificato = True
    End Sub

    Private Sub txtMArca_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxDeltaP.TextChanged, txtCodice.TextChanged, cmbDiametro.TextChanged, txtKv.TextChanged
        Modificato = True
        ' txtKv is the first point of the chart, so only its changes trigger a redraw.
        If sender Is txtKv Then Grafico()
    End Sub

    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        If MsgBox(My.Resources.Elimino_tutte_le_righe, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        ' Dropping to zero rows clears every value before initGrid rebuilds headers, borders and
        ' ten empty rows.
        gridKv.RowCount = 0
        initGrid()
        gridKv.RowCount = 10
        Grafico()
    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        On Error Resume Next
        Dim riga As Integer = Me.gridKv.CurrentCell.RowIndex
        If riga <= 0 Then
            MsgBox(My.Resources.Seleziona_una_riga, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        Else
            If MsgBox(My.Resources.Elimino_la_riga_corrente, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            ' First and last index are both riga, so only the current row goes; row 0 is the
            ' header and is refused above.
            gridKv.Rows.RemoveRange(riga, riga)
            Grafico()
        End If
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        ' Only the flag changes; the controls are not reloaded, so the next Registra writes the
        ' current fields as the other record class.
        Me.Detentore = cmbTipo.SelectedIndex = 1
    End Sub

    Private Sub Perdite()
        Dim frm As New frmPerditeLocalizzate
        If frm.ShowDialog = DialogResult.OK Then
            ' Writing into txtKv raises its TextChanged, which sets Modificato and redraws the
            ' chart.
            txtKv.Text = frm.TextBox1.Text
        End If
        frm.Dispose()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Controlli bloccanti sui campi obbligatori da compilare prima di salvare il record
    ''' </summary>
    Private Function controlliCampi() As Boolean
        ' Checks Marca, Modello and Codice in that order and stops at the first empty one,
        ' focusing it so the user sees which field is missing.
        On Error Resume Next
        If Me.txtMArca.Text.Trim = "" Then
            MsgBox(My.Resources.La_marca_è_necessaria, MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.txtMArca.Focus()
            Return False
        End If

        If txtModello.Text.Trim = "" Then
            MsgBox(My.Resources.Il_modello_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.txtModello.Focus()
            Return False
        End If

        If txtCodice.Text.Trim = "" Then
            MsgBox(My.Resources.Il_codice_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.txtCodice.Focus()
            Return False
        End If
        Return True
    End Function

    Public Sub Mostra()
        On Error Resume Next

        ' Both branches fill the same controls; the lockshield branch leaves txtMaxDeltaP and
        ' chkPreregolazione as they are, and an ID of 0 or less exits before Modificato is reset.
        If Me.Detentore Then
            cmbTipo.SelectedIndex = 1
            Dim x As New clValvoleDetentori
            If ID > 0 Then x.readFromDB(ID, Nothing) Else Exit Sub

            With x
                txtMArca.Text = .Marca
                txtModello.Text = .Modello
                txtTipo.Text = .Tipo
                txtDescrizione.Text = .Descrizione
                txtCapitolato.Text = .Capitolato
                cmbDiametro.Text = .Diametro
                txtCapitolato.Text = .Capitolato
                txtCodice.Text = .codice
                Checkprf.Checked = .Preferito
                txtKv.Text = .kv001
                CtrImage1.Mostra(.Immagine)

                ' initGrid runs after the fields are filled, so the column-1 header reflects
                ' chkPreregolazione as already shown; it also empties the grid before the stored
                ' rows are written.
                initGrid()
                If Not .Regolazioni = "" Then
                    ' Regolazioni holds entries "label;kv|" as Registra writes them, e.g. "Pos
                    ' 1;.35|Pos 2;.6|" splits into two entries plus a trailing empty one that is
                    ' skipped, leaving riga at 3 and RowCount at 2.
                    Dim rg() As String = .Regolazioni.Split("|"c)
                    Dim riga As Integer = 1

                    For c As Integer = 0 To rg.Length - 1
                        If rg(c) = "" Then Continue For
                        gridKv(riga, 1).Text = rg(c).Split(";"c)(0)
                        gridKv(riga, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                        ' Val always reads '.' as the decimal point, matching Str in Registra, and
                        ' CStr then shows the value in the current culture, e.g. ".35" becomes
                        ' "0,35" under an Italian locale.
                        gridKv(riga, 2).Text = CStr(Val(rg(c).Split(";"c)(1)))
                        gridKv(riga, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                        riga += 1
                    Next
                    gridKv.RowCount = riga - 1
                Else
                    gridKv.RowCount = 10
                End If
                Grafico()
            End With
        Else
            cmbTipo.SelectedIndex = 0
            Dim x As New clValvolaTermostatica
            If ID > 0 Then x.readFromDB(ID, Nothing) Else Exit Sub

            With x
                txtMArca.Text = .Marca
                txtModello.Text = .Modello
                txtTipo.Text = .Tipo
                txtDescrizione.Text = .Descrizione
                txtCapitolato.Text = .Capitolato
                ' N2 formats with two decimals in the current culture, e.g. 1.5 shows as "1,50"
                ' under an Italian locale.
                txtMaxDeltaP.Text = .PressioneDifferenzialeMassima.ToString("N2")
                cmbDiametro.Text = .Diametro
                txtCapitolato.Text = .Capitolato
                txtCodice.Text = .Codice
                Checkprf.Checked = .Preferito
                txtKv.Text = .Kv001
                chkPreregolazione.Checked = .ConPreregolazione
                CtrImage1.Mostra(.Immagine)

                ' Same rebuild and parsing as the lockshield branch.
                initGrid()
                If Not .Regolazioni = "" Then
                    Dim rg() As String = .Regolazioni.Split("|"c)
                    Dim riga As Integer = 1

                    For c As Integer = 0 To rg.Length - 1
                        If rg(c) = "" Then Continue For
                        gridKv(riga, 1).Text = rg(c).Split(";"c)(0)
                        gridKv(riga, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                        gridKv(riga, 2).Text = CStr(Val(rg(c).Split(";"c)(1)))
                        gridKv(riga, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                        riga += 1
                    Next
                    gridKv.RowCount = riga - 1
                Else
                    gridKv.RowCount = 10
                End If
                Grafico()
            End With
        End If

        Modificato = False
    End Sub

    Public Function Registra() As Boolean
        ' Any runtime error in this method jumps to ErroreRegistra, shows its message and returns
        ' False, so the dialog stays open.
        On Error GoTo ErroreRegistra
        If Not controlliCampi() Then Return False

        If Me.Detentore Then
            Dim rubrica As New clValvoleDetentori
            ' Reading the stored record first keeps the fields this form does not edit at their
            ' saved values.
            If ID > 0 Then rubrica.readFromDB(ID, Nothing)

            With rubrica
                .Marca = txtMArca.Text
                .Modello = txtModello.Text
                .Tipo = txtTipo.Text
                .IsValvola = False
                .Diametro = cmbDiametro.Text
                .Capitolato = txtCapitolato.Text
                .Descrizione = txtDescrizione.Text
                .Capitolato = txtCapitolato.Text
                .Autore = NomeProgrammaEnh("")
                .DataModifica = Now
                .codice = txtCodice.Text
                .Immagine = CtrImage1.GetImagebase64
                .kv001 = 0
                ' Non-numeric or empty text leaves Kv at 0; numeric text is converted to Double by
                ' implicit conversion using the current culture.
                If Not String.IsNullOrEmpty(txtKv.Text) AndAlso IsNumeric(txtKv.Text) Then .kv001 = txtKv.Text

                .Percorso = ""
                .Preferito = Checkprf.Checked
                Dim sb As New StringBuilder
                With gridKv
                    For y As Integer = 1 To .RowCount
                        If Not .Item(y, 1).Text = "" Then
                            If IsNumeric(.Item(y, 2).Text) Then
                                ' ';' and '|' are the field and entry separators of Regolazioni,
                                ' so they are replaced with '_' in the label, and the grid cell
                                ' shows the replaced text too.
                                .Item(y, 1).Text = .Item(y, 1).Text.Replace(";", "_")
                                .Item(y, 1).Text = .Item(y, 1).Text.Replace("|", "_")
                                ' Str writes the number with a '.' decimal point and a leading
                                ' space for non-negative values, which Trim removes; e.g. label
                                ' "Pos 1" with Kv "0,35" gives "Pos 1;.35|". Rows with an empty
                                ' label or non-numeric Kv are left out.
                                sb.Append(String.Concat(.Item(y, 1).Text.Trim, ";", Str(CDbl(.Item(y, 2).Text)).Trim, "|"))
                            End If
                        End If
                    Next
                End With

                .Regolazioni = sb.ToString
            End With
            ' A zero from writeOnDB is taken as failure, so Modificato stays set and OK does not
            ' close the form.
            If rubrica.writeOnDB(Nothing, False) = 0 Then Return False
        Else
            Dim rubrica As New clValvolaTermostatica
            If ID > 0 Then rubrica.readFromDB(ID, Nothing)

            With rubrica
                .Marca = txtMArca.Text
                .Modello = txtModello.Text
                .Tipo = txtTipo.Text

                .PressioneDifferenzialeMassima = 0
                ' Same zero default and implicit conversion as the Kv field below.
                If Not String.IsNullOrEmpty(txtMaxDeltaP.Text) AndAlso IsNumeric(txtMaxDeltaP.Text) Then .PressioneDifferenzialeMassima = txtMaxDeltaP.Text


                .Diametro = cmbDiametro.Text
                .Capitolato = txtCapitolato.Text
                .Descrizione = txtDescrizione.Text
                .Capitolato = txtCapitolato.Text
                .Autore = NomeProgrammaEnh("")

                .Kv001 = 0
                If Not String.IsNullOrEmpty(txtKv.Text) AndAlso IsNumeric(txtKv.Text) Then .Kv001 = txtKv.Text

                .DataModifica = Now
                .Codice = txtCodice.Text
                .Immagine = CtrImage1.GetImagebase64
                .Percorso = ""
                .Preferito = Checkprf.Checked
                Dim sb As New StringBuilder
                With gridKv
                    For y As Integer = 1 To .RowCount
                        If Not .Item(y, 1).Text = "" Then
                            If IsNumeric(.Item(y, 2).Text) Then
                                .Item(y, 1).Text = .Item(y, 1).Text.Replace(";", "_")
                                .Item(y, 1).Text = .Item(y, 1).Text.Replace("|", "_")
                                ' Same encoding as in the lockshield branch.
                                sb.Append(String.Concat(.Item(y, 1).Text.Trim, ";", Str(CDbl(.Item(y, 2).Text)).Trim, "|"))
                            End If
                        End If
                    Next
                End With

                .Regolazioni = sb.ToString
            End With
            If rubrica.writeOnDB(Nothing, False) = 0 Then Return False
        End If
        Modificato = False
        Return True
ErroreRegistra:
        MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)
        Return False
    End Function

    ''' <summary>
    ''' duplica un record da visualizzazione
    ''' </summary>
    Public Sub Duplica()
        ' Copies the record currently shown into a new one named by the user.
        If ID = 0 Then Exit Sub
        Dim s As String
        ' Reloading discards unsaved edits, so the copy is made from the stored record and the
        ' prompt shows the stored brand and model.
        Me.Mostra()    'carica blocca modifica
        'chiede il nome con cui creare il nuovo record
        s = InputBox(Me.txtMArca.Text & " - " & txtModello.Text, "Duplica", "Copia di " & txtModello.Text)
        ' InputBox returns an empty string both for an empty answer and for Cancel, so either
        ' aborts.
        If s = "" Then Exit Sub
        On Error Resume Next
        If Not controlliCampi() Then Exit Sub

        ' Late binding through Object lets the same statements run on either class; only the key
        ' property name differs (idDB versus ID).
        Dim x As Object = New clValvolaTermostatica
        If Me.Detentore Then x = New clValvoleDetentori
        x.readFromDB(ID, Nothing) 'carica
        If Me.Detentore Then x.idDB = 0 Else x.ID = 0
        x.Modello = s
        ' The copy gets a new GUID and author and program values instead of those read from the
        ' original.
        x.GUID = Guid.NewGuid.ToString
        x.Autore = Abilitazione.CodiceClienteStrong()
        x.Programma = NomeProgrammaEnh("")
        x.writeOnDB(Nothing, False) 'salva
        Me.ID = x.ID

    End Sub


    ''' <summary>
    ''' inizializza la griglia
    ''' </summary>
    Private Sub initGrid()
        On Error Resume Next
        ' Called by the constructor, Mostra and btnNuovo; resets the shared grid layout before the
        ' local headers are applied.
        Call Griglia.initGriglia(gridKv, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        With gridKv
            .Properties.RowHeaders = False
            ' Column 1 is labelled as a presetting position or as a proportional band depending on
            ' chkPreregolazione.
            If chkPreregolazione.Checked Then
                .Item(0, 1).Text = "Posizione"
                .ColStyles(1).CellTipText = My.Resources.Posizione_di_regolazione
            Else
                .Item(0, 1).Text = "Banda"
                .ColStyles(1).CellTipText = My.Resources.Banda_proporevlarix
            End If
            .Item(0, 2).Text = "Kv [m³/h]"
            .RowCount = 10
            .ColCount = 2
            ' The loop runs from 0 to RowCount inclusive, so the header row also gets the silver
            ' left border.
            For n As Integer = 0 To gridKv.RowCount
                .Item(n, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder( _
                                Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, _
                                System.Drawing.Color.Silver)
            Next


            .ColStyles(2).CellTipText = My.Resources.Valore_di_Kv
            ' Both columns share the grid width, each half minus one pixel, e.g. 300 px gives 149
            ' px per column.
            .ColWidths(1) = CInt(.GridBounds.Width / 2 - 1)
            .ColWidths(2) = .ColWidths(1)
            .ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the chart data from scratch: index 0 is txtKv with the column-1 header as label,
    ''' then each grid row with a numeric Kv; Csi is left empty.
    ''' </summary>
    Private Sub Grafico()
        On Error Resume Next

        CtrGraficoPerditePortate1.Csi = New List(Of Double)
        CtrGraficoPerditePortate1.Regolazione = New List(Of String)
        CtrGraficoPerditePortate1.Kv001 = New List(Of Double)

        With CtrGraficoPerditePortate1

            ' The flow range of the chart is fixed at 20 to 600 regardless of the record.
            .PortataMassima = 600

            .PortataMinima = 20

            'agiunge il KV dalla tabella
            Dim Kv As Double

            For riga As Integer = 0 To gridKv.RowCount

                If riga > 0 Then
                    ' Skipping here drops both the Kv value and its label, so Kv001 and
                    ' Regolazione stay the same length and aligned.
                    If Not IsNumeric(gridKv.Item(riga, 2).Text) Then Continue For
                    ' Grid values are multiplied by 1000 while the txtKv value below is not, e.g.
                    ' a cell "0,35" becomes 350.
                    Kv = 1000 * CDbl(gridKv.Item(riga, 2).Text)
                Else
                    Kv = txtKv.Text
                End If

                CtrGraficoPerditePortate1.Kv001.Add(Kv)
                CtrGraficoPerditePortate1.Regolazione.Add(gridKv.Item(riga, 1).Text)

            Next

        End With

        ' Passes the rebuilt lists to the control through New_Load.
        CtrGraficoPerditePortate1.New_Load()
    End Sub

    ''' <summary>
    ''' Shared and late-bound, so any control with BeginUpdate, Items and EndUpdate can be filled;
    ''' BeginUpdate and EndUpdate hold back repainting while the list is rebuilt.
    ''' </summary>
    Public Shared Sub RiempiComboFi(cmb As Object)
        On Error Resume Next
        cmb.beginupdate()
        ' Clearing first means repeated calls do not duplicate entries.
        cmb.Items.Clear()


        ' Fifteen inch sizes, smallest first, followed by seventeen metric sizes.
        cmb.Items.Add("1/8""")
        cmb.Items.Add("1/4""")
        cmb.Items.Add("3/8""")
        cmb.Items.Add("1/2""")
        cmb.Items.Add("3/4""")
        cmb.Items.Add("1""")
        cmb.Items.Add("1-1/4""")
        cmb.Items.Add("1-1/2""")
        cmb.Items.Add("2""")
        cmb.Items.Add("2-1/2""")
        cmb.Items.Add("3""")
        cmb.Items.Add("3-1/2""")
        cmb.Items.Add("4""")
        cmb.Items.Add("5""")
        cmb.Items.Add("6""")


        cmb.Items.Add("6 mm")
        cmb.Items.Add("8 mm")
        cmb.Items.Add("10 mm")
        cmb.Items.Add("12 mm")
        cmb.Items.Add("15 mm")
        cmb.Items.Add("16 mm")
        cmb.Items.Add("20 mm")
        cmb.Items.Add("25 mm")
        cmb.Items.Add("32 mm")
        cmb.Items.Add("40 mm")
        cmb.Items.Add("50 mm")
        cmb.Items.Add("65 mm")
        cmb.Items.Add("80 mm")
        cmb.Items.Add("90 mm")
        cmb.Items.Add("100 mm")
        cmb.Items.Add("125 mm")
        cmb.Items.Add("150 mm")

        cmb.endupdate()
    End Sub

    ''' <summary>
    ''' The link opens the localised-loss dialog whose result replaces txtKv.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Perdite()
    End Sub
End Class
