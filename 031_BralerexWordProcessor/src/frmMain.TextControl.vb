' Connects a rich-text editor control (textControl1) to the form's menus, toolbar and context
' menus, and handles drag-and-drop into it. Control events update shared form state, mainly
' FileHandler1's dirty flag and m_ActiveHeaderFooter, and then refresh the GUI through
' EnableToolbarButtons and UpdateSaveStatus. FileNew and FileOpen offer to save a dirty document
' before they touch the control. The header/footer commands work only while m_ActiveHeaderFooter
' is set, which happens between the HeaderFooterActivated and HeaderFooterDeactivated events. The
' field commands keep the campi collection in step with the text fields in the document, keyed by
' field name.
Imports TXTextControl
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses on FileSave, Print and PrintPreview can
    ''' attach to these menu items.
    ''' </summary>
    Private WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
    Private WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFile_Save As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFile_SaveAs As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFile_Export As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuItem6 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuFile_PageSetup As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFile_PrintPreview As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFile_Print As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuItem10 As System.Windows.Forms.ToolStripSeparator

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose (disposing True), never from
        ' a finalizer pass.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "File ops"
    ' ====== FILE OPERATIONS =======

    Private Sub textControl1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles textControl1.DragDrop
        ' The insertion point is captured before any branch runs, so the "anagrafica" branch can
        ' put the caret back where it was.
        Dim p As Integer
        Dim obj As Object
        Dim voce() As String
        p = textControl1.Selection.Start
        Dim test = ""
        ' Dropped data is tested in a fixed priority order: custom "voce", custom "anagrafica",
        ' RTF, HTML held as a String, HTML held in a stream, then plain text. Only the first
        ' format that matches is used.
        If e.Data.GetDataPresent("voce") Then
            obj = e.Data.GetData("voce")
            voce = CType(obj, String())
        ElseIf e.Data.GetDataPresent("anagrafica") Then
            textControl1.Selection.Start = p
        ElseIf e.Data.GetDataPresent("Rich Text Format") Then
            Dim loadSettings As New TXTextControl.LoadSettings()
            Dim items As String

            ' Load errors are swallowed, so a drop that cannot be parsed shows no message to the
            ' user.
            Try
                items = CStr(e.Data.GetData(DataFormats.Rtf))
                textControl1.Selection.Load(items, StringStreamType.RichTextFormat)
            Catch
            End Try

        ElseIf e.Data.GetData(DataFormats.Html) IsNot Nothing AndAlso e.Data.GetData(DataFormats.Html).GetType().Equals(test.GetType()) Then
            textControl1.Select()
            Dim loadSettings As New TXTextControl.LoadSettings()
            Dim items As String
            items = CStr(e.Data.GetData(DataFormats.Html))
            ' Everything before the first "<html" is cut off, so only markup reaches the loader;
            ' for example "Version:0.9 ... <html><body>x</body></html>" becomes
            ' "<html><body>x</body></html>".
            items = items.Substring(items.IndexOf("<html"))

            Try
                textControl1.Selection.Load(items, StringStreamType.HTMLFormat)
            Catch
            End Try

        ElseIf e.Data.GetDataPresent(DataFormats.Html) Then
            textControl1.Select()
            Dim loadSettings As New TXTextControl.LoadSettings()
            Dim items As String

            Dim s As MemoryStream
            ' The payload is requested with auto-conversion and is treated as a MemoryStream of
            ' raw bytes.
            s = CType(e.Data.GetData(DataFormats.Html, True), MemoryStream)
            Dim buffer As Byte() = s.ToArray()


            ' Each byte becomes one character through Chr, so a character encoded in two bytes
            ' arrives as two characters. items starts as Nothing, which &= treats as an empty
            ' string.
            For Each b As Byte In buffer
                items &= Chr(b)
            Next

            items = items.Substring(items.IndexOf("<html"))
            ' Line breaks and tabs are stripped before loading: CRLF pairs first, then any lone CR
            ' or LF. For example "<p>a" & vbCrLf & "b</p>" becomes "<p>ab</p>".
            items = items.Replace(vbNewLine, "")
            items = items.Replace(vbCr, "")
            items = items.Replace(vbLf, "")
            items = items.Replace(vbTab, "")


            Try
                textControl1.Selection.Load(items, StringStreamType.HTMLFormat)
            Catch
            End Try
        ElseIf e.Data.GetDataPresent(DataFormats.Text) Then
            textControl1.Select()
            Dim loadSettings As New TXTextControl.LoadSettings()
            Dim items As String
            items = CStr(e.Data.GetData(DataFormats.Text))

            Try
                ' Plain text is inserted at the current selection, using a stream type given as a
                ' numeric cast; any load error is swallowed.
                textControl1.Selection.Load(items, CType(16, StringStreamType))

            Catch
            End Try
        End If
    End Sub

    Private Sub textControl1_ImageRightClicked(ByVal sender As Object, ByVal e As TXTextControl.ImageEventArgs) Handles textControl1.ImageRightClicked
        ' The cursor's screen position is converted to form coordinates, so the image menu opens
        ' under the pointer.
        ContextMenu_Images.Show(Me, PointToClient(Cursor.Position))
    End Sub

    Private Sub textControl1_TextFrameRightClicked(ByVal sender As Object, ByVal e As TXTextControl.TextFrameEventArgs) Handles textControl1.TextFrameRightClicked
        ' With no current text frame, the plain text menu is shown instead of the frame menu.
        If textControl1.TextFrames.GetItem Is Nothing Then
            ContextMenu_Text.Show(Me, PointToClient(Cursor.Position))
        Else
            ContextMenu_TextFrames.Show(Me, PointToClient(Cursor.Position))
        End If
    End Sub

    Private Sub textControl1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles textControl1.MouseDown
        Dim point As New Point(e.X, e.Y)
        ' Only right clicks matter here; the menu is chosen by whether computo is set.
        If e.Button = MouseButtons.Right Then
            If Not (computo Is Nothing) Then
                ContextMenu_Computo.Show(Me, point)
            Else
                ContextMenu_Text.Show(Me, point)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every edit sets the dirty flag that FileNew and FileOpen check before offering to save.
    ''' </summary>
    Private Sub textControl1_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles textControl1.Changed
        ' flag the fact that the text has been modified
        FileHandler1.DocumentDirty = True
        ' update the GUI
        EnableToolbarButtons()
        UpdateSaveStatus()
    End Sub

    Private Sub textControl1_DocumentLinkClicked(ByVal sender As Object, ByVal e As TXTextControl.DocumentLinkEventArgs) Handles textControl1.DocumentLinkClicked
        ' The clicked document link is treated as a TextField and scrolled into view.
        CType(e.DocumentLink, TXTextControl.TextField).ScrollTo()
    End Sub

    Private Sub textControl1_HypertextLinkClicked(ByVal sender As Object, ByVal e As TXTextControl.HypertextLinkEventArgs) Handles textControl1.HypertextLinkClicked
        ' Only targets that start with "http" (which includes "https") are launched through the
        ' shell; any other link target is ignored.
        If e.HypertextLink.Target.StartsWith("http") Then
            System.Diagnostics.Process.Start(e.HypertextLink.Target)
        End If
    End Sub

    Private Sub textControl1_InputPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textControl1.InputPositionChanged
    End Sub

    Private Sub textControl1_HeaderFooterActivated(ByVal sender As Object, ByVal e As TXTextControl.HeaderFooterEventArgs) Handles textControl1.HeaderFooterActivated
        ' The active header or footer is stored here; SwitchBetweenHeaderAndFooter, GoToFirstPage,
        ' GoToDefault, RemoveHeaderFooter and EnableToolbarButtons all read it.
        m_ActiveHeaderFooter = e.HeaderFooter
        EnableToolbarButtons()
    End Sub

    Private Sub textControl1_HeaderFooterDeactivated(ByVal sender As Object, ByVal e As TXTextControl.HeaderFooterEventArgs) Handles textControl1.HeaderFooterDeactivated
        ' Clearing it makes EnableToolbarButtons disable toolbar items 16 to 19 and makes the
        ' header/footer commands do nothing.
        m_ActiveHeaderFooter = Nothing
        EnableToolbarButtons()
    End Sub

    Private Sub textControl1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles textControl1.GotFocus
        EnableToolbarButtons()
    End Sub

    ''' <summary>
    ''' Save the current file
    ''' </summary>

    Public Sub FileSave() Handles mnuFile_Save.Click
        ' With _Doc_Pathname set, only the handler's stream type is assigned, and the title
        ' changes only if that assignment throws. Otherwise FileHandler1.FileSave runs and the
        ' title shows the saved file name.
        If _Doc_Pathname <> "" Then
            Try
                FileHandler1.DocumentStreamType = CType(1024, TXTextControl.StreamType)

            Catch
                If (FileHandler1.DocumentFileName <> "") Then
                    Text = FileHandler1.DocumentFileName
                End If
            End Try
        Else
            Try

                FileHandler1.FileSave()
                ' update the title bar
                If (FileHandler1.DocumentFileName <> "") Then
                    Text = FileHandler1.DocumentFileName
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Start a new file
    ''' </summary>
    Public Sub FileNew()
        ' check to see if there are unsaved changes
        If FileHandler1.DocumentDirty Then
            ' Yes saves first and treats an empty file name afterwards as a cancelled save dialog;
            ' No discards the changes; Cancel aborts the whole command.
            Dim nRet As DialogResult
            ' display the standard Save Changes dialog based on localized resources.
            nRet = MessageBox.Show(My.Resources.Save_changes_to & Text & "?", My.Resources.Question, MessageBoxButtons.YesNoCancel)
            If nRet = DialogResult.Yes Then
                ' display the Save dialog
                FileHandler1.FileSave()
                ' if they Cancelled the save, get out.
                If FileHandler1.DocumentFileName = "" Then Exit Sub
            ElseIf nRet = DialogResult.Cancel Then
                ' get out
                Exit Sub
            End If
        End If

        ' clear the controls
        FileHandler1.DocumentFileName = ""
        ' The file name was cleared just above, so the next save asks for a new name instead of
        ' overwriting the previous file.
        textControl1.ResetContents()

        ' update the title bar
        Text = "Logical Words - [untitled]"
        ' reset the dirty flag
        FileHandler1.DocumentDirty = False

        ' update the GUI
        UpdateSaveStatus()
    End Sub
    ''' <summary>
    ''' Open an existing file.
    ''' </summary>
    Public Sub FileOpen()
        ' check to see if there are unsaved changes
        If FileHandler1.DocumentDirty Then
            ' Same save prompt as FileNew: Yes saves and stops if the save dialog was cancelled,
            ' No discards the changes, Cancel aborts.
            Dim nRet As DialogResult
            ' display the standard Save Changes dialog based on localized resources.
            nRet = MessageBox.Show(My.Resources.Save_changes_to & Text & "?", My.Resources.Question, MessageBoxButtons.YesNoCancel)
            If nRet = DialogResult.Yes Then
                ' display the Save dialog
                FileHandler1.FileSave()
                ' if they Cancelled the save, get out.
                If FileHandler1.DocumentFileName = "" Then Exit Sub
            ElseIf nRet = DialogResult.Cancel Then
                ' get out
                Exit Sub
            End If
        End If

        ' Clear out the filename so that it will ask for a filename
        FileHandler1.DocumentFileName = ""
        ' open the file
        If (FileHandler1.FileOpen()) Then
            ' update the title bar
            Text = FileHandler1.DocumentFileName
        End If
    End Sub
