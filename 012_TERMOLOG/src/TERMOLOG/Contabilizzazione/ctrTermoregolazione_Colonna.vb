' Edits one riser column (Montante) of a building and its emission terminals, one per floor. The
' host assigns Edificio, Montante and Distribuzione; then loading the control or calling New_Load
' runs Mostra, which copies the Montante values into the text boxes, builds the terminal choice
' list from the building's radiators and lets MostraMontante fill one grid row per terminal, tied
' to it by the GUID kept in the column-1 Tag. Adding or deleting a floor changes
' Montante.Terminali at once, and closing a terminal drop-down writes that side's link at once;
' the other values go back only through Registra, which validates with Controlla and then raises
' both events. Most edit handlers set Modificato, and Mostra and Registra reset it.
Imports TERMOLOG.Archivi.Contabilizzazione
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione
Public Class ctrTermoregolazione_Colonna
    ''' <summary>
    ''' Raised by Registra after a successful save, carrying the GUID of the edited Montante.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)
    ''' <summary>
    ''' Raised right after Registrato by the same save, carrying the GUID of Distribuzione, which
    ''' therefore must be assigned before Registra is called.
    ''' </summary>
    Public Event Registratod(ByVal guid As String)
    Dim pEsci As Boolean = True
    ''' <summary>
    ''' Dirty flag: set by the edit handlers and cleared once Mostra has filled the fields or
    ''' Registra has saved.
    ''' </summary>
    Dim pModificato As Boolean


