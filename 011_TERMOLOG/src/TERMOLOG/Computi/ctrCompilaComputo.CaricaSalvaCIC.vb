' Builds and maintains the computo grid grigliaComputi, loads and saves it and its settings as XML
' files, and exchanges estimates with the cloud through the object t. Each change to the item rows
' follows the same order: the old total rows are removed, the totals are recomputed, and three new
' total rows are appended at the bottom. Cloud estimates are found by matching pNomeProgetto
' against the project MnemonicId and a shortened pGuidComputo against the estimate MnemonicId. The
' estimate is then passed to mostraPreventivo, with a salvaTAGQTO call before it. Shared state
' includes pProgetti, contaErrori (which gates one upload retry) and cntKey (the F8/F3 key
' counter).
Imports System.Xml
Imports System.Globalization
Imports Syncfusion.Windows.Forms.Grid
Imports LOGICAL_STR_TeamSystem
Imports LOGICAL_STR_TeamSystem.CPM
Imports LOGICAL_STR_TeamSystem.CPM.JSON
Imports BRALEREX.Computi.Utility

Namespace TERMOLOG.Computi

Partial Public Class ctrCompilaComputo
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl


    ''' <summary>
    ''' Appends three rows after the current last row: net total, IVA, and gross total. Example:
    ''' with RowCount 10, rows 11, 12 and 13 are filled. Callers must remove any existing total rows
    ''' first, or a second block is added below the first.
    ''' </summary>
    Private Sub aggiungiRigaTotaleNew(TotaleSenzaIVA As Single, TotaleIVA As Single)
        Dim RigaTotale As Integer = grigliaComputi.RowCount

        ' The IIf condition is the constant True, so the grid always grows by 3 rows.
        grigliaComputi.RowCount += IIf(True, 3, 1)
        RigaTotale += 1
        ' The label spans from column 1 (when miteAttivo) or column 2 up to column 5, and the
        ' amount spans columns 6 to 8.
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(RigaTotale, IIf(miteAttivo, 1, 2), RigaTotale, 5))
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(RigaTotale, 6, RigaTotale, 8))

        '15/07/2021 disabilito le celle
        grigliaComputi(RigaTotale, 1).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 2).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 6).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 9).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 12).CellType = GridCellTypeName.Static

        ' Column 6 is typed as String because the amount is written as preformatted text, not as a
        ' number.
        grigliaComputi.ColStyles(6).CellValueType = GetType(System.String)
        '09/09/22 ho impostato allineamento a destra x celle che contengono importi
        grigliaComputi(RigaTotale, 1).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(RigaTotale, 6).HorizontalAlignment = GridHorizontalAlignment.Right
        ' When miteAttivo is False the label is written to both column 1 and column 2; column 2
        ' starts the merged label range.
        grigliaComputi(RigaTotale, 1).Text = IIf(True, "Totale senza IVA", "Totale")
        grigliaComputi(RigaTotale, IIf(miteAttivo, 1, 2)).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(RigaTotale, IIf(miteAttivo, 1, 2)).Text = "Totale senza IVA"
        ' All three total rows get a Tag of True on column 1, while item rows are matched
        ' elsewhere by an empty Tag on column 2.
        grigliaComputi(RigaTotale, 1).Tag = True
        ' The format gives grouping and two decimals, using the itIT format provider.
        grigliaComputi(RigaTotale, 6).Text = TotaleSenzaIVA.ToString("#,0.00", itIT)

        '13/12/22 aggiungo IVA x inserire riga anche se non è attivo mite
        Dim bAllNoBold As Boolean = True

        ' The second row holds the IVA amount and has the same layout as the first.
        RigaTotale += 1
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(RigaTotale, IIf(miteAttivo, 1, 2), RigaTotale, 5))
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(RigaTotale, 6, RigaTotale, 8))

        '15/07/2021 disabilito le celle
        grigliaComputi(RigaTotale, 1).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 2).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 6).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 9).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 12).CellType = GridCellTypeName.Static

        grigliaComputi.ColStyles(6).CellValueType = GetType(System.String)
        '09/09/22 ho impostato allineamento a destra x celle che contengono importi
        grigliaComputi(RigaTotale, 1).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(RigaTotale, 6).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(RigaTotale, 1).Text = "IVA"
        grigliaComputi(RigaTotale, IIf(miteAttivo, 1, 2)).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(RigaTotale, IIf(miteAttivo, 1, 2)).Text = "IVA"
        grigliaComputi(RigaTotale, 1).Tag = True
        grigliaComputi(RigaTotale, 6).Text = TotaleIVA.ToString("#,0.00", itIT)

        ' The third row holds the sum of the two arguments, computed as Single when the text is
        ' written.
        RigaTotale += 1
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(RigaTotale, IIf(miteAttivo, 1, 2), RigaTotale, 5))
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(RigaTotale, 6, RigaTotale, 8))

        '15/07/2021 disabilito le celle
        grigliaComputi(RigaTotale, 1).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 2).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 6).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 9).CellType = GridCellTypeName.Static
        grigliaComputi(RigaTotale, 12).CellType = GridCellTypeName.Static

        grigliaComputi.ColStyles(6).CellValueType = GetType(System.String)
        '09/09/22 ho impostato allineamento a destra x celle che contengono importi
        grigliaComputi(RigaTotale, 1).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(RigaTotale, 6).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(RigaTotale, 1).Text = "Totale con IVA"
        grigliaComputi(RigaTotale, IIf(miteAttivo, 1, 2)).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(RigaTotale, IIf(miteAttivo, 1, 2)).Text = "Totale con IVA"
        grigliaComputi(RigaTotale, 1).Tag = True
        grigliaComputi(RigaTotale, 6).Text = ((TotaleSenzaIVA + TotaleIVA).ToString("#,0.00", itIT))

        ' i runs 2, 1, 0, so RigaTotale - i visits the three new rows from top to bottom (11, 12,
        ' 13 in the example above).
        For i As Integer = 2 To 0 Step -1
            For iCol As Integer = 1 To grigliaComputi.ColCount
                grigliaComputi(RigaTotale - i, iCol).Font.Size = 10
            Next
            grigliaComputi(RigaTotale - i, IIf(miteAttivo, 1, 2)).Borders.Left = New GridBorder(GridBorderStyle.Medium, Color.Silver)

            '02/12/2022 adatto y riga
            grigliaComputi.Model.RowHeights.ResizeToFitOptimized(GridRangeInfo.Row(RigaTotale - i), GridResizeToFitOptions.None)
            ' The fixed height of 40 is set after the fit-to-content resize, so every total row
            ' ends up 40 high.
            grigliaComputi.SetRowHeight(RigaTotale - i, RigaTotale - i, 40)
        Next
        ' Columns 9 to 12 are merged into one block covering all three total rows.
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(RigaTotale - 2, 9, RigaTotale, 12))

    End Sub

    '24/04/2023 copiato e modificato x identificare un articolo duplicato
    '09/09/22 mi serve x capire se l'articolo che scarico dal cloud è già presente e se lo devo inserire
    ' sostituisce la funzione omonima
    Private Function voceGiàPresente(codice As String, idListino As String) As Boolean
        ' Any runtime error is skipped, so a failing cell read does not stop the scan.
        On Error Resume Next

        Dim RowCount As Integer
        Dim trovatoVoceg As Boolean = False

        RowCount = grigliaComputi.RowCount
        ' Header rows (those with a hosted control in column 1) and total rows are skipped. The
        ' first row whose column 2 matches idListino and whose column 3 matches codice returns
        ' True at once.
        For i As Integer = 1 To RowCount
            If Not IsNothing(grigliaComputi(i, 1).Control) Then Continue For
            If èRigaTotale(i) Then Continue For

            ' With late-bound comparison an unset Tag (Nothing) equals "", so untagged rows count
            ' as items. Both sides of And are always evaluated.
            If grigliaComputi(i, 2).Tag = "" And (grigliaComputi(i, 2).Text = idListino And grigliaComputi(i, 3).Text = codice) Then
                '07/06/22
                trovatoVoceg = True
                Return True
            End If
        Next i

        voceGiàPresente = trovatoVoceg

    End Function

    ''' <summary>
    ''' Delete or Cancel removes one item row and rebuilds the totals; F8 and F3 form a key sequence
    ''' that exports the selection.
    ''' </summary>
    Private Sub grigliaComputi_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles grigliaComputi.KeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Cancel Then
            Try
                ' Only the top row of the first selection range is used, so a multi-row selection
                ' deletes just one row.
                Dim grigliaLocale As GridControl = CType(sender, GridControl)

                ' incaso di più slezioni prendo quella più alta in alto alla selezione
                ' necessario per EnableSelectionExpanding Property = True
                Dim irow As Integer = grigliaLocale.Selections.Ranges(0).Top

                '22/02/24 - in presenza di intestazione della misurazione sopprimo l'eliminazione della riga
                If Not IsNothing(grigliaComputi(irow, 1).Control) Then
                    'se sono qui l'utente ha selezionato l'intestazione di categoria
                    e.Handled = True
                    Return
                End If

                'se è una riga totali non la eliminiamo
                If èRigaTotale(irow) Then
                    e.Handled = True
                    Return
                Else
                    ' RemoveRange with equal bounds removes exactly row irow.
                    grigliaLocale.Rows.RemoveRange(irow, irow)

                    '07/09/22 cancello se presente riga con totale
                    rimuoviRigaTotale()

                    Dim totSenzaIVA As Single
                    Dim totIVA As Single
                    ' The totals are recomputed after the row and the old total block are gone,
                    ' then passed to aggiungiRigaTotaleNew to append a fresh block.
                    calcolaTotaleNew(totSenzaIVA, totIVA)

                    '07/09/22 aggiungo riga totale generale con iva
                    aggiungiRigaTotaleNew(totSenzaIVA, totIVA)

                    abilitaDisabilitaBottoneSalva()

                    ' redistribuisce le colonne 
                    sistemaLarghezzaColonneGrigliaComputi()
                End If

            Catch ex As Exception
                Console.WriteLine(ex.Message)
                logga(ex.Message)

                ' On failure the error is logged and the key is consumed so the grid does not
                ' apply its own delete.
                e.Handled = True
            End Try
        End If

        ' cntKey cycles 0, 1, 2, 0, so a third F8 starts the count over.
        If e.KeyCode = Keys.F8 Then
            cntKey += 1
            If cntKey > 2 Then cntKey = 0
        End If

        ' F3 exports only when cntKey is 2. Example: F8, F8, F3 exports; F8, F8, F8, F3 does not.
        ' F3 always resets the counter.
        If e.KeyCode = Keys.F3 Then
            If cntKey = 2 Then
                generaXLSXselezione()
            End If
            cntKey = 0
        End If

    End Sub

    '23/11/2022
    Private Function recuperaPreventivo(nomeProgetto As String, nomePreventivo As String) As Estimate
        On Error Resume Next

        ' Refreshes the shared pProgetti list on every call; if it is Nothing the function returns
        ' Nothing.
        pProgetti = t.GetProgetti()
        If IsNothing(pProgetti) Then
            Return Nothing
        End If

        Dim pNomePreventivo As Estimate

        ' The estimate key is pGuidComputo with dashes removed and cut to its first 16 characters;
        ' a 36-character GUID gives 32 characters, of which 16 are kept.
        Dim nomeGuid As String = pGuidComputo.Replace("-", "")
        If nomeGuid.Length > 16 Then nomeGuid = nomeGuid.Substring(0, 16)

        For i As Integer = 0 To pProgetti.Count - 1
            ' Projects are matched on the pNomeProgetto field, ignoring case; the method's
            ' arguments are not read.
            If pProgetti.Progetti(i).MnemonicId.ToLower = pNomeProgetto.ToLower Then
                Dim preventivi As EstimatesJSON = t.GetPreventivi(pProgetti.Progetti(i).ProjectId)
                For i2 As Integer = 0 To preventivi.Count - 1
                    If preventivi.Preventivi(i2).MnemonicId = nomeGuid Then
                        Return preventivi.Preventivi(i2)
                    End If

                Next

            End If

        Next

        ' Reached only when no estimate matched; pNomePreventivo was never assigned, so this
        ' returns Nothing.
        Return pNomePreventivo
    End Function

    Private Function dammiIdProgetto(nomeProgetto As String) As String
        On Error Resume Next

        pProgetti = t.GetProgetti()

        For i As Integer = 0 To pProgetti.Count - 1
            ' Unlike recuperaPreventivo, this comparison is case-sensitive, and "" is returned
            ' when no project matches.
            If pProgetti.Progetti(i).MnemonicId = Me.pNomeProgetto Then
                Return pProgetti.Progetti(i).ProjectId
            End If

        Next

        Return ""
    End Function

    Private Sub btnScarica_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        Using f1 As New frmSelezionaComputo(t, True)

        'carichiamo da cloud il computo stesso
        If f1.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            ' l'utente si selezione con quale preventivo vuol uscire
            Dim pSelectedEstimate As Estimate = f1.Preventivo
            ' The chosen estimate's products are fetched with its ProjectId and EstimateId before
            ' salvaTAGQTO and the display call.
            Dim pSelectedEstimatesProduct As EstimatesProductJSON = t.GetEstimateProduct(pSelectedEstimate.ProjectId, pSelectedEstimate.EstimateId)

            ' mostra il computo nella grid
            salvaTAGQTO()
            mostraPreventivo(pSelectedEstimatesProduct, True)
        End If
        End Using
    End Sub

    Public Sub Carica(nomeFileXML As String, Optional noRigaTotale As Boolean = False)
        On Error Resume Next

        Dim fi As New IO.FileInfo(nomeFileXML)
        ' A missing file returns silently and leaves the grid unchanged.
        If Not fi.Exists Then Exit Sub
        Dim sr As New IO.StreamReader(nomeFileXML)
        Dim xr As New XmlTextReader(sr)
        ReadXml(xr, noRigaTotale)
        ' ReadXml skips its own errors, so a malformed or truncated file shows only in the
        ' reader, which is left in the Error state.
        If xr.ReadState = ReadState.Error Then
            logga("Computo non leggibile: " & nomeFileXML)
            If Not noUI Then LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Errore("Il computo salvato non è leggibile e potrebbe essere incompleto")
        End If
        ' Both the reader and the stream are closed even after a read error, because errors resume
        ' at the next line.
        xr.Close()
        sr.Close()
    End Sub

    Public Sub Salva(nomeFileXML As String)
        Dim sr As New IO.StreamWriter(nomeFileXML)
        Dim xr As New XmlTextWriter(sr)
        Try
            ' Salva does not suppress errors: a failed write propagates to the caller, and Finally
            ' still closes the writer. The file is overwritten, not appended.
            WriteXml(xr)
        Finally
            xr.Close()
            sr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Any read error, or a missing file, is skipped silently and the stream is still closed.
    ''' </summary>
    Public Sub CaricaSettings(nomeFileXML As String)
        On Error Resume Next

        Dim fi As New IO.FileInfo(nomeFileXML)
        If Not fi.Exists Then Exit Sub
        Dim sr As New IO.StreamReader(nomeFileXML)
        Dim xr As New XmlTextReader(sr)
        ReadXmlSettings(xr)
        xr.Close()
        sr.Close()
    End Sub

    ''' <summary>
    ''' Unlike Salva, write errors here are skipped and never reported.
    ''' </summary>
    Public Sub SalvaSettings(nomeFileXML As String)
        On Error Resume Next

        Dim sr As New IO.StreamWriter(nomeFileXML)
        Dim xr As New XmlTextWriter(sr)
        WriteXmlSettings(xr)
        xr.Close()
        sr.Close()
    End Sub

    '23/11/2022
    Public Sub ImportaDaCIC()

        ' recupero il preventivo
        Dim pNomePreventivo = recuperaPreventivo(Me.pNomeProgetto, Me.pNomePreventivo)
        ' A missing estimate shows a message only when a UI is present; otherwise the method
        ' returns with no sign.
        If IsNothing(pNomePreventivo) Then
            If Not Me.noUI Then
                MsgBox("Il computo richiesto non è presente sul cloud", MsgBoxStyle.Information, "Attenzione")
            End If
            Exit Sub
        End If

        Dim pSelectedEstimatesProduct As EstimatesProductJSON = t.GetEstimateProduct(pNomePreventivo.ProjectId, pNomePreventivo.EstimateId)

        ' mostra il computo nella grid
        salvaTAGQTO()
        mostraPreventivo(pSelectedEstimatesProduct, False)

    End Sub

    '02/12/2022 funzione per salvare da click su Salva cloud
    Private Sub SalvaSuCIC(Optional ApriPaginaWeb As Boolean = True)
        ' The control row is removed before the empty-grid check and the upload.
        rimuoviRigaControllo()

        If Not noUI Then
            ' The empty-grid check runs only with a UI; without one the upload proceeds even with
            ' zero rows.
            If Not grigliaComputi.RowCount > 0 Then
                MsgBox("Il preventivo non contiene alcuna voce", MsgBoxStyle.Information, "Attenzione")
                Exit Sub
            End If
        End If

        caricaSuCIC(ApriPaginaWeb)

        ' Exactly one error triggers a single retry passing True; two or more errors skip the
        ' retry and go straight to the error message.
        If contaErrori = 1 Then
            caricaSuCIC(True)
        End If

        If contaErrori > 0 Then LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Errore("Si è verificato un errore")
        ' contaErrori is reset so the next save starts counting from zero, and the grid is then
        ' reloaded from the cloud.
        contaErrori = 0

        '01/12/22 devo aggiornare dal cloud
        aggiornaDaCloud()
    End Sub

    '04/01/24 - funzione per forzare l'aggiornamento della griglia dal cloud
    Private Sub aggiornaDaCloud()

        Dim pNomePreventivo = recuperaPreventivo(Me.pNomeProgetto, Me.pNomePreventivo)
        If Not IsNothing(pNomePreventivo) Then
            Dim pSelectedEstimatesProduct As EstimatesProductJSON = t.GetEstimateProduct(pNomePreventivo.ProjectId, pNomePreventivo.EstimateId)

            ' salvaTAGQTO runs before mostraPreventivo and ripristinaTAGQTO after it, then
            ' aggiornaQTO runs. Nothing happens if the estimate is not found.
            salvaTAGQTO()
            mostraPreventivo(pSelectedEstimatesProduct, False)
            ripristinaTAGQTO()
            aggiornaQTO()
        End If

    End Sub
End Class

End Namespace
