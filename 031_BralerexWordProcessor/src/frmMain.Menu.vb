Imports TXTextControl

Partial Public Class frmMain

    ''' <summary>
    ''' Joins the bars to the text, and opens the file set in Nome before the window is shown.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FileHandler1 = New FileHandler(textControl1)
        campi = New SortedDictionary(Of String, String)
        buttonBar1.TextControl = textControl1
        statusBar1.TextControl = textControl1
        If Nome <> "" Then
            FileHandler1.DocumentFileName = Nome
            If FileHandler1.FileOpen() Then Text = FileHandler1.DocumentFileName
        Else
            Text = "Logical Words - [untitled]"
        End If
        EnableToolbarButtons()
        UpdateSaveStatus()
    End Sub

    ''' <summary>
    ''' Save is offered only while there are unsaved changes.
    ''' </summary>
    Public Sub UpdateSaveStatus()
        mnuFile_Save.Enabled = FileHandler1.DocumentDirty
        toolStripButton3.Enabled = FileHandler1.DocumentDirty
    End Sub

    Private ReadOnly Property CanCopy As Boolean
        Get
            Return textControl1.CanCopy
        End Get
    End Property

    Private ReadOnly Property CanPaste As Boolean
        Get
            Return textControl1.CanPaste
        End Get
    End Property

    Private ReadOnly Property CanUndo As Boolean
        Get
            Return textControl1.CanUndo
        End Get
    End Property

    Private ReadOnly Property CanRedo As Boolean
        Get
            Return textControl1.CanRedo
        End Get
    End Property

    Private Sub mnuFile_SaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile_SaveAs.Click
        If FileHandler1.FileSaveAs() Then Text = FileHandler1.DocumentFileName
        UpdateSaveStatus()
    End Sub

    Private Sub mnuFile_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile_Export.Click
        FileHandler1.FileExport()
    End Sub

    ''' <summary>
    ''' Page margins, in hundredths of an inch like PageMargins.
    ''' </summary>
    Private Sub mnuFile_PageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile_PageSetup.Click
        Dim m As PageMargins = textControl1.PageMargins
        Dim ps As New System.Drawing.Printing.PageSettings
        ps.Margins = New System.Drawing.Printing.Margins(CInt(m.Left), CInt(m.Right), CInt(m.Top), CInt(m.Bottom))
        Using dlg As New PageSetupDialog With {.PageSettings = ps}
            If dlg.ShowDialog() = DialogResult.OK Then
                textControl1.PageMargins = New PageMargins(ps.Margins.Left, ps.Margins.Top, ps.Margins.Right, ps.Margins.Bottom)
            End If
        End Using
    End Sub

    Private Sub mnuFormat_DocumentTargetMarkers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFormat_DocumentTargetMarkers.Click
        textControl1.DocumentTargetMarkers = Not textControl1.DocumentTargetMarkers
        mnuFormat_DocumentTargetMarkers.Checked = textControl1.DocumentTargetMarkers
    End Sub

    ''' <summary>
    ''' Gives the section at the caret a header and a footer (those missing) and starts editing the
    ''' header.
    ''' </summary>
    Private Sub mnuFormat_HeadersAndFooters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFormat_HeadersAndFooters.Click
        textControl1.HeadersAndFooters.Add(HeaderFooterType.HeaderAndFooter)
        textControl1.HeadersAndFooters.GetItem(HeaderFooterType.Header).Activate()
    End Sub

    Private Sub mnuInsert_Section_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInsert_Section.Click
        textControl1.Sections.Add(SectionBreakKind.BeginAtNewPage)
    End Sub

End Class
