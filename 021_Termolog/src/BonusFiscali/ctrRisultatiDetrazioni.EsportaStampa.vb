' Exports the grid of each check that is both calculated and enabled to an Excel 97-2003 workbook,
' one worksheet per check. It also prints the selected check's grid and saves or reloads a check's
' grid as a file in the temp folder. The public export asks for a path, shows a progress window
' and runs the private overload. That overload counts the exportable checks to size both the
' workbook and the progress bar, fills the sheets in panel order, and rethrows a save error so the
' caller's Err test sees it. SalvaGriglia and CaricaGriglia share the name built by
' RecuperaNomeXML, so an unscoped save matches only an unscoped load.
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlServerCe
Imports Termolog.Archivi
Imports DevComponents.DotNetBar

Imports TERMOLOG.Strumenti
Imports clBonusFiscali
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.XlsIO


Namespace BonusFiscali
Partial Public Class ctrRisultatiDetrazioni
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub CambiataSelezioneEventHandler()
    Public Delegate Sub MostraAnalisiEventHandler(verifica As VERIFICHE_DETRAZIONE)
    Public Delegate Sub MostraDettagliEventHandler(verifica As VERIFICHE_DETRAZIONE)

    ''' <summary>
    ''' Each read calls InitPiastrelle and returns its result; nothing is cached in this property.
    ''' </summary>
    Private ReadOnly Property PiastrelleVerifiche As Dictionary(Of VERIFICHE_DETRAZIONE, ctrVerificaDetrazione)
        Get
            Return InitPiastrelle()
        End Get
    End Property

    Public Sub EsportazioneCompleta()
        On Error Resume Next
        ' The suggested name sits in the current project's folder, e.g. a project named Casa gives
        ' "Verifiche Casa.xls".
        Dim nomeIniziale = IO.Path.Combine(IO.Path.GetDirectoryName(Strumenti.Programma.PathRelXCorrente), "Verifiche " & IO.Path.GetFileNameWithoutExtension(Strumenti.Programma.PathRelXCorrente) & ".xls")
        Dim esportato As Boolean = False
        Using sfd As New SaveFileDialog
            sfd.Filter = My.Resources.File_Excel_compatibile_xls_xls
            sfd.FileName = nomeIniziale
            sfd.OverwritePrompt = True
            sfd.Title = My.Resources.Esporta_in_formato_Excel_compa
            sfd.InitialDirectory = IO.Path.GetDirectoryName(nomeIniziale)
            If sfd.ShowDialog() = DialogResult.OK Then
                Using status = New frmStatus
                    status.Text = My.Resources.Esportazione_dettagli_di_calco
                    status.StatoVisibile = True
                    status.AnnullaAbilitato = False
                    status.Show(Me)
                    ' Cleared so that Err.Number afterwards reflects only the export, including
                    ' the save exception the overload rethrows.
                    Err.Clear()
                    EsportazioneCompleta(sfd.FileName, status)
                    esportato = (Err.Number = 0)
                    If Not esportato Then
                        status.Hide()
                        MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)
                    End If
                End Using
                ' Offers to open the file only if the save raised no error and one is on disk.
                If esportato AndAlso File.Exists(sfd.FileName) Then
                    If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        Process.Start(sfd.FileName)
                    End If
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Errors in filling sheets are skipped under Resume Next; only a failure of SaveAs reaches the
    ''' caller, rethrown at the end.
    ''' </summary>
    Private Sub EsportazioneCompleta(fileName As String, Optional status As frmStatus = Nothing)
        On Error Resume Next
        Dim numVerificheAbilitate As Integer
        ' This count sizes both the progress bar and the workbook's sheet count, so its filter
        ' must match the one in the loop below.
        For Each verifica As VERIFICHE_DETRAZIONE In ListaVerifiche.Keys
            If (Me.VerificaCalcolata(verifica) AndAlso ListaVerifiche(verifica).Enabled) Then numVerificheAbilitate += 1
        Next
        If status IsNot Nothing Then
            status.Maximum = numVerificheAbilitate
        End If


        Dim engine As New ExcelEngine
        Dim excelApp As IApplication = engine.Excel()
        excelApp.DefaultVersion = ExcelVersion.Excel97to2003

        Dim workbook As IWorkbook = excelApp.Workbooks.Create(numVerificheAbilitate)
        Dim worksheet As IWorksheet = Nothing

        ' Reused from here as the 0-based index of the next unused worksheet.
        numVerificheAbilitate = 0

        ' Walking the panel items keeps the sheet order equal to the display order; items that are
        ' not ControlContainerItem are skipped.
        For tipo As Integer = 0 To NumVerifiche() - 1
            If TypeOf PanelVerifiche.Items(tipo) Is ControlContainerItem Then
                Dim verifica As VERIFICHE_DETRAZIONE = CType(CType(PanelVerifiche.Items(tipo), ControlContainerItem).Control, ctrVerificaDetrazione).VerificaDetrazione
                If (Me.VerificaCalcolata(verifica) AndAlso ListaVerifiche(verifica).Enabled) Then
                    If status IsNot Nothing Then
                        status.Stato = Verifica_Titolo(verifica)
                    End If
                    worksheet = workbook.Worksheets.Item(numVerificheAbilitate)
                    worksheet.Name = Verifica_Titolo(verifica)
                    ' Only rows 1 to 1000 get height 20; later rows keep the default height.
                    For i As Integer = 1 To 1000
                        worksheet.SetRowHeight(i, 20)
                    Next
                    ' Lets the progress window repaint between sheets.
                    Application.DoEvents()
                    Griglia.SettaCampiNumerici(Me.GridControl_Verifica(verifica))
                    Griglia.GridToExcel(Me.GridControl_Verifica(verifica), worksheet)
                    If status IsNot Nothing Then
                        status.Avanza(1)
                    End If
                    numVerificheAbilitate += 1
                End If
            End If
        Next

        worksheet = Nothing
        ' The save error is captured before Close and Dispose, whose own errors could otherwise
        ' overwrite Err.
        Err.Clear()
        workbook.SaveAs(fileName)
        Dim erroreSalvataggio As Exception = If(Err.Number <> 0, Err.GetException(), Nothing)
        workbook.Close()
        workbook = Nothing

        engine.Dispose()
        excelApp = Nothing

        ' Restores normal error handling so the Throw below propagates to the public overload.
        On Error GoTo 0
        If erroreSalvataggio IsNot Nothing Then Throw erroreSalvataggio
    End Sub

    Public Sub Stampa()
        On Error Resume Next
        ' With no selected check, nothing is printed.
        If Not VerificaSelezionata.HasValue Then Exit Sub
        StampaRisultati(VerificaSelezionata.Value)
    End Sub

    Private Sub StampaRisultati(verifica As VERIFICHE_DETRAZIONE)
        On Error Resume Next
        ' Under Resume Next, a failing print still reaches the line that restores the default
        ' cursor.
        Me.Cursor = Cursors.WaitCursor
        Griglia.Stampa(GridControl_Verifica(verifica))
        Me.Cursor = Cursors.Default
    End Sub

    Public Shared Function RecuperaNomeXML(FolderTemp As String, verifica As VERIFICHE_DETRAZIONE, Optional guidScenario As String = "") As String
        On Error Resume Next
        Dim strGUID As String = ""
        If Not String.IsNullOrEmpty(guidScenario) Then
            strGUID = guidScenario & "_"
        End If
        ' Example: guidScenario "abc" and a check whose value is 3 give
        ' "GridDetrazioni_abc_3.xml"; without a guid the name is "GridDetrazioni_3.xml".
        Dim codice As Integer = CType(verifica, Integer)
        Dim risultato = Path.Combine(FolderTemp, "GridDetrazioni_" & strGUID & codice & ".xml")
        Return risultato
    End Function

    Public Sub SalvaGriglia(verifica As VERIFICHE_DETRAZIONE)
        On Error Resume Next
        ' No scenario id is passed, so the grid is always written under the unscoped name.
        Dim nomeFile = RecuperaNomeXML(ClGlobal.folderTemp, verifica)
        Grid_Verifica(verifica).SaveBinary(nomeFile)
    End Sub

    Public Sub CaricaGriglia(verifica As VERIFICHE_DETRAZIONE, Optional guidScenario As String = "")
        On Error Resume Next
        Dim nomeFile = RecuperaNomeXML(ClGlobal.folderTemp, verifica, guidScenario)

        ' Any error from LoadBinary is swallowed by Resume Next, so the caller gets no signal of a
        ' failed load.
        Grid_Verifica(verifica).LoadBinary(nomeFile)
    End Sub

End Class
End Namespace
