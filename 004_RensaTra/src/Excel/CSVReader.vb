Imports Microsoft.VisualBasic.FileIO
Imports System.Text
Imports System.IO

Namespace Excel
Partial Public Class CSVReader

#Region "Operazioni su file CSV/XLS/XLSX"

    ''' <summary> legge un file csv e lo trasforma in un Data Table </summary>
    Shared Function CSV_toTable(csv As String, header As Boolean, Optional delimiters As String = ",") As DataTable
        ' A missing file returns an empty table named after the file.
        On Error Resume Next
        Dim table As New DataTable(Path.GetFileNameWithoutExtension(csv))
        If File.Exists(csv) Then
            Using parser As New TextFieldParser(csv, Encoding.UTF8)
                ' The whole string is one delimiter, so ";," splits only on that two-character
                ' sequence.
                parser.SetDelimiters(delimiters)
                ' prima riga intestazione dati
                Dim riga As String()
                ' creo le colonne in funzione della prima riga
                If header Then
                    riga = parser.ReadFields()
                    For Each col In riga
                        ' A repeated name gets a default one, so the fields keep their places.
                        If table.Columns.Contains(col) AndAlso table.Columns(col).ColumnName = col Then table.Columns.Add() Else table.Columns.Add(col)
                    Next
                End If
                ' carico le righe dal file
                While parser IsNot Nothing AndAlso Not parser.EndOfData
                    ' leggo riga
                    riga = Nothing
                    riga = parser.ReadFields()
                    If riga Is Nothing Then Continue While
                    ' aggiungo le colonne solo se non esistono e se non ho header
                    If Not header AndAlso table.Columns.Count = 0 Then
                        ' Without a header, the first data row fixes the column count. A later row
                        ' with more fields fails to add and is skipped. A shorter row leaves its
                        ' trailing columns empty.
                        Dim col As UInteger = riga.Count
                        For k As UInteger = 1 To col
                            table.Columns.Add(GetColumnName(k))
                        Next
                    End If
                    ' aggiungo la riga
                    table.Rows.Add(riga)
                End While
            End Using
        End If
        Return table
    End Function

    ''' <summary> legge un file xls e lo trasforma in un Data Table </summary>
    '''
    Shared Function Excel_toTable(xls As String, tab As String, header As Boolean) As DataTable
        ' inizializzo il Data Table
        Dim tbl As New DataTable(tab)

        ' Create the GridExcel converter control
        Dim gridExcelConverterControl As New Syncfusion.GridExcelConverter.GridExcelConverterControl()

        ' Create GridControl instance
        Dim grid As New Syncfusion.Windows.Forms.Grid.GridControl()

        ' On any error the empty table is returned. tab only sets the table name.
        Try
            ' read excel to grid
            gridExcelConverterControl.ExcelToGrid(xls, grid.Model)
            tbl = Grid_toTable(grid, header)
            tbl.TableName = tab
        Catch ex As Exception
        Finally
            grid.Dispose()
            Dim converter As IDisposable = TryCast(CObj(gridExcelConverterControl), IDisposable)
            If converter IsNot Nothing Then converter.Dispose()
            grid = Nothing
            gridExcelConverterControl = Nothing
        End Try
        Return tbl
    End Function

    ''' <summary> popola il data table con il contenuto della griglia </summary>
    Shared Function Grid_toTable(grid As Syncfusion.Windows.Forms.Grid.GridControl, header As Boolean) As DataTable
        ' serve per gestire il caso in cui i valori richiesti 
        ' sono compresi tra una colonna e l'altra
        On Error Resume Next
        Dim table As New DataTable
        ' With a header, names come from grid row 1 and data from row 2. Without one, names come
        ' from row 0 and data from row 1.
        Dim h As Integer = IIf(header = True, 1, 0)
        Dim row As DataRow
        ' legge prima riga e crea le colonne
        For i = 1 To grid.ColCount
            table.Columns.Add(grid.Item(h, i).Text)
            If table.Columns.Count < i Then table.Columns.Add()
        Next
        ' legge una alla volta le righe e crea le corrispondenti righe
        ' in Excel le righe sono indicizzate a 1, mentre in XRJ a 0
        h += 1
        For j = h To grid.RowCount
            row = table.NewRow
            For i = 1 To grid.ColCount
                ' in Excel le colonne sono indicizzate a 1, mentre in XRJ a 0
                row(i - 1) = grid.Item(j, i).Text
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function

    ''' <summary> scrive un file xls a partire dal data table </summary>
    Shared Sub Table_toExcel(dt As DataTable, xls As String, header As Boolean)
        ' Errors only go to Trace, so the caller cannot tell whether the save failed.
        Try
            ' scrivo prima su un file temporaneo, cancellandolo se esistente
            Dim tmp As String = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(xls)), "~" & Path.GetFileName(xls))
            If File.Exists(tmp) Then File.Delete(tmp)
            ' importo tutto nel file Excel
            Using engine As Syncfusion.XlsIO.ExcelEngine = New Syncfusion.XlsIO.ExcelEngine()
                Dim workbook As Syncfusion.XlsIO.IWorkbook = engine.Excel.Workbooks.Create(1)
                Dim worksheet As Syncfusion.XlsIO.IWorksheet = workbook.Worksheets(0)
                ' The sheet takes the table name. Excel_toTable sets it from its tab argument.
                worksheet.Name = dt.TableName
                worksheet.ImportDataTable(dt, header, 1, 1, True)
                workbook.SaveAs(tmp)
                worksheet = Nothing
                workbook = Nothing
            End Using
            File.Copy(tmp, xls, True)
            File.Delete(tmp)
        Catch ex As Exception
            Trace.WriteLine("Excel.Table_toExcel() - " & ex.Message)
        End Try
    End Sub


#End Region

End Class
End Namespace
