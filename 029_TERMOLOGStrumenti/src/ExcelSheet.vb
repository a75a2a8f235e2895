' Shared helpers that write one value into a Syncfusion XlsIO worksheet cell addressed by column
' and row numbers.
Imports Syncfusion.XlsIO

Public Class ExcelSheet

    Public Const XLS_letteraInizio As String = "A"

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property XLS_AggiornaCella(ByVal nCol As Integer, ByVal nRiga As Integer) As String
        Get
            ' Column 3, row 5 gives Chr(67) & "5" = "C5"; only columns 1 to 26 map to single
            ' letters.
            Return Chr(64 + nCol) & nRiga.ToString
        End Get
    End Property

    Public Shared Sub SettaCella(ByRef Worksheet As IWorksheet, ByVal nCol As Integer, ByVal nRiga As Integer, ByVal value As Object)
        On Error Resume Next

        If (Worksheet Is Nothing) Then
            Exit Sub
        End If

        Dim sCella As String = XLS_AggiornaCella(nCol, nRiga)
        Dim Cell As IRange = Worksheet.Range(sCella)
        If (value Is Nothing) Then
            Cell.Text = String.Empty
        ElseIf IsNumeric(value) Then
            Cell.Number = CDbl(value)
        Else
            Cell.Text = CStr(value)
        End If
        Cell = Nothing

    End Sub

End Class
