' Lets the user create a new town by copying an existing reference town's climate data and
' shifting its monthly outdoor temperatures by an offset. A background worker loads the town names
' used as autocomplete suggestions for the reference box. Entering or leaving that box loads the
' reference town from the SQL CE database and shows its twelve monthly means in a one-row grid.
' Registra validates the input, reloads the reference by ID, applies the offset to the monthly
' means and to the hourly climate array, writes the new town, then saves its climate XML. The
' created town is exposed through ComuneCreato.
#Region " Imports "

Imports System.ComponentModel
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti


#End Region

Namespace Comune
''' <summary>
''' User control hosting the new-town name box, the reference-town box, the temperature offset
''' spinner and the read-only monthly grid.
''' </summary>
Public Class ctrNuovoComuneDaRiferimento

#Region " Variabili Locali "

    ''' <summary>
    ''' Text of the town currently shown, compared case-insensitively so an unchanged reference box
    ''' does not trigger another database lookup.
    ''' </summary>
    Private lastComune As String = String.Empty
    ''' <summary>
    ''' Town last shown in the grid, or Nothing when none was found; Registra reads its ID.
    ''' </summary>
    Private lastIstanzaComune As Elementi.Comune = Nothing

#End Region

#Region " Init form "


    ''' <summary>
    ''' InitForm is skipped when hosted in the designer, so the worker and grid setup run only at
    ''' runtime.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not Me.DesignMode Then
            Me.InitForm()
        End If

    End Sub

    Private Sub InitForm()
        On Error Resume Next

        ' The worker fetches the autocomplete list off the UI thread, so the reference box offers
        ' no suggestions until it completes.
        If WorkerComuni Is Nothing Then
            WorkerComuni = New BackgroundWorker
            WorkerComuni.RunWorkerAsync()
        End If

        Me.lblTitolo.ForeColor = CostantiColori.GRIGIO_SCURO
        Me.lblClima.ForeColor = CostantiColori.GRIGIO_SCURO

        Me.txtComune.MaxLength = 100

        ' imposto il numeric per T esterna
        Me.txtTe.Maximum = 2
        ' Offset range is -2 to +2 °C in 0.5 steps, e.g. 1.5 means every month becomes 1.5 °C
        ' warmer.
        Me.txtTe.Minimum = -2
        Me.txtTe.Increment = 0.5
        Me.txtTe.DecimalPlaces = 1

        Me.gridClima.BeginUpdate()

        Griglia.initGriglia(Me.gridClima, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))
        Griglia.PulisciGriglia(Me.gridClima)
        Griglia.GrigliaDefaultAlignRight(Me.gridClima)

        Me.gridClima.ListBoxSelectionMode = SelectionMode.One
        ' Row 0 and column 0 are headers, so the grid has one data row (row 1) and one column per
        ' month (1 to 12).
        Me.gridClima.ColCount = 12
        Me.gridClima.RowCount = 1

        Me.gridClima.VScroll = False

        'colonne
        Griglia.IntestazioneColonne(Me.gridClima)

        Me.gridClima.Item(0, 1).Text = MonthName(1, True)
        Me.gridClima.Item(0, 2).Text = MonthName(2, True)
        Me.gridClima.Item(0, 3).Text = MonthName(3, True)
        Me.gridClima.Item(0, 4).Text = MonthName(4, True)
        Me.gridClima.Item(0, 5).Text = MonthName(5, True)
        Me.gridClima.Item(0, 6).Text = MonthName(6, True)
        Me.gridClima.Item(0, 7).Text = MonthName(7, True)
        Me.gridClima.Item(0, 8).Text = MonthName(8, True)
        Me.gridClima.Item(0, 9).Text = MonthName(9, True)
        Me.gridClima.Item(0, 10).Text = MonthName(10, True)
        Me.gridClima.Item(0, 11).Text = MonthName(11, True)
        Me.gridClima.Item(0, 12).Text = MonthName(12, True)
        Me.gridClima.Item(1, 0).Text = "Te [°C]"

        'Linea al disopra della cella
        Me.gridClima.RowStyles(0).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        Me.gridClima.ColStyles(0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        Me.gridClima.ColStyles(12).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        Me.gridClima.RowStyles(Me.gridClima.RowCount).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        'righe
        Dim iHeight As Integer = 0
        ' Summing every row height, headers included, lets the grid show all rows without the
        ' vertical scrollbar turned off above; the extra 5 pixels leave room for the borders.
        For i As Integer = 0 To Me.gridClima.RowCount

            Me.gridClima.Item(i, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

            iHeight += Me.gridClima.RowHeights(i)
        Next

        Me.gridClima.Height = iHeight + 5

        ' Column widths depend on the final grid width, so they are set after the layout above.
        Me.RidimensioneGriglia()

        Me.gridClima.EndUpdate()


    End Sub


#End Region

#Region " Metodi di Utilita' "

    Private Sub RidimensioneGriglia()
        On Error Resume Next

        ' rimetto a 50 la colonna dei titoli
        Me.gridClima.Model.ColWidths.SetSize(0, 50)

        ' The 50-pixel header column is removed and the rest split evenly, e.g. a 700-pixel grid
        ' gives (700 - 50) / 12 = 54.17, stored as 54.
        Dim iSize As Integer = (Me.gridClima.Width - 50) / 12

        For i As Integer = 1 To Me.gridClima.ColCount
            Me.gridClima.ColStyles(i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            Me.gridClima.Model.ColWidths.SetSize(i, iSize)
        Next

    End Sub

    ''' <summary>
    ''' Called from RunWorkerCompleted, so it runs on the UI thread and may touch the text box.
    ''' </summary>
    Private Sub SettaListaComuni(ByVal elenco As AutoCompleteStringCollection)
        On Error Resume Next

        Me.txtComuneRif.AutoCompleteCustomSource = elenco
        Me.txtComuneRif.AutoCompleteMode = AutoCompleteMode.Suggest
        Me.txtComuneRif.AutoCompleteSource = AutoCompleteSource.CustomSource

    End Sub


#End Region

#Region " Metodi Key Down, LostFocusm Enter "


    ''' <summary>
    ''' Optional preset for the reference town; an empty value shows dashes in the grid.
    ''' </summary>
    Public Sub New_Load(Optional comuneRif As String = "")
        On Error Resume Next

        Me.txtComuneRif.Text = comuneRif
        MostraComuneRif()

    End Sub


    ''' <summary>
    ''' Looks up the trimmed reference text; an empty or unknown name ends with Nothing, which
    ''' clears the box and the grid.
    ''' </summary>
    Private Sub MostraComuneRif()
        On Error Resume Next

        Dim testoTmp As String = Me.txtComuneRif.Text.Trim

        ' Skips the lookup when the text matches what is already shown, e.g. after MostraComuneRif
        ' has rewritten the box and Validated fires again.
        If Me.lastComune.Equals(testoTmp, StringComparison.CurrentCultureIgnoreCase) Then Exit Sub

        Dim comuneTmp As Elementi.Comune = Nothing

        If Not String.IsNullOrEmpty(testoTmp) Then
            comuneTmp = New Elementi.Comune
            If comuneTmp.RetrieveFromDbSqlCE(testoTmp, Programma.Nome_db) Then
                'vedo se ha i dati climatici 2013
                Dim haDati As Boolean = Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ControlliStringhe.controlloStringaDaRegistrare(testoTmp, False), Programma.Nome_db)
                ' A town without 2013 climate data gets it recomputed silently, then is read again
                ' so the grid shows the new values.
                If Not haDati Then
                    Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(testoTmp, False), True)
                    comuneTmp.RetrieveFromDbSqlCE(testoTmp, Programma.Nome_db)
                End If
            Else
                comuneTmp = Nothing
            End If
        End If

        MostraComuneRif(comuneTmp)

    End Sub



    ''' <summary>
    ''' Displays a town, or dashes when it is Nothing, and records it in both cached fields.
    ''' </summary>
    Private Sub MostraComuneRif(ByVal comune As Elementi.Comune)
        On Error Resume Next
        Me.lastIstanzaComune = comune
        If comune Is Nothing Then
            Me.lastComune = String.Empty
            Me.txtComuneRif.Text = lastComune

            Me.gridClima.BeginUpdate()
            For iMese As Integer = 1 To 12
                'metto i dati in griglia 
                'TEMPERATURA esterna °C
                Me.gridClima.Item(1, iMese).Text = "-"
            Next
            Me.gridClima.EndUpdate()

        Else
            Me.lastComune = comune.ToString
            ' The box is overwritten with the town's canonical text, so later comparisons against
            ' lastComune match.
            Me.txtComuneRif.Text = lastComune

            Me.gridClima.BeginUpdate()
            For iMese As Integer = 1 To 12
                'metto i dati in griglia 
                'TEMPERATURA esterna °C
                Me.gridClima.Item(1, iMese).Text = comune.Temperatura_MediaMensile_2013(iMese - 1).ToString("#,##0.0")
            Next
            Me.gridClima.EndUpdate()
        End If
        Me.gridClima.Refresh()


    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, focusing the offending field: name
    ''' present, no forbidden characters, name not already used, reference present, then a
    ''' confirmation when the offset is zero.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next

        If String.IsNullOrEmpty(Me.txtComune.Text) Then
            MsgBox("Non hai indicato un nome per il comune." & vbNewLine & "Correggi.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Resources.Attenzione)
            Me.txtComune.Focus()
            Return False
        Else
            Dim ValoreTrim As String = ""
            If ControlliStringhe.EsistonoCaratteriVietati(Me.txtComune.Text.Trim, ValoreTrim) Then
                MsgBox(My.Resources.Resources.E_necessario_non_inserire_cara & ValoreTrim & My.Resources.Resources._nel_nome_del_comune, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Resources.Attenzione)
                Me.txtComune.Focus()
                Return False
            End If
        End If

        If Elementi.Comune.Esiste(Me.txtComune.Text.Trim) Then
            MsgBox("Esiste già un comune con lo stesso nome." & vbNewLine & "Correggi.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Resources.Attenzione)
            Me.txtComune.Focus()
            Return False
        End If

        If String.IsNullOrEmpty(Me.txtComuneRif.Text) Then
            MsgBox("Non hai indicato il comune di riferimento." & vbNewLine & "Correggi.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Resources.Attenzione)
            Me.txtComuneRif.Focus()
            Return False
        End If

        ' A zero offset is allowed but must be confirmed; answering No returns focus to the offset
        ' spinner.
        If Me.txtTe.Value = 0 Then
            If MsgBox("Non hai indicato una variazione per la temperatura esterna del comune." & vbNewLine & "Vuoi lasciare i dati climatici uguali a quelli del comune di riferimento?.",
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo,
                        My.Resources.Resources.Attenzione) <> MsgBoxResult.Yes Then
                Me.txtTe.Focus()
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns True only when the new town and its climate XML were saved; any runtime error,
    ''' including no reference town being loaded, jumps to ErroreRegistra.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error GoTo ErroreRegistra

        If Not Me.Controlla() Then Return False

        'raccolta dati 
        Dim nuovaTe As Decimal = Math.Round(Me.txtTe.Value, 1)
        Dim haVariazione As Boolean = nuovaTe <> 0D

        Dim NuovoComune As New Elementi.Comune
        ' Reads a fresh copy of the reference by ID, so changes below do not affect
        ' lastIstanzaComune.
        If Not NuovoComune.RetrieveFromDbSqlCE(Me.lastIstanzaComune.ID, Programma.Nome_db) Then GoTo ErroreRegistra

        Dim en As New EN_ISO_DIS_52016.clEN_ISO_DIS_52016
        ' Climate data is imported before ID and GUID are cleared, so it comes from the reference
        ' town.
        en.ImportaDatiClimatici(NuovoComune, False)


        ' Clearing ID and GUID makes the copy be written as a new town; a write that leaves ID at
        ' zero is treated as failure below.
        NuovoComune.ID = 0
        NuovoComune.GUID = String.Empty
        NuovoComune.Nome = ControlliStringhe.ToUpperFirstLetter(ControlliStringhe.controlloStringaDaRegistrare(Me.txtComune.Text.Trim, False))

        '18/10/2018 impongo che il comune sia calcolato.
        NuovoComune.Calcolato_2013 = True

        NuovoComune.DatiClimaticiProvincia = False

        If haVariazione Then
            For i As Integer = 1 To 12
                ' Each monthly mean is shifted, e.g. a reference January of 4.3 with offset 1.5
                ' becomes 5.8.
                NuovoComune.Temperatura_MediaMensile_2013(i - 1) += nuovaTe
            Next
        End If

        ' Derived climate values are recomputed after the shift, so they follow the new
        ' temperatures.
        Elementi.Comune.Calcola_DatiClimatici_ValoriAggiuntivi(NuovoComune)

        'sistemo l'array dei dati climatici
        If haVariazione AndAlso en.climate IsNot Nothing Then
            ' The hourly air temperatures in the imported climate array get the same offset,
            ' keeping them consistent with the monthly means.
            For i As Int32 = 0 To en.climate.Length - 1
                With en.climate(i)
                    .tetae_air += nuovaTe
                End With
            Next

        End If

        If Not NuovoComune.WriteOnDBSqlCE(Programma.Nome_db) OrElse
           NuovoComune.ID = 0 Then
            MsgBox("Non è stato possibile creare il comune." & Environment.NewLine() & "Riprova più tardi.",
                   MsgBoxStyle.Exclamation,
                   My.Resources.Resources.Attenzione)
            Return False
        End If


        ' Uses the GUID assigned by the write, so the XML must be built after WriteOnDBSqlCE
        ' succeeds.
        Dim st As String = EN_ISO_DIS_52016.clEN_ISO_DIS_52016.GetXML_DatiClimatici(NuovoComune.GUID)

        en.SalvaClima(st, True, False)

        ' Set only on success; callers should read ComuneCreato after Registra returns True.
        Me._ComuneCreato = NuovoComune

        Return True

ErroreRegistra:
        MsgBox("Non è stato possibile creare il comune." & Environment.NewLine() & "Riprova più tardi.",
               MsgBoxStyle.Exclamation,
               My.Resources.Resources.Attenzione)
        Return False

    End Function

    Public ReadOnly Property ComuneCreato As Elementi.Comune

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)


        MyBase.OnResize(e)

        ' Column widths are recomputed whenever the control changes size.
        Me.RidimensioneGriglia()

    End Sub

    Private Sub txtComuneRif_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtComuneRif.KeyDown
        On Error Resume Next

        If e.KeyCode = Keys.Enter Then
            ' Enter loads the typed reference town immediately, without leaving the box.
            Me.MostraComuneRif()
        End If

    End Sub

    Private Sub txtComuneRif_Validated(sender As Object, e As EventArgs) Handles txtComuneRif.Validated
        Me.MostraComuneRif()
    End Sub

    Private Sub gridClima_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridClima.KeyDown

        ' Keys rejected by Griglia.IsKeyPermesso are marked handled, so the grid ignores them.
        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)

    End Sub

#End Region

#Region " Worker List Count "

    Private WithEvents WorkerComuni As BackgroundWorker

    Private Sub WorkerComuni_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WorkerComuni.DoWork
        On Error Resume Next

        ' Runs on a worker thread; the list is passed back through e.Result.
        e.Result = Elementi.Comune.elencaComuniAutoComplete_SqlCE(False)

    End Sub

    Private Sub WorkerComuni_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerComuni.RunWorkerCompleted
        On Error Resume Next

        SettaListaComuni(e.Result)

    End Sub

#End Region

End Class
End Namespace
