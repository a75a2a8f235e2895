' Shows two result grids for the global Globale.ilCondo object and exports them to Excel. New_Load
' first fills gridPerdite and then gridValvole, handing each grid to a builder class and sizing
' the grid to its row count. EsportaXLS copies both grids into a two-sheet Excel 97-2003 workbook
' in the projects folder, and then either opens the file or shows it in Explorer. Double-clicking
' a row of gridValvole raises ShowRadiatore with the identifier stored in that row.
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Moduli
Imports TERMOLOG.Impianti
Imports TERMOLOG.Archivi
Imports System.IO
Imports Termolog_Archivi
Imports RensaTra
Imports TERMOLOG.Moduli.GestioneCommesse
Imports Syncfusion.GridConverter.Windows
Imports TERMOLOG.Comuni

Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms
Imports Syncfusion.ExcelUtility
Imports TERMOLOG.Moduli.ModuloIdraulico

Namespace TERMOLOG.Contabilizzazione
Public Class ctrTermoregolazione_Calcolo

    Private GrigliaPerdite As clGriglia_PerditeCarico
    Private GrigliaValvole As clGriglia_PreregolazioneValvole

#Region "Properties"


#End Region

    ''' <summary>
    ''' Raised only from a double-click on gridValvole, passing the non-empty Tag of column 2 of the
    ''' clicked row.
    ''' </summary>
    Public Event ShowRadiatore(guid As String)

    Public Sub New_Load()
        'Visualizzo le griglie con i risultati

        On Error Resume Next

        ' Because of On Error Resume Next, an error while building the first grid does not stop
        ' the second grid from being built.
        Report_PerditeCarico()


        Report_PreregolazioneValvole()


    End Sub


#Region "Funzioni per la creazione e la visualizzazione del report dei risultati"

    Private Sub Report_PerditeCarico()

        On Error Resume Next

        GrigliaPerdite = New clGriglia_PerditeCarico(Globale.ilCondo, gridPerdite)
        GrigliaPerdite.CreazioneTabelle()

        ' The height is the row count times the default row height, so all rows fit without inner
        ' scrolling; for example, 12 rows of 20 px give 240 px. Rows with a custom height are not
        ' counted.
        Me.gridPerdite.Height = gridPerdite.RowCount * gridPerdite.DefaultRowHeight


    End Sub

    Private Sub Report_PreregolazioneValvole()

        On Error Resume Next

        GrigliaValvole = New clGriglia_PreregolazioneValvole(Globale.ilCondo, gridValvole)
        GrigliaValvole.CreazioneTabelle()

        Me.gridValvole.Height = gridValvole.RowCount * gridValvole.DefaultRowHeight

    End Sub


    Public Sub EsportaXLS()

        On Error Resume Next

        Dim nomefile As String

        nomefile = Path.Combine(Programma.Folder_Progetti, Globale.ilCondo.Nome & "_termoregolazione.xls")

        ' The workbook is created with noWS = 2 sheets. After that, noWS is reused as a zero-based
        ' index: 0 for the first sheet and 1 for the second.
        Dim noWS As Integer = 2
        Dim noRow As Long
        Dim noCol As Integer
        Dim salvato As Boolean = False

        Dim Excel As New Syncfusion.XlsIO.ExcelEngine
        With Excel
            With .Excel
                .DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel97to2003
                Dim Wkb As Syncfusion.XlsIO.IWorkbook = .Workbooks.Create(noWS)
                Dim Wks As Syncfusion.XlsIO.IWorksheet = Nothing

                '---------------------------------------------
                noWS = 0

                Wks = Wkb.Worksheets(noWS)
                Wks.Name = "Risultati generali"

                ' Each grid goes through SettaCampiNumerici just before its cells are copied into
                ' the sheet.
                Call Griglia.SettaCampiNumerici(gridPerdite)
                Call Griglia.GridToExcel(gridPerdite, Wks)


                '---------------------------------------------
                noWS = noWS + 1

                Wks = Wkb.Worksheets(noWS)
                Wks.Name = "Dettaglio terminali"

                Call Griglia.SettaCampiNumerici(gridValvole)
                Call Griglia.GridToExcel(gridValvole, Wks)

                '-------------------------------------------
                Wks = Nothing

                ' Clearing Err first means Err.Number reflects only the save, not errors skipped
                ' earlier under On Error Resume Next.
                Err.Clear()
                Wkb.SaveAs(nomefile)
                salvato = (Err.Number = 0)
                Wkb.Close()
                Wkb = Nothing

            End With
        End With
        Excel.Dispose()


        ' Errors above are skipped, so the prompt appears only when the save succeeded and a file is found at the path.
        If salvato AndAlso File.Exists(nomefile) Then

            ' Yes opens the file with its associated program; No opens Explorer with the file
            ' selected.
            If MsgBox("Vuoi aprire il file appena esportato?", vbQuestion + vbYesNo, "Attenzione") = vbYes Then
                Process.Start(nomefile)
            Else
                Process.Start("Explorer.exe", String.Format("/select,{0}", nomefile))
            End If

        End If

   End Sub


#End Region

    ''' <summary>
    ''' One handler serves both grids. Forcing the column index to 0 moves the current cell to the
    ''' first column of the activated row.
    ''' </summary>
    Private Sub gridRisultatiTop_CurrentCellActivating(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridPerdite.CurrentCellActivating, gridValvole.CurrentCellActivating
        'Blocco la selezione sulla riga
        e.ColIndex = 0
    End Sub

    Private Sub gridRisultati_CellDoubleClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridValvole.CellDoubleClick
        'Doppio clic per evidenziare il terminale grafico

        On Error Resume Next

        Dim guid As String

        ' Column 2 of each row carries the identifier in its Tag. A row with an empty Tag gets the
        ' message instead of raising the event.
        guid = gridValvole.Item(e.RowIndex, 2).Tag

        If guid <> "" Then
            RaiseEvent ShowRadiatore(guid)
        Else
            MsgBox("Seleziona una riga che contenga un radiatore", vbInformation, "Attenzione")
        End If

    End Sub

End Class
End Namespace
