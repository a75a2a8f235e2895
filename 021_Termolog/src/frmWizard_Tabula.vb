' Guides the user through importing layer structures from a PDF. The file is turned into a grid of
' cells in the background, the user selects one header row, matching tables are cut out of the
' grid and previewed, and a review control builds the structures. MostraPage refreshes the title
' and navigation buttons after every page change and, on the first page, starts the PDF extraction
' unless a table was passed in. Moving forward from the first page runs GeneraTabellaFiltrata,
' then mostraTabelle, then hands pListaDatatables to the review control. When extraction yields
' too small a grid, or the user clicks either link, the form closes with Retry instead of OK or
' Cancel.
Imports System.ComponentModel
Imports System.IO
Imports System.Text.RegularExpressions
Imports DevComponents.DotNetBar
Imports LogicalTool.gAIa
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti

Public Class frmWizard_Tabula
    ''' <summary>
    ''' Markup for the header label: {0} is the page title in large bold, {1} the page description
    ''' below it, both centred.
    ''' </summary>
    Const TITLE_TEXT As String = "<div align='center'><b><font size='14'>{0}</font></b><br/><font size='12'>{1}</font></div>"
    ''' <summary>
    ''' Text of the custom navigation buttons: {0} is the action and {1}, in grey on a second line,
    ''' names the target page.
    ''' </summary>
    Const BUTTON_NAV_TEXT As String = "{0} <br/><font color=""#4F4F4F"">{1}</font>"
    ''' <summary>
    ''' Path of the PDF to extract. MostraPage starts extraction only when this file exists.
    ''' </summary>
    Dim NomeFile As String
    Private pTipoStruttura As frmTermolog.E_QUALE_STRUTTURA

    Dim archivioGenerale As Boolean
    Private Tooltip As SuperTooltip

    Dim DT As DataTable
    Dim header As List(Of String)

    Dim ctrWizard_TabulaStratigrafie1 As ctrWizard_TabulaStratigrafie
    Private pListaDatatables As List(Of DataTable)
    ''' <summary>
    ''' An already extracted table. When set, MostraPage binds it directly and skips the background
    ''' extraction.
    ''' </summary>
    Private pDTExt As DataTable

    Private WithEvents Timer As Timer
    ''' <summary>
    ''' Set only by a successful DoWork, so a later return to the first page does not extract the
    ''' file a second time.
    ''' </summary>
    Private analizzato As Boolean = False
    Private WithEvents WorkerImportazione As BackgroundWorker

    Public Sub New(ByVal tipoStruttura As frmTermolog.E_QUALE_STRUTTURA, ByVal archivioGenerale As Boolean,
                   Optional nomeFile As String = "", Optional DTExt As DataTable = Nothing)
        InitializeComponent()
        Me.pTipoStruttura = tipoStruttura
        Me.archivioGenerale = archivioGenerale
        Me.NomeFile = nomeFile
        ' The external table is kept here and bound later by MostraPage, because InitForm needs
        ' the fields above to be set first.
        Me.pDTExt = DTExt
        InitForm()
    End Sub

    ''' <summary>
    ''' Returns the page title and description merged into TITLE_TEXT, ready for lblTitolo.
    ''' </summary>
    Private ReadOnly Property WizardPageTitleFormat(ByVal page As WizardTabulaPage) As String
        Get
            Return String.Format(TITLE_TEXT, Wizard1.WizardPages(page).PageTitle, Wizard1.WizardPages(page).PageDescription)
        End Get
    End Property

    Private ReadOnly Property WizardPageToString(ByVal Page As WizardTabulaPage) As String
        Get
            Return Wizard1.WizardPages(Page).PageTitle
        End Get
    End Property

    ''' <summary>
    ''' Casts the wizard's page index to the enum, which relies on the pages being added to Wizard1
    ''' in the enum's order.
    ''' </summary>
    Private ReadOnly Property SelectedPage() As WizardTabulaPage
        Get
            Return Wizard1.SelectedPageIndex
        End Get
    End Property

    Private Enum WizardTabulaPage
        Selezione = 0
        Tabelle
        Revisione
    End Enum

    ''' <summary>
    ''' With On Error Resume Next, any failing setting is skipped and the rest of the setup still
    ''' runs.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        Me.Wizard1.FormAcceptButton = eWizardFormAcceptButton.FinishAndNext
        Me.Wizard1.FormCancelButton = eWizardFormCancelButton.Cancel
        Me.Wizard1.HeaderHeight = 100
        ' The wizard's own footer is hidden, so navigation goes only through btnAvanti/btnIndietro
        ' and the arrow buttons.
        Me.Wizard1.FooterHeight = 0

        lblTitolo.Dock = DockStyle.Top
        ' Two pixels less than the wizard header, so the title label fits inside it.
        lblTitolo.Height = Me.Wizard1.HeaderHeight - 2
        lblTitolo.Image = HelperGAIA.ImmagineGAIA(0)
        lblTitolo.ImagePosition = eImagePosition.Right
        lblTitolo.TextAlignment = StringAlignment.Center
        lblTitolo.TextLineAlignment = StringAlignment.Center
        lblTitolo.Font = Programma.fontNuovo

        btnIndietro.Width = 170
        btnAvanti.Width = 170

        Tooltip = New SuperTooltip
        Tooltip_InitSuperTooltip(Tooltip)
        Tooltip_CreaSuper(Tooltip, btnIndietro, "Indietro", String.Empty, Nothing)
        Tooltip_CreaSuper(Tooltip, btnAvanti, My.Resources.Resources.avanti2, String.Empty, Nothing)

        Me.WizardPageSelezione.PageTitle = "Seleziona la tabella"
        Me.WizardPageSelezione.PageDescription = "Seleziona l'intestazione della tabella che contiene il dettaglio della stratigrafia da importare"

        Me.WizardPageTabelle.PageTitle = "Tabelle individuate"
        Me.WizardPageTabelle.PageDescription = "Ho individuato le seguenti tabelle"

        Me.WizardPageRevisione.PageTitle = "Stratigrafie individuate"
        Me.WizardPageRevisione.PageDescription = "Ti mostro le strutture che ho individuato. Specifica le informazioni mancanti e premi fine per" & ChrW(&HA0) & "completare l’importazione"

        ' The review control is built here once and reused. It receives the found tables only when
        ' the user leaves the first page.
        ctrWizard_TabulaStratigrafie1 = New ctrWizard_TabulaStratigrafie(pTipoStruttura, archivioGenerale)
        WizardPageRevisione.Controls.Add(ctrWizard_TabulaStratigrafie1)
        ctrWizard_TabulaStratigrafie1.Dock = DockStyle.Fill
        ctrWizard_TabulaStratigrafie1.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)

        Timer = New Timer
        ' When extraction starts, this timer later reveals the panels that let the user switch to
        ' the other import path.
        Timer.Interval = 15000 ' intervallo di 15 s

        ProgressImporta.Size = New Size(200, 200)
        ProgressImporta.ProgressColor = CostantiColori.VERDE_BRILLANTE
        ProgressImporta.ProgressBarType = eCircularProgressType.Dot
        ProgressImporta.AnimationSpeed = 80
        ProgressImporta.Value = 100
        ProgressImporta.IsRunning = False

        tblImporta.UseWaitCursor = True
        tblImporta.Visible = False

        ' Called directly here because Wizard1_WizardPageChanged ignores changes made before the
        ' window handle exists.
        MostraPage()
    End Sub

    Private Sub MostraPage()
        On Error Resume Next
        Me.SuspendLayout()

        Dim Page As WizardTabulaPage = SelectedPage
        Dim Title As String = WizardPageTitleFormat(Page)
        lblTitolo.Text = Title
        lblTitolo.Image = HelperGAIA.ImmagineGAIA(0)

        ' On page 1 the back button reads "Indietro" over the title of page 0. On page 0 there is
        ' no earlier page, so the back controls are hidden.
        If Page > 0 Then
            Title = WizardPageToString(Page - 1)
            btnIndietro.Text = String.Format(BUTTON_NAV_TEXT, "Indietro", Title)
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnIndietro).BodyText = "Torna a " & Title
        End If
        btnIndietro.Visible = Page > 0
        btnFrecciaSX.Visible = Page > 0

        ' Extraction runs only on the first page and only until one attempt succeeds. After a
        ' failed attempt analizzato stays False, so returning here starts the worker again.
        If Page = 0 AndAlso Not analizzato Then
            If IO.File.Exists(NomeFile) Then
                If IsNothing(Me.pDTExt) Then
                    tblImporta.Visible = True
                    ProgressImporta.IsRunning = True
                    ' The worker is created once and then reused, so its handlers stay attached by
                    ' WithEvents.
                    If WorkerImportazione Is Nothing Then
                        WorkerImportazione = New BackgroundWorker()
                        WorkerImportazione.WorkerSupportsCancellation = True
                    End If
                    ' The navigation buttons stay disabled until RunWorkerCompleted, so the user
                    ' cannot go forward with an empty grid.
                    ctrWizard_OCRSelPagina1_CaricamentoIniziato()
                    Timer.Start()
                    WorkerImportazione.RunWorkerAsync()
                Else
                    Me.DT = Me.pDTExt
                    DataGridView1.DataSource = DT
                    tblImporta.Visible = False
                    PanelOCR.Visible = True
                End If
            End If
        End If

        ' On the last page the forward button reads "Fine" and btnAvanti_Click calls
        ' NavigateFinish. On other pages it names the next page.
        If Page = WizardTabulaPage.Revisione Then
            btnAvanti.Text = String.Format(BUTTON_NAV_TEXT, "Fine", "Importa la selezione")
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).HeaderText = "Fine"
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).BodyText = "Importa la selezione"
        Else
            Title = WizardPageToString(Page + 1)
            btnAvanti.Text = String.Format(BUTTON_NAV_TEXT, My.Resources.Resources.avanti2, Title)
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).HeaderText = My.Resources.Resources.avanti2
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).BodyText = "Procedi a " & Title
        End If

        Me.ResumeLayout()
        ' Changing the header height and then setting it back makes the wizard lay out its header
        ' again after the resumed layout.
        Me.Wizard1.HeaderHeight = 99
        Me.Wizard1.HeaderHeight = 100


    End Sub


    Private Sub ChiudiForm()
        Me.Wizard1.NavigateCancel()
    End Sub

    ''' <summary>
    ''' Returns the 1-based position of the rightmost cell that still has text after removing every
    ''' character other than letters, digits, space and hyphen, or 0 for a row with no such cell.
    ''' Example: cells "Strato", "12", "", ".." give 2, because ".." becomes empty.
    ''' </summary>
    Private Function contaPiene(ByVal row As DataGridViewRow) As Integer
        Dim conta As Integer = Me.DataGridView1.ColumnCount - 1

        For i As Integer = conta To 0 Step -1
            If Not IsDBNull(row.Cells(i).Value) AndAlso Not IsNothing(row.Cells(i).Value) Then
                Dim rgx As Regex = New Regex("[^a-zA-Z0-9 -]")
                Dim pulita As String = rgx.Replace(row.Cells(i).Value.ToString.Trim, "")
                If pulita.Trim <> "" Then
                    Return i + 1
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Splits the grid into tables that start with a row matching the selected header. A table
    ''' keeps collecting rows while their filled width stays within one of the header's width. A
    ''' table is closed by an empty row or by a row outside that range.
    ''' </summary>
    Private Sub GeneraTabellaFiltrata()
        pListaDatatables = New List(Of DataTable)

        Dim DT As DataTable = New DataTable
        Dim numColonne As Integer = Me.DataGridView1.SelectedCells.Count
        Dim conta As Integer
        Dim dentro As Boolean = False
        Dim intestazione As Boolean = False
        header = New List(Of String)
        ' Keyed by column index, so the header texts come out in left-to-right order whatever
        ' order the cells were selected in. A repeated column index means the selection covers two
        ' rows.
        Dim x As New SortedDictionary(Of Integer, String)
        For c As Integer = 0 To numColonne - 1
            If Not x.ContainsKey(Me.DataGridView1.SelectedCells(c).ColumnIndex) Then
                x.Add(Me.DataGridView1.SelectedCells(c).ColumnIndex, Me.DataGridView1.SelectedCells(c).Value.ToString)
            Else
                MsgBox("La selezione non può estendersi su più righe", MsgBoxStyle.Information, My.Resources.Attenzione)
                ' Leaving here keeps pListaDatatables empty, so the caller cancels the page
                ' change.
                Exit Sub
            End If
        Next

        header = x.Values.ToList

        ' Each result table gets as many columns as there are selected cells, named after the
        ' grid's first columns and filled from cells 0 onward. A header is therefore expected to
        ' start in the first column.
        For i As Integer = 0 To numColonne - 1
            DT.Columns.Add(Me.DataGridView1.Columns(i).Name)
        Next

        For r As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            conta = contaPiene(Me.DataGridView1.Rows(r))
            ' An empty row closes any table in progress and resets the state, so the next table
            ' must again start with a header row.
            If conta = 0 Then
                If dentro AndAlso intestazione Then
                    pListaDatatables.Add(DT)
                    DT = New DataTable

                    For i As Integer = 0 To numColonne - 1
                        DT.Columns.Add(Me.DataGridView1.Columns(i).Name)
                    Next
                End If

                intestazione = False
                dentro = False
            End If

            ' A row is tested as a header only outside a table and only when its filled width
            ' equals the header's width. It must match every selected text, ignoring case and
            ' outer spaces.
            If Not dentro AndAlso conta = numColonne Then
                intestazione = True
                Dim colonna As Integer
                For colonna = 0 To conta - 1
                    If header(colonna).ToLower.Trim <> Me.DataGridView1.Rows(r).Cells(colonna).Value.ToString.ToLower.Trim Then
                        intestazione = False
                        Exit For
                    End If
                Next
                If Not intestazione Then
                    Continue For
                End If
            End If

            ' The header row itself also passes this test and becomes the first row of the table.
            ' Example with a 4-cell header: rows filled to width 3, 4 or 5 are kept, while width 2
            ' or 6 closes the table.
            If intestazione AndAlso Math.Abs(conta - numColonne) <= 1 Then
                dentro = True
                Dim row As DataRow = DT.NewRow
                For j As Integer = 0 To numColonne - 1
                    row(j) = Me.DataGridView1.Rows(r).Cells(j).Value
                Next
                DT.Rows.Add(row)
            Else
                If dentro Then
                    If dentro AndAlso intestazione Then
                        pListaDatatables.Add(DT)
                        DT = New DataTable

                        For i As Integer = 0 To numColonne - 1
                            DT.Columns.Add(Me.DataGridView1.Columns(i).Name)
                        Next
                    End If

                    intestazione = False
                    dentro = False
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Stacks all found tables into one preview grid, using the first table's column names and
    ''' putting a blank row after each table. ImportRow matches columns by name, which works because
    ''' every table is built with the same names.
    ''' </summary>
    Private Sub mostraTabelle()
        If IsNothing(pListaDatatables) OrElse pListaDatatables.Count = 0 Then Exit Sub

        WizardPageTabelle.PageDescription = "Ho individuato " & CStr(pListaDatatables.Count) & " tabelle, te le mostro di seguito"

        Dim DT As DataTable = New DataTable
        For i As Integer = 0 To pListaDatatables(0).Columns.Count - 1
            DT.Columns.Add(New DataColumn(pListaDatatables(0).Columns.Item(i).ColumnName))
        Next

        For Each dtTmp As DataTable In pListaDatatables
            For i As Integer = 0 To dtTmp.Rows.Count - 1
                DT.ImportRow(dtTmp.Rows.Item(i))
            Next
            DT.Rows.Add(DT.NewRow)
        Next

        DataGridView2.DataSource = DT
    End Sub

    ''' <summary>
    ''' Keeps only letters, digits and spaces, e.g. "Strato #1" becomes "Strato 1".
    ''' </summary>
    Public Shared Function bonificaNome(ByVal stringa As String) As String
        Return Regex.Replace(stringa, "[^a-zA-Z0-9 ]", "")
    End Function

    ''' <summary>
    ''' Keeps only digits, dots and commas, e.g. "12,5 cm" becomes "12,5".
    ''' </summary>
    Public Shared Function bonificaNumero(ByVal stringa As String) As String
        Return Regex.Replace(stringa, "[^0-9.,]", "")
    End Function

    ''' <summary>
    ''' Closing with Retry tells the caller the user wants the other import path, distinct from OK
    ''' and Cancel.
    ''' </summary>
    Private Sub passaAOCR()
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub

