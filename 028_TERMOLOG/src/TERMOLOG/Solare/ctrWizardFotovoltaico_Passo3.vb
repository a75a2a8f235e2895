Imports TERMOLOG.Archivi.Solare
Namespace TERMOLOG.Solare
''' <summary>
''' Step 3 of the photovoltaic wizard: the building's monthly electric loads, in kWh, for heating (H), hot water (W),
''' cooling (C) and lighting (L). Registra reads them from the table into the carichiMensili lists and, month by month,
''' into one load (clUtenzaPhv) per use, which the main form copies into the project.
''' </summary>
Public Class ctrWizardFotovoltaico_Passo3
    Inherits System.Windows.Forms.UserControl

    Private WithEvents grid As New System.Windows.Forms.DataGridView

    Public Property listaUtenze As New Dictionary(Of Integer, List(Of clUtenzaPhv))
    Public Property carichiMensili_H As New List(Of Double)
    Public Property carichiMensili_W As New List(Of Double)
    Public Property carichiMensili_C As New List(Of Double)
    Public Property carichiMensili_L As New List(Of Double)

    Private ReadOnly usi() As String = {"Riscaldamento", "Acqua calda sanitaria", "Raffrescamento", "Illuminazione"}

    Public Sub New()
        grid.Dock = System.Windows.Forms.DockStyle.Fill
        grid.AllowUserToAddRows = False
        grid.AllowUserToDeleteRows = False
        grid.RowHeadersWidth = 90
        For Each u As String In usi
            grid.Columns.Add(u, u & " [kWh]")
        Next
        For m As Integer = 1 To 12
            Dim r As Integer = grid.Rows.Add(0, 0, 0, 0)
            grid.Rows(r).HeaderCell.Value = StrConv(MonthName(m), VbStrConv.ProperCase)
        Next
        Controls.Add(grid)
    End Sub

    Private Function Liste() As List(Of Double)()
        Return {carichiMensili_H, carichiMensili_W, carichiMensili_C, carichiMensili_L}
    End Function

    ''' <summary>Shows the loads last registered (zero where none).</summary>
    Public Sub New_Load()
        Dim l = Liste()
        For c As Integer = 0 To 3
            For m As Integer = 0 To 11
                grid.Rows(m).Cells(c).Value = If(l(c).Count > m, l(c)(m), 0)
            Next
        Next
    End Sub

    ''' <summary>Reads the table; a value that is not a number or is negative stops the step with a message.</summary>
    Public Function Registra() As Boolean
        Dim valori(3, 11) As Double
        For c As Integer = 0 To 3
            For m As Integer = 0 To 11
                Dim v As Double
                If Not Double.TryParse(CStr(grid.Rows(m).Cells(c).Value), v) OrElse v < 0 Then
                    MsgBox(usi(c) & ", " & MonthName(m + 1) & ": il carico deve essere un numero non negativo", MsgBoxStyle.Exclamation)
                    grid.CurrentCell = grid.Rows(m).Cells(c)
                    Return False
                End If
                valori(c, m) = v
            Next
        Next
        Dim l = Liste()
        For c As Integer = 0 To 3
            l(c).Clear()
            For m As Integer = 0 To 11
                l(c).Add(valori(c, m))
            Next
        Next
        Calcola()
        Return True
    End Function

    ''' <summary>One direct load per use and month, holding that month's energy.</summary>
    Public Sub Calcola()
        Dim l = Liste()
        listaUtenze.Clear()
        For m As Integer = 1 To 12
            listaUtenze(m) = New List(Of clUtenzaPhv)
            For c As Integer = 0 To 3
                If l(c).Count < m OrElse l(c)(m - 1) <= 0 Then Continue For
                Dim u As New clUtenzaPhv(l(c)(m - 1), usi(c))
                u.NggUtilizzo = Date.DaysInMonth(2010, m)
                listaUtenze(m).Add(u)
            Next
        Next
    End Sub

End Class
End Namespace