#Region "Proprietà"

    Public Property Modificato() As Boolean
        Get
            Return pModificato
        End Get
        Set(ByVal Value As Boolean)
            pModificato = Value
        End Set
    End Property

    Private pEdificio As Edificio
    Public Property Edificio() As Edificio
        Get
            Return pEdificio
        End Get
        Set(ByVal value As Edificio)
            pEdificio = value
        End Set
    End Property

    Private pMontante As Montante
    Public Property Montante() As Montante
        Get
            Return pMontante
        End Get
        Set(ByVal value As Montante)
            pMontante = value
        End Set
    End Property


    Private pDistribuzione As Distribuzione
    Public Property Distribuzione() As Distribuzione
        Get
            Return pDistribuzione
        End Get
        Set(ByVal value As Distribuzione)
            pDistribuzione = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' initForm runs after InitializeComponent because it sets up the designer-created combo,
    ''' labels and grid.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    ''' <summary>
    ''' Mostra does nothing here unless Edificio and Montante were assigned before the control
    ''' loads; New_Load reloads it later.
    ''' </summary>
    Private Sub ctrCondominio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Mostra()
    End Sub

    '#########################################################################################

    Private Sub btnNuovoPiano_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovoPiano.Click
        On Error Resume Next
        Dim terminale As New TERMOLOG.Archivi.Contabilizzazione.TerminaleEmissione
        ' A new floor starts at a height of 3; its diameter comes from the new terminal's own
        ' default.
        terminale.HPiano = 3
        ' Row 0 holds the headers, so after the increment RowCount is also the index of the new
        ' last row.
        gridRadiatori.RowCount += 1
        ' The column-1 Tag holds the terminal GUID; deleting, saving and the drop-down handler all
        ' find the terminal through it.
        gridRadiatori.Item(gridRadiatori.RowCount, 1).Tag = terminale.GUID
        gridRadiatori.Item(gridRadiatori.RowCount, 1).CellValue = terminale.HPiano
        gridRadiatori.Item(gridRadiatori.RowCount, 2).Text = terminale.Diametro
        ' "-" means no terminal on that side, matching the first entry of the choice list built by
        ' Mostra.
        gridRadiatori.Item(gridRadiatori.RowCount, 3).Text = "-"
        gridRadiatori.Item(gridRadiatori.RowCount, 4).Text = "-"
        gridRadiatori.Item(gridRadiatori.RowCount, 1).Format = "#,##0.00"
        ' Appending keeps list order equal to row order, which MostraMontante and Registra rely on
        ' (row i is terminal i-1).
        pMontante.Terminali.Add(terminale)
    End Sub

    Private Sub btnEliminaPiano_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaPiano.Click
        On Error Resume Next
        Dim n As Integer
        Dim guid As String = ""
        n = gridRadiatori.CurrentCell.RowIndex
        ' Row 0 is the header row, so only data rows can be deleted.
        If n > 0 Then
            guid = gridRadiatori.Item(n, 1).Tag
            For Each t As TerminaleEmissione In pMontante.Terminali
                If t.GUID = guid Then
                    ' The question is asked only once a terminal matching the row is found;
                    ' answering No leaves both the list and the grid unchanged.
                    If MsgBox("Elimino il piano selezionato?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.No Then Exit Sub
                    pMontante.Terminali.Remove(t)
                    ' RemoveRange takes a first and a last row index, so (n, n) removes just the
                    ' selected row.
                    gridRadiatori.Rows.RemoveRange(n, n)
                    ' The loop stops right after Remove, so enumeration does not go on over the
                    ' changed collection.
                    Exit For
                End If
            Next
        Else
            MsgBox("Seleziona una riga", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub

    '#########################################################################################
    Private Sub gridRadiatori_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridRadiatori.CurrentCellKeyPress
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            ' A typed '.' or ',' is swapped only when it differs from the program separator, e.g.
            ' '.' typed while the separator is ','.
            If Asc(e.KeyChar.ToString) <> Asc(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then
                ' The keystroke is suppressed and the separator is appended to the cell text
                ' instead, with the caret moved to the end.
                e.Handled = True
                Dim t As GridTextBoxCellRenderer = CType(gridRadiatori.CurrentCell.Renderer, GridTextBoxCellRenderer)
                t.ControlText = t.ControlText & TERMOLOG.Strumenti.Programma.Sep_Dec()
                t.TextBox.SelectionStart = t.TextBox.TextLength
                t.TextBox.SelectionLength = 1
            End If
        End If
        ' Every key press in a grid cell marks the data as modified, even when it changes nothing.
        Modificato = True
    End Sub


    Private Sub gridRadiatori_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles gridRadiatori.CurrentCellCloseDropDown
        On Error Resume Next
        Modificato = True
        ' Only columns 3 and 4 (left and right terminal) need more work; closing the diameter
        ' drop-down just marks the data modified.
        If gridRadiatori.CurrentCell.ColIndex < 3 Then Exit Sub
        Dim guidriga As String = gridRadiatori.Item(gridRadiatori.CurrentCell.RowIndex, 1).Tag
        If guidriga <> "" Then
            ' The row GUID is copied into the edited cell's Tag as well.
            gridRadiatori.Item(gridRadiatori.CurrentCell.RowIndex, gridRadiatori.CurrentCell.ColIndex).Tag = guidriga
            ' Filled by GetGuidTerminale through its ByRef argument; it stays empty if the chosen
            ' text matches no radiator.
            Dim guidAppartamento As String = ""
            For Each t As Archivi.Contabilizzazione.TerminaleEmissione In pMontante.Terminali
                If t.GUID = guidriga Then
                    If gridRadiatori.CurrentCell.ColIndex = 3 Then
                        'ho selezionato il radiatore di sinistra
                        If gridRadiatori.CurrentCell.Renderer.ControlText = "-" Then
                            t.GUIDRadSx = ""
                            t.TerminaleSX = False
                            t.NomeSx = ""
                            t.GUIDAppSx = ""
                        Else
                            ' The chosen text is turned back into a radiator GUID plus its
                            ' apartment GUID by rebuilding the same labels Mostra put in the list.
                            t.GUIDRadSx = GetGuidTerminale(gridRadiatori.CurrentCell.Renderer.ControlText, guidAppartamento)
                            t.TerminaleSX = True
                            t.NomeSx = CStr(gridRadiatori.CurrentCell.Renderer.ControlText)
                            t.GUIDAppSx = guidAppartamento
                        End If
                    ElseIf gridRadiatori.CurrentCell.ColIndex = 4 Then
                        'ho selezionato il radiatore di destra
                        If gridRadiatori.CurrentCell.Renderer.ControlText = "-" Then
                            t.GUIDRadDx = ""
                            t.TerminaleDX = False
                            t.NomeDx = ""
                            t.GUIDAppDx = ""
                        Else
                            t.GUIDRadDx = GetGuidTerminale(gridRadiatori.CurrentCell.Renderer.ControlText, guidAppartamento)
                            t.TerminaleDX = True
                            t.NomeDx = CStr(gridRadiatori.CurrentCell.Renderer.ControlText)
                            t.GUIDAppDx = guidAppartamento
                        End If
                    End If
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub gridRadiatori_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridRadiatori.CurrentCellEditingComplete
        Modificato = True
    End Sub

    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
        ' Width and height are reduced by 1 because DrawRectangle covers one pixel beyond its
        ' size, so the border stays inside the panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel2.Width - 1, Panel2.Height - 1)
    End Sub

    Private Sub txtAscissa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLunghezza.TextChanged, txtAscissa.TextChanged, txtCsi.TextChanged, txtCsiTubo.TextChanged, txtDeltaT.TextChanged, txtNome.TextChanged
        Modificato = True
    End Sub

    Private Sub txtLunghezza_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLunghezza.KeyPress, txtAscissa.KeyPress, txtCsi.KeyPress, txtCsiTubo.KeyPress, txtDeltaT.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' Converting 1.1 to text uses the current culture, so its second character is that
            ' culture's decimal separator, e.g. "," for "1,1".
            Dim depS As String = Mid(1.1, 2, 1)
            If Not e.KeyChar.ToString.Equals(depS) Then e.KeyChar = CChar(depS)
        End If
        ' Whether the key is kept is decided by the Decimali helper from the key, the current text
        ' and the program separator.
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))
    End Sub

    Private Sub cmbDiametro_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDiametro.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox1.Width - 1, PictureBox1.Height - 1)
    End Sub

#Region "Procedure form"
    Private Sub initForm()
        On Error Resume Next

        Me.BackColor = Color.White
        ' The header combo offers inch sizes and metric sizes; the grid's diameter column below
        ' gets a shorter list.
        cmbDiametro.Items.AddRange(New String() {"3/8""", "1/2""", "3/4""", "1""", "1-1/4""", "1-1/2""", "2""", "2-1/2""", "3""", "3-1/2""", "4"""})
        cmbDiametro.Items.AddRange(New String() {"10", "12", "14", "16"})

        Label9.Text = "ξ"
        Label10.Text = "ΔΤ"
        Label12.Text = "ξ"

        Dim ch As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection
        ' Grid diameter choices stop at 1 inch; since the list is not exclusive and the combo is
        ' editable, other values can still be typed.
        ch.AddRange(New String() {"3/8""", "1/2""", "3/4""", "1"""})
        ch.AddRange(New String() {"10", "12", "14", "16"})

        Griglia.initGriglia(gridRadiatori, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        gridRadiatori.Properties.RowHeaders = True
        gridRadiatori.Item(0, 1).Text = "H [m]"
        gridRadiatori.Item(0, 2).Text = "Diametro"
        gridRadiatori.Item(0, 3).Text = "Terminale a sinistra"
        gridRadiatori.Item(0, 4).Text = "Terminale a destra"

        gridRadiatori.RowCount = 0
        gridRadiatori.ColCount = 4

        ' RowCount was just set to 0, so this loop styles only the header row.
        For i As Integer = 0 To gridRadiatori.RowCount
            gridRadiatori.Item(i, 1).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.Silver)

        Next
        gridRadiatori.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Right
        gridRadiatori.ColStyles(1).CellTipText = "Altezza del piano"
        gridRadiatori.ColStyles(2).CellTipText = "Diametro del tubo"
        gridRadiatori.ColStyles(3).CellTipText = "Terminale di emissione a sinistra"
        gridRadiatori.ColStyles(4).CellTipText = "Terminale di emissione a destra"
        gridRadiatori.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        gridRadiatori.ColStyles(2).CellType = GridCellTypeName.ComboBox
        gridRadiatori.ColStyles(2).ChoiceList = ch
        gridRadiatori.ColStyles(2).ExclusiveChoiceList = False
        gridRadiatori.ColStyles(2).DropDownStyle = GridDropDownStyle.Editable
        gridRadiatori.ColStyles(2).ShowButtons = GridShowButtons.Show

        gridRadiatori.ColWidths(0) = 20
        gridRadiatori.ColWidths(1) = 70
        gridRadiatori.ColWidths(2) = 70
        ' Columns 3 and 4 share the width left after column 0 and the two 70-pixel columns; e.g. a
        ' 500-pixel grid gives (500-140-20)/2 = 170, and column 4 gets 169.
        gridRadiatori.ColWidths(3) = CInt((gridRadiatori.GridBounds.Width - 140 - gridRadiatori.ColWidths(0)) / 2)
        gridRadiatori.ColWidths(4) = gridRadiatori.ColWidths(3) - 1

        btnNuovoPiano.Image = My.Resources.nuovo_
        btnEliminaPiano.Image = My.Resources.elimina_16
        ToolStrip2.Renderer = New MyRendererToolbarPiatta

    End Sub
#End Region
    Public Sub New_Load()
        ' pEsci is set back to True before reloading and cleared once Mostra reaches its end.
        pEsci = True
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        ' Without an Edificio and a Montante there is nothing to show, so the fields keep their
        ' previous contents.
        If Edificio Is Nothing OrElse Montante Is Nothing Then Exit Sub
        cmbDiametro.Text = Montante.Diametro
        txtNome.Text = Montante.Nome
        txtLunghezza.Text = Montante.L.ToString("N2")
        txtAscissa.Text = Montante.AscissaAttacco.ToString("N2")
        txtCsi.Text = Montante.CsiRadiatore.ToString("N2")
        txtCsiTubo.Text = Montante.CsiTubo.ToString("N2")
        txtDeltaT.Text = Montante.DeltaT.ToString("N1")
        'radiatori
        Dim ch As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection
        ' The "-" entry lets a side be cleared; the drop-down handler resets the link when it is
        ' chosen.
        ch.Add("-")
        For Each appartamento As Archivi.Contabilizzazione.Appartamento In Edificio.Appartamenti
            For Each vano As Archivi.Contabilizzazione.Ambiente In appartamento.Ambienti
                For Each radiatore As Archivi.Contabilizzazione.Radiatore In vano.Radiatori
                    ' Labels read "apartment - radiator code - room" and must match the format
                    ' rebuilt in GetGuidTerminale exactly, or the radiator is not found.
                    ch.Add(appartamento.Nome & " - " & radiatore.Codice & " - " & vano.Nome)
                Next
            Next
        Next
        ' Both terminal columns share the same list of every radiator in the building.
        For i As Integer = 3 To 4
            gridRadiatori.ColStyles(i).CellType = GridCellTypeName.ComboBox
            gridRadiatori.ColStyles(i).ChoiceList = ch
            gridRadiatori.ColStyles(i).ExclusiveChoiceList = False
            gridRadiatori.ColStyles(i).DropDownStyle = GridDropDownStyle.Editable
            gridRadiatori.ColStyles(i).ShowButtons = GridShowButtons.Show
        Next

        MostraMontante()


        txtNome.Focus()
        pEsci = False
        ' Filling the text boxes fired their TextChanged handlers, which set the flag; it is
        ' cleared last so a fresh load counts as unmodified.
        Modificato = False

    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next
        ' Nothing is written back if validation fails.
        If Not Controlla() Then Return False
        Montante.Diametro = cmbDiametro.Text
        Montante.Nome = txtNome.Text
        Montante.L = CDbl(txtLunghezza.Text)
        Montante.AscissaAttacco = CDbl(txtAscissa.Text)
        Montante.CsiRadiatore = CDbl(txtCsi.Text)
        Montante.CsiTubo = CDbl(txtCsiTubo.Text)
        Montante.DeltaT = CDbl(txtDeltaT.Text)
        Modificato = False
        Dim guid As String = ""
        ' Only height and diameter are saved from the grid; the terminal links were written when
        ' their drop-downs closed.
        For i As Integer = 1 To gridRadiatori.RowCount
            guid = gridRadiatori.Item(i, 1).Tag
            With Montante.Terminali.Find(guid)
                .HPiano = gridRadiatori.Item(i, 1).CellValue
                .Diametro = CStr(gridRadiatori.Item(i, 2).Text)
                ' Piano is renumbered from the row position, so floors follow grid order after
                ' rows are added or deleted.
                .Piano = i
            End With
        Next
        RaiseEvent Registrato(Montante.GUID)
        RaiseEvent Registratod(Distribuzione.GUID)
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds each radiator's label the way Mostra does; the first match in building order wins,
    ''' so duplicate labels resolve to the earliest radiator.
    ''' </summary>
    Private Function GetGuidTerminale(ByVal nome As String, ByRef guidApp As String) As String
        On Error Resume Next
        For Each App As TERMOLOG.Archivi.Contabilizzazione.Appartamento In Edificio.Appartamenti
            For Each vano As Archivi.Contabilizzazione.Ambiente In App.Ambienti
                For Each t As Archivi.Contabilizzazione.Radiatore In vano.Radiatori
                    If nome = App.Nome & " - " & t.Codice & " - " & vano.Nome Then
                        guidApp = App.GUID
                        Return t.GUID
                    End If
                Next
            Next
        Next
        ' No match returns an empty GUID and leaves guidApp as it was.
        Return ""
    End Function

    Private Sub MostraMontante()
        On Error Resume Next
        Label4.Text = "Terminali di emissione"
        ' Row i shows terminal i-1, and its GUID goes into the row's column-1 Tag.
        gridRadiatori.RowCount = pMontante.Terminali.Count
        For i As Integer = gridRadiatori.RowCount To 1 Step -1
            gridRadiatori.Item(i, 1).Tag = pMontante.Terminali(i - 1).GUID
            gridRadiatori.Item(i, 1).CellValue = pMontante.Terminali(i - 1).HPiano
            gridRadiatori.Item(i, 2).Text = pMontante.Terminali(i - 1).Diametro
            ' A side shows its stored name only when its flag is set; otherwise it shows "-", the
            ' same as the "clear" choice.
            If pMontante.Terminali(i - 1).TerminaleSX Then
                gridRadiatori.Item(i, 3).Text = pMontante.Terminali(i - 1).NomeSx
            Else
                gridRadiatori.Item(i, 3).Text = "-"
            End If
            If pMontante.Terminali(i - 1).TerminaleDX Then
                gridRadiatori.Item(i, 4).Text = pMontante.Terminali(i - 1).NomeDx
            Else
                gridRadiatori.Item(i, 4).Text = "-"
            End If
            ' Piano is renumbered to the row index here as well, keeping it equal to the grid
            ' position.
            pMontante.Terminali(i - 1).Piano = i
            gridRadiatori.Item(i, 1).Format = "#,##0.00"
        Next
    End Sub

    Private Function Controlla()
        On Error Resume Next
        ' Checks run in field order and stop at the first failure, focusing the field that needs
        ' fixing.
        If txtNome.Text.Trim = "" Then
            MsgBox("Il nome della colonna è obbligatorio", MsgBoxStyle.Information, "Attenzione")
            txtNome.Focus()
            Return False
        End If
        Dim dbl As Double = CDbl(txtLunghezza.Text)
        ' Length must be strictly positive: "0" is rejected, while an abscissa of 0 passes the
        ' next check.
        If dbl <= 0 Then
            MsgBox("La lunghezza della colonna è nulla o negativa", MsgBoxStyle.Information, "Attenzione")
            txtLunghezza.Focus()
            Return False
        End If
        dbl = CDbl(txtAscissa.Text)
        If dbl < 0 Then
            MsgBox("L'ascissa della colonna è negativa", MsgBoxStyle.Information, "Attenzione")
            txtAscissa.Focus()
            Return False
        End If
        Return True
    End Function

    Public Sub SetFocus()
        txtNome.Focus()
    End Sub

    Public Sub Calcola(ByVal dove As GridControl, Optional ByVal riga As Integer = 1)
        On Error Resume Next


    End Sub
End Class
End Namespace
