' Exports, prints, saves and reloads the result grids of the verification tiles held by this
' control. EsportazioneCompleta walks the tile panel and copies the grid of each computed, enabled
' verification into its own worksheet of an Excel 97-2003 workbook, reporting progress to an
' optional status form. SalvaGriglia and CaricaGriglia build their paths in the global temp folder
' through RecuperaNomeXML, so a grid saved for a verification can be reloaded later. Most methods
' run under On Error Resume Next, so errors inside them are passed over rather than raised.
Imports System.Windows
Imports DevComponents.DotNetBar
Imports System.Windows.Forms
Imports Excel = Syncfusion.XlsIO


Imports Termolog.VerificheDiLegge.clCompilaVerificheDiLegge

Namespace VerificheDiLegge
Partial Public Class ctrRisultatiVerifiche
    Inherits System.Windows.Forms.UserControl
    Implements IRisultatiVerifiche


#Region "Eventi"

    Public Delegate Sub CambiataSelezioneEventHandler()
    Public Delegate Sub MostraAnalisiEventHandler(verifica As E_TABELLE_VERIFICHE)
    Public Delegate Sub MostraDettagliEventHandler(verifica As E_TABELLE_VERIFICHE)

#End Region

#Region "Proprietà"

#End Region

#Region "Metodi"

    ''' <summary>
    ''' The workbook is created with NumVerifiche sheets. The counter is then reset and reused as
    ''' the index of the next sheet to fill, advancing only for tiles whose verification is computed
    ''' and enabled, in panel order.
    ''' </summary>
    Private Overloads Sub EsportazioneCompleta(fileName As String, Optional status As frmStatus = Nothing)
        On Error Resume Next

        Dim NumeroVerifiche = NumVerifiche()

        If status IsNot Nothing Then
            status.Maximum = NumeroVerifiche
        End If

        Dim oExcel As New Excel.ExcelEngine
        Dim application As Excel.IApplication = oExcel.Excel
        application.DefaultVersion = Excel.ExcelVersion.Excel97to2003
        Dim workbook As Excel.IWorkbook = application.Workbooks.Create(NumeroVerifiche)
        Dim worksheet As Excel.IWorksheet = Nothing

        NumeroVerifiche = 0
        For i As Integer = 0 To PanelVerifiche.Items.Count - 1

            If TypeOf PanelVerifiche.Items(i) Is ControlContainerItem Then
                Dim MssoVoce = CType(PanelVerifiche.Items(i), ControlContainerItem)
                Dim Verifica = CType(MssoVoce.Control, ctrPiastrellaVerifica)
                Dim TabellaVerifica = Verifica.VerificaDetrazione

                If VerificaCalcolata(TabellaVerifica) AndAlso ListaVerifiche(TabellaVerifica).Enabled Then

                    If status IsNot Nothing Then status.Stato = clCompilaVerificheDiLegge.Tabelle_Verifiche_ToString(TabellaVerifica, False)

                    worksheet = workbook.Worksheets(NumeroVerifiche)
                    worksheet.Name = TERMOLOG.Strumenti.ControlliStringhe.ControlloNomeFile(clCompilaVerificheDiLegge.Tabelle_Verifiche_ToString(TabellaVerifica, True), "_")

                    ' Rows 1 to 1000 get a fixed height of 20 before the grid content is copied
                    ' in.
                    For r As Integer = 1 To 1000
                        worksheet.SetRowHeight(r, 20)
                    Next r

                    ' Lets the status form repaint between sheets during a long export.
                    System.Windows.Forms.Application.DoEvents()

                    ' Numeric fields are set on the grid before GridToExcel reads it.
                    TERMOLOG.Strumenti.Griglia.SettaCampiNumerici(GridControl_Verifica(TabellaVerifica))

                    TERMOLOG.Strumenti.Griglia.GridToExcel(GridControl_Verifica(TabellaVerifica), worksheet)

                    If status IsNot Nothing Then status.Avanza(1)

                    NumeroVerifiche += 1

                End If

            End If
        Next i

        worksheet = Nothing
        ' Err is cleared so that, after SaveAs, Err.Number reflects only the save. The failure is
        ' captured, the workbook is closed and the engine disposed, and the error is rethrown once
        ' normal error handling is restored.
        Err.Clear()
        workbook.SaveAs(fileName)
        Dim erroreSalvataggio As Exception = If(Err.Number <> 0, Err.GetException(), Nothing)
        workbook.Close()
        workbook = Nothing
        oExcel.Dispose()
        application = Nothing

        On Error GoTo 0
        If erroreSalvataggio IsNot Nothing Then Throw erroreSalvataggio


    End Sub

    Public Sub Stampa()
        On Error Resume Next

        ' With no selected verification nothing is printed.
        If VerificaSelezionata Is Nothing Then Exit Sub

        StampaRisultati(CType(VerificaSelezionata, E_TABELLE_VERIFICHE))
    End Sub

    Private Sub StampaRisultati(verifica As E_TABELLE_VERIFICHE)
        On Error Resume Next

        Cursor = Cursors.WaitCursor

        TERMOLOG.Strumenti.Griglia.Stampa(GridControl_Verifica(verifica))

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' For folder C:\Tmp, scenario "abc" and a verification whose enum value is 3, the result is
    ''' C:\Tmp\GridVerifiche_abc_3.xml. With an empty scenario it is C:\Tmp\GridVerifiche_3.xml.
    ''' </summary>
    Public Shared Function RecuperaNomeXML(FolderTemp As String, verifica As E_TABELLE_VERIFICHE, Optional guidScenario As String = "") As String
        On Error Resume Next


        Dim guidScenarioStr As String = ""

        If Not String.IsNullOrEmpty(guidScenario) Then
            guidScenarioStr = guidScenario & "_"
        End If

        Return IO.Path.Combine(FolderTemp, "GridVerifiche_" & guidScenarioStr & verifica & ".xml")
    End Function


    Public Sub SalvaGriglia(verifica As E_TABELLE_VERIFICHE) Implements IRisultatiVerifiche.SalvaGriglia
        On Error Resume Next

        ' Saving always uses the name without a scenario prefix, which matches CaricaGriglia only
        ' when it is called without a scenario.
        Dim filename = RecuperaNomeXML(TERMOLOG.Archivi.ClGlobal.folderTemp, verifica, "")

        Dim ListaControlli As clGriglia_Verifiche = Grid_Verifica(verifica)

        ' Detail rows are taken out before saving and put back afterwards, so the file holds the
        ' grid without them.
        If ListaControlli.HaDettagli Then
            ListaControlli.Tabella_CheckList_RimuoviDettagli()
            ListaControlli.Grid.SaveBinary(filename)
            ListaControlli.Tabella_CheckList_AggiungiDettagli()
        Else
            ListaControlli.Grid.SaveBinary(filename)
        End If

        ListaControlli = Nothing

    End Sub

    Public Sub CaricaGriglia(verifica As E_TABELLE_VERIFICHE, Optional guidScenario As String = "") Implements IRisultatiVerifiche.CaricaGriglia
        On Error Resume Next

        Dim filename = RecuperaNomeXML(TERMOLOG.Archivi.ClGlobal.folderTemp, verifica, guidScenario)

        Dim ListaControlli As Syncfusion.Windows.Forms.Grid.GridControl = Grid_Verifica(verifica).Grid

        ' The grid's whole model is replaced by the loaded one inside BeginUpdate/EndUpdate, so it
        ' is invalidated once instead of repainting during the swap.
        ListaControlli.BeginUpdate(Syncfusion.Windows.Forms.BeginUpdateOptions.Invalidate)
        ListaControlli.Model = Syncfusion.Windows.Forms.Grid.GridModel.LoadBinary(filename)
        ListaControlli.EndUpdate(True)
        ListaControlli.Refresh()

        ListaControlli = Nothing

    End Sub

    Private Sub DisattivaRichiesta(verifica As E_TABELLE_VERIFICHE)
        VerificaRichiesta(verifica) = False
    End Sub

    Private Function CreaListaVerifiche() As Dictionary(Of E_TABELLE_VERIFICHE, ctrPiastrellaVerifica)
        Return InitPiastrelle()
    End Function


#End Region


End Class
End Namespace