#End Region

    ' ======== COMMANDS ============================================================

#Region "Commands"
    ''' <summary>
    ''' Print the currently open RTF file.
    ''' </summary>
    Public Sub Print() Handles mnuFile_Print.Click
        ' When NonStampare is set, printing is refused with an information message. PrintPreview
        ' is not gated this way.
        If NonStampare Then
            MsgBox(My.Resources.La_stampa_non_è_attiva_nella_v, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        ' print all pages
        textControl1.Print("")
    End Sub
    ''' <summary>
    ''' Bring up the Print Preview dialog.
    ''' </summary>
    Public Sub PrintPreview() Handles mnuFile_PrintPreview.Click
        ' display a preview of pages
        textControl1.PrintPreview("")
    End Sub
    ''' <summary>
    ''' Cut the currently selected text onto the Clipboard.
    ''' </summary>
    Public Sub Cut()
        textControl1.Cut()
    End Sub
    ''' <summary>
    ''' Copy the currently selected text to the Clipboard.
    ''' </summary>
    Public Sub Copy()
        ' Copy is also suppressed when NonStampare is set, silently, and this applies to every
        ' toolbar and context-menu copy because they all call this method.
        If Not NonStampare Then
            textControl1.Copy()
        End If
    End Sub
    ''' <summary>
    ''' Paste the current text from the Clipboard.
    ''' </summary>
    Public Sub Paste()
        textControl1.Paste()
    End Sub
    ''' <summary>
    ''' Undo the last command.
    ''' </summary>
    Public Sub Undo()
        textControl1.Undo()
    End Sub
    ''' <summary>
    ''' REdo the last command.
    ''' </summary>
    Public Sub Redo()
        textControl1.Redo()
    End Sub
    ''' <summary>
    ''' Find a string within the text
    ''' </summary>
    Public Sub Find()
        textControl1.Find()
    End Sub

    Public Sub About()
        Dim oCopyright As System.Reflection.AssemblyCopyrightAttribute = System.Reflection.AssemblyCopyrightAttribute.GetCustomAttribute( _
            System.Reflection.Assembly.GetExecutingAssembly(), _
            GetType(System.Reflection.AssemblyCopyrightAttribute))
        ' display an assembly information dialog
        System.Windows.Forms.MessageBox.Show( _
            Me.ProductName.ToString & vbCr & _
            oCopyright.Copyright.ToString & vbCr & vbCr & _
            "Icons by Mark James, www.famfamfam.com", _
            "About Logical Words", _
            MessageBoxButtons.OK)
    End Sub

    ''' <summary>
    ''' Moves to the matching counterpart of the active section: Header and Footer swap, and
    ''' FirstPageHeader and FirstPageFooter swap. A counterpart that does not exist yet is added
    ''' first and then activated.
    ''' </summary>
    Public Sub SwitchBetweenHeaderAndFooter()

        If Not (m_ActiveHeaderFooter Is Nothing) Then
            ' Any exception from the header/footer collection is swallowed, so a failed switch
            ' leaves the active section as it was, with no message.
            Try

                ' Example: with a Footer active and no Header in the document, Add(Header) runs
                ' and the new Header is then activated.
                Select Case m_ActiveHeaderFooter.Type

                    Case TXTextControl.HeaderFooterType.Footer
                        If Not (textControl1.HeadersAndFooters.GetItem _
                            (TXTextControl.HeaderFooterType.Header) Is Nothing) Then

                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.Header).Activate()
                        Else
                            textControl1.HeadersAndFooters.Add( _
                                TXTextControl.HeaderFooterType.Header)
                            textControl1.HeadersAndFooters.GetItem( _
                               TXTextControl.HeaderFooterType.Header).Activate()
                        End If

                    Case TXTextControl.HeaderFooterType.Header
                        If Not (textControl1.HeadersAndFooters.GetItem _
                            (TXTextControl.HeaderFooterType.Footer) Is Nothing) Then

                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.Footer).Activate()
                        Else

                            textControl1.HeadersAndFooters.Add( _
                                TXTextControl.HeaderFooterType.Footer)
                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.Footer).Activate()
                        End If

                    Case TXTextControl.HeaderFooterType.FirstPageFooter
                        If Not (textControl1.HeadersAndFooters.GetItem _
                            (TXTextControl.HeaderFooterType.FirstPageHeader) Is Nothing) Then

                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.FirstPageHeader).Activate()
                        Else

                            textControl1.HeadersAndFooters.Add( _
                                TXTextControl.HeaderFooterType.FirstPageHeader)

                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.FirstPageHeader).Activate()
                        End If

                    Case TXTextControl.HeaderFooterType.FirstPageHeader
                        If Not (textControl1.HeadersAndFooters.GetItem _
                           (TXTextControl.HeaderFooterType.FirstPageFooter) Is Nothing) Then

                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.FirstPageFooter).Activate()
                        Else
                            textControl1.HeadersAndFooters.Add( _
                                TXTextControl.HeaderFooterType.FirstPageFooter)

                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.FirstPageFooter).Activate()
                        End If

                    ' The combined HeaderAndFooter type has no counterpart and is deliberately
                    ' left without action.
                    Case TXTextControl.HeaderFooterType.HeaderAndFooter

                End Select
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Jumps from the regular header or footer to its first-page version, but only if that version
    ''' already exists; unlike GoToDefault, it never creates one.
    ''' </summary>
    Public Sub GoToFirstPage()
        If Not (m_ActiveHeaderFooter Is Nothing) Then
            Try
                Select Case m_ActiveHeaderFooter.Type

                    Case TXTextControl.HeaderFooterType.Header
                        If Not (textControl1.HeadersAndFooters.GetItem _
                            (TXTextControl.HeaderFooterType.FirstPageHeader) Is Nothing) Then

                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.FirstPageHeader).Activate()
                        End If

                    Case TXTextControl.HeaderFooterType.Footer
                        If Not (textControl1.HeadersAndFooters.GetItem _
                           (TXTextControl.HeaderFooterType.FirstPageFooter) Is Nothing) Then

                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.FirstPageFooter).Activate()
                        End If

                End Select

            Catch ex As Exception

            End Try
        End If

    End Sub

    Public Sub RemoveHeaderFooter()
        If Not m_ActiveHeaderFooter Is Nothing Then
            ' Removal is by the type of the active header or footer, so every section of that type
            ' (for example Header) is taken out.
            textControl1.HeadersAndFooters.Remove(m_ActiveHeaderFooter.Type)
        End If
    End Sub

    ''' <summary>
    ''' The reverse of GoToFirstPage: from a first-page header or footer to the regular one, which
    ''' is created when missing.
    ''' </summary>
    Public Sub GoToDefault()
        'AGGIUNTO TUTTO QUESTO
        If Not (m_ActiveHeaderFooter Is Nothing) Then
            Try
                Select Case m_ActiveHeaderFooter.Type

                    Case TXTextControl.HeaderFooterType.FirstPageHeader
                        If Not (textControl1.HeadersAndFooters.GetItem _
                            (TXTextControl.HeaderFooterType.Header) Is Nothing) Then

                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.Header).Activate()
                        Else

                            textControl1.HeadersAndFooters.Add( _
                                TXTextControl.HeaderFooterType.Header)
                            textControl1.HeadersAndFooters.GetItem( _
                               TXTextControl.HeaderFooterType.Header).Activate()
                        End If

                    Case TXTextControl.HeaderFooterType.FirstPageFooter
                        If Not (textControl1.HeadersAndFooters.GetItem _
                           (TXTextControl.HeaderFooterType.Footer) Is Nothing) Then

                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.Footer).Activate()
                        Else

                            textControl1.HeadersAndFooters.Add( _
                                TXTextControl.HeaderFooterType.Footer)
                            textControl1.HeadersAndFooters.GetItem( _
                                TXTextControl.HeaderFooterType.Footer).Activate()
                        End If

                End Select

            Catch ex As Exception

            End Try
        End If

    End Sub

#End Region

    ' ======== MENU HANDLING =======================================================

    Public Function GetNumberOfPages() As Integer
        ' Counts only the pages that belong to the section returned by Sections.GetItem().
        ' Example: 5 pages where pages 3 to 5 are in section 2 and that is the returned section,
        ' giving 3. A document with no pages returns 0.
        Dim x, ret As Integer
        ret = 0
        For x = 1 To textControl1.Pages
            If textControl1.GetPages(x).Section = textControl1.Sections.GetItem.Number Then ret = ret + 1
        Next
        Return ret
    End Function

    Public Sub EnableToolbarButtons()
        ' handle standard buttons first
        toolStrip1.Items(7).Enabled = CanCopy
        toolStrip1.Items(8).Enabled = CanCopy
        toolStrip1.Items(9).Enabled = CanPaste
        toolStrip1.Items(10).Enabled = CanCopy
        toolStrip1.Items(12).Enabled = CanUndo
        toolStrip1.Items(13).Enabled = CanRedo

        ' Handle Header/Footer buttons
        If Not (m_ActiveHeaderFooter Is Nothing) Then
            toolStrip1.Items(16).Enabled = True
            ' Item 17 is enabled only when a Header exists, the current section has at least 2
            ' pages, and the active section is not already the Header. Because And does not
            ' short-circuit, GetNumberOfPages runs on every refresh.
            toolStrip1.Items(17).Enabled = Not IsNothing(textControl1.HeadersAndFooters.GetItem _
       (TXTextControl.HeaderFooterType.Header)) And GetNumberOfPages() >= 2 And Not (m_ActiveHeaderFooter.Type = TXTextControl.HeaderFooterType.Header)
            ' Item 18 is enabled only when a FirstPageHeader exists and the active section is not
            ' that FirstPageHeader.
            toolStrip1.Items(18).Enabled = Not IsNothing(textControl1.HeadersAndFooters.GetItem _
      (TXTextControl.HeaderFooterType.FirstPageHeader)) And Not (m_ActiveHeaderFooter.Type = TXTextControl.HeaderFooterType.FirstPageHeader)
            toolStrip1.Items(19).Enabled = True
        Else
            toolStrip1.Items(16).Enabled = False
            toolStrip1.Items(17).Enabled = False
            toolStrip1.Items(18).Enabled = False
            toolStrip1.Items(19).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The toolbar buttons forward to the same public commands the menus use, so gating such as
    ''' NonStampare in Print and Copy applies to both.
    ''' </summary>
    Private Sub toolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton1.Click
        FileNew()
    End Sub

    Private Sub toolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton2.Click
        FileOpen()
    End Sub

    Private Sub toolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton3.Click
        FileSave()
    End Sub

    Private Sub toolStripButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton4.Click
        Print()
    End Sub

    Private Sub toolStripButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton5.Click
        PrintPreview()
    End Sub

    Private Sub toolStripButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton6.Click
        Cut()
    End Sub

    Private Sub toolStripButton7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton7.Click
        Copy()
    End Sub

    Private Sub toolStripButton8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton8.Click
        Paste()
    End Sub

    Private Sub toolStripButton9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton9.Click
        ' This button calls the control's Clear directly, without going through a form command.
        textControl1.Clear()
    End Sub

    Private Sub toolStripButton10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton10.Click
        Undo()
    End Sub

    Private Sub toolStripButton11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton11.Click
        Redo()
    End Sub

    Private Sub toolStripButton12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton12.Click
        Find()
    End Sub

    Private Sub toolStripButton13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton13.Click
        SwitchBetweenHeaderAndFooter()
    End Sub

    Private Sub ToolStripButton14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        RemoveHeaderFooter()
    End Sub

    Private Sub toolStripButton15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton15.Click
        GoToDefault()
    End Sub

    Private Sub toolStripButton16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton16.Click
        GoToFirstPage()
    End Sub

    Private Sub ContextMenu_Text_Popup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu_Text.Opening
        ' The table-properties entry is enabled only when Tables.GetItem(10) returns a table. Cut,
        ' copy and paste entries follow the control's current clipboard abilities each time the
        ' menu opens.
        ContextMenu_Text_TableProperties.Enabled = Not textControl1.Tables.GetItem(10) Is Nothing
        ContextMenu_Text_Cut.Enabled = textControl1.CanCopy
        ContextMenu_Text_Copy.Enabled = textControl1.CanCopy
        ContextMenu_Text_Paste.Enabled = textControl1.CanPaste
    End Sub

    Private Sub ContextMenu_Images_Popup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu_Images.Opening
        ContextMenu_Images_Cut.Enabled = textControl1.CanCopy
        ContextMenu_Images_Copy.Enabled = textControl1.CanCopy
        ContextMenu_Images_Paste.Enabled = textControl1.CanPaste
    End Sub

    Private Sub ContextMenu_TextFrames_Popup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu_TextFrames.Opening
        ContextMenu_TextFrames_Cut.Enabled = textControl1.CanCopy
        ContextMenu_TextFrames_Copy.Enabled = textControl1.CanCopy
        ContextMenu_TextFrames_Paste.Enabled = textControl1.CanPaste
    End Sub

    ''' <summary>
    ''' The context menus reuse the form commands, so the NonStampare check in Copy applies to them
    ''' as well.
    ''' </summary>
    Private Sub ContextMenu_TextFrames_Cut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_TextFrames_Cut.Click
        Cut()
    End Sub

    Private Sub ContextMenu_TextFrames_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_TextFrames_Copy.Click
        Copy()
    End Sub

    Private Sub ContextMenu_TextFrames_Paste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_TextFrames_Paste.Click
        Paste()
    End Sub

    Private Sub ContextMenu_TextFrames_FormatTextFrame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_TextFrames_FormatTextFrame.Click
        textControl1.TextFrameAttributesDialog()
    End Sub

    Private Sub ContextMenu_Images_Cut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Images_Cut.Click
        Cut()
    End Sub

    Private Sub ContextMenu_Images_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Images_Copy.Click
        Copy()
    End Sub

    Private Sub ContextMenu_Images_Paste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Images_Paste.Click
        Paste()
    End Sub

    Private Sub ContextMenu_Images_FormatImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Images_FormatImage.Click
        textControl1.ImageAttributesDialog()
    End Sub

    Private Sub ContextMenu_Text_Cut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Text_Cut.Click
        Cut()
    End Sub

    Private Sub ContextMenu_Text_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Text_Copy.Click
        Copy()
    End Sub

    Private Sub ContextMenu_Text_Paste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Text_Paste.Click
        Paste()
    End Sub

    Private Sub ContextMenu_Text_Character_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Text_Character.Click
        textControl1.FontDialog()
    End Sub

    Private Sub ContextMenu_Text_Paragraph_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Text_Paragraph.Click
        textControl1.ParagraphFormatDialog()
    End Sub

    Private Sub ContextMenu_Text_BulletsAndNumbering_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Text_BulletsAndNumbering.Click
        textControl1.ListFormatDialog()
    End Sub

    Private Sub ContextMenu_Text_InsertTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Text_InsertTable.Click
        Dim fr As New frmInsertTable
        ' The insert-table dialog is given the editor control before it is shown modally.
        fr.tx = textControl1
        fr.ShowDialog()
    End Sub

    Private Sub ContextMenu_Text_TableProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_Text_TableProperties.Click
        textControl1.TableFormatDialog()
    End Sub

    Private Sub textControl1_TextFieldClicked(ByVal sender As Object, ByVal e As TXTextControl.TextFieldEventArgs) Handles textControl1.TextFieldClicked
        ' Listeners receive only the name of the clicked field.
        RaiseEvent CampoCliccato(e.TextField.Name)
    End Sub

    Private Sub CampoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CampoToolStripMenuItem.Click
        Dim DialogoCampo As New frmCampo
        If DialogoCampo.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim nuovocampo As New TextField
            ' The new field is marked not deletable, which keeps it in the document even when the
            ' surrounding text is deleted.
            nuovocampo.DoubledInputPosition = True
            nuovocampo.Name = DialogoCampo.NomeCampo
            nuovocampo.Text = DialogoCampo.TestoCampo
            nuovocampo.Deleteable = False
            ' Add throws on a name already in campi; the Catch branch then assigns through Item
            ' instead of adding.
            Try
                campi.Add(nuovocampo.Name, nuovocampo.Text)
            Catch
                campi.Item(nuovocampo.Name) = nuovocampo.Text
                campi.Item(nuovocampo.Name) = "kljdsòklfdfdsòlfòldsfòlfòldskf"
            End Try

            ' The field is added to the document whether or not its name was new in campi.
            textControl1.TextFields.Add(nuovocampo)
        End If
    End Sub

    Private Sub CampoToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CampoToolStripMenuItem1.Click
        ' The field to edit is taken from the current input position; its name and text prefill
        ' the dialog.
        Dim campo As TextField = textControl1.TextFields.GetItem()
        Dim DialogoCampo As New frmCampo
        If Not campo Is Nothing Then
            DialogoCampo.TextBox1.Text = campo.Name
            ' Lone line feeds become CRLF so multi-line field text displays correctly in the
            ' TextBox; for example "a" & Chr(10) & "b" becomes "a" & vbCrLf & "b".
            DialogoCampo.TextBox2.Text = Replace(campo.Text, Chr(10), Chr(13) & Chr(10))
        End If
        Dim DR As DialogResult = DialogoCampo.ShowDialog

        If DR = DialogResult.OK Then
            ' On OK the campi entry under the old name is removed and then stored again under
            ' campo.Name with the new text.
            Dim vecchioNome = campo.Name
            campo.Text = DialogoCampo.TestoCampo
            campi.Remove(vecchioNome)
            campi.Item(campo.Name) = campo.Text
            campo.Deleteable = False
            ' The field is added to the document again only when the dialog's Button1 is hidden.
            If DialogoCampo.Button1.Visible = False Then
                textControl1.TextFields.Add(campo)
            End If
        ElseIf DR = DialogResult.Abort Then
            ' Abort deletes the field from both campi and the document.
            campi.Remove(campo.Name)
            textControl1.TextFields.Remove(campo)
        End If
    End Sub

    Private Sub textControl1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles textControl1.DragEnter
        ' Every drag is accepted as a copy, whatever format it carries; DragDrop decides what to
        ' do with the data.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub textControl1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles textControl1.DragOver
        Dim p As Point = New Point(e.X, e.Y)
        ' e.X and e.Y are screen coordinates; they are converted to control coordinates to find
        ' the character under the pointer.
        Dim txt As TextChar = textControl1.TextChars.GetItem(textControl1.PointToClient(p), False)
        ' The caret is moved only when the position changes, and the selection is collapsed so
        ' that DragDrop inserts at that point instead of replacing selected text.
        If textControl1.Selection.Start <> txt.Number Then
            textControl1.Selection.Start = txt.Number
            textControl1.Selection.Length = 0
        End If
        Return
    End Sub

    Public Sub CaricaFileAllApertura(ByVal nome As String)
        textControl1.Load(CType(nome, StreamType))
    End Sub
End Class