#Region "Eventi di wizard e generali"
    Private Sub Wizard1_WizardPageChanging(ByVal sender As Object, ByVal e As WizardCancelPageChangeEventArgs) Handles Wizard1.WizardPageChanging
        ' Only a forward move from the first page is checked. Going back, or moving forward from
        ' later pages, passes without a check.
        If e.PageChangeSource = eWizardPageChangeSource.NextButton Then
            Select Case True
                Case e.OldPage Is Me.WizardPageSelezione
                    ' At least three selected cells are needed to form a header. Fewer cancels the
                    ' move and the user stays on the selection page.
                    If DataGridView1.SelectedCells.Count >= 3 Then
                        GeneraTabellaFiltrata()
                        mostraTabelle()

                        If IsNothing(pListaDatatables) OrElse pListaDatatables.Count = 0 Then
                            MsgBox("Seleziona l'intestazione di una tabella prima di continuare", MsgBoxStyle.Information, My.Resources.Attenzione)
                            e.Cancel = True
                            Exit Sub
                        End If

                        ' The review control is loaded again on every forward move, so a changed
                        ' selection replaces the tables it showed before.
                        ctrWizard_TabulaStratigrafie1.New_load(pListaDatatables)
                    Else
                        MsgBox("L'intestazione deve essere composta da almeno tre celle", MsgBoxStyle.Information, My.Resources.Attenzione)
                        e.Cancel = True
                    End If

            End Select
        End If

    End Sub

    Private Sub Wizard1_WizardPageChanged(ByVal sender As Object, ByVal e As WizardPageChangeEventArgs) Handles Wizard1.WizardPageChanged
        ' Skips changes made while the form is still being built. InitForm already called
        ' MostraPage for that case.
        If Not Me.IsHandleCreated Then Exit Sub
        MostraPage()

    End Sub

    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick


        ' The form closes with OK only when the review control reports that the structures were
        ' built. Otherwise it stays open on the review page with a hint about the required
        ' columns.
        Dim Status As Boolean = ctrWizard_TabulaStratigrafie1.creaStrutture()

        If Status Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("Per poter procedere devi indicare almeno le colonne relative alla descrizione dello strato, allo spessore del materiale e alla conducibilità termica del materiale. Se hai impostato tutte le colonne controlla che i valori indicati siano coerenti con l’unità di misura scelta", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by the text button and the arrow, so both move the same way on each page.
    ''' </summary>
    Private Sub btnAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvanti.Click, btnFrecciaDX.Click
        If SelectedPage = WizardTabulaPage.Revisione Then
            Wizard1.NavigateFinish()
        Else
            Wizard1.NavigateNext()
        End If
    End Sub

    Private Sub btnIndietro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndietro.Click, btnFrecciaSX.Click
        Wizard1.NavigateBack()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelOCR.LinkClicked, LinkLabelOCR2.LinkClicked
        passaAOCR()
    End Sub

    ''' <summary>
    ''' Fires once, 15 seconds after extraction started, and shows both panels so a slow extraction
    ''' can be abandoned.
    ''' </summary>
    Private Sub Timer_Tick() Handles Timer.Tick
        PanelOCR.Visible = True
        PanelOCR2.Visible = True

        Timer.Stop()
    End Sub

    Private Sub frmWizard_Tabula_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' A closed form keeps no running timer, so the tick never reaches its disposed panels.
        Timer.Stop()
    End Sub

    Private Sub ctrWizard_OCRSelPagina1_CaricamentoIniziato()
        tblPulsanti.Enabled = False
    End Sub

    Private Sub ctrWizard_OCRSelPagina1_CaricamentoCompletato()
        tblPulsanti.Enabled = True
    End Sub
#End Region

    ''' <summary>
    ''' Runs on a worker thread and only fills DT. Any exception is caught, so DT keeps its earlier
    ''' value and analizzato stays False.
    ''' </summary>
    Private Sub WorkerImportazione_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles WorkerImportazione.DoWork
        Try

            Dim ocrTmp = New TermologOCR.ocr

            ocrTmp.debug1 = False
            ocrTmp.maxLineGap = 6
            ocrTmp.estraiImgRighe = True
            ocrTmp.prefiltroThreshold = True
            ocrTmp.thresh = 220
            ocrTmp.maxVal = 255

            Me.DT = PdfTabula.Program.PdfToDataTable(NomeFile, folderTemp, -1, False, 0, 0, 0, 0, Supporto.PercorsoJRM())
            analizzato = True

            e.Result = True
        Catch ex As Exception
            e.Result = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs after DoWork ends, whether it succeeded or failed. The grid is bound and the buttons
    ''' enabled again either way.
    ''' </summary>
    Private Sub WorkerImportazione_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerImportazione.RunWorkerCompleted
        On Error Resume Next
        If e.Cancelled Then
        Else
            DataGridView1.DataSource = Me.DT
            ProgressImporta.IsRunning = False
            tblImporta.Visible = False
            PanelOCR.Visible = True
            ctrWizard_OCRSelPagina1_CaricamentoCompletato()

            ' Fewer than 3 rows or 5 columns, or a failed extraction that left DT empty, is
            ' treated as an unusable grid, and the form closes with Retry.
            If IsNothing(Me.DT) OrElse Not (DT.Rows.Count >= 3 AndAlso DT.Columns.Count >= 5) Then passaAOCR()
        End If
    End Sub

End Class
