' Shows six numeric series as small charts: the caller fills list1 to list6, then calls New_Load
' to copy each list into its chart and clear the Modificato flag.
Imports TERMOLOG.Archivi
Imports System.Collections.Generic

Namespace Global.TERMOLOG.Archivi
Public Class ctrScheduleGrafici
    Public Modificato As Boolean
    ''' <summary>
    ''' Each list feeds the chart with the same number, and changes appear only when New_Load runs
    ''' again.
    ''' </summary>
    Public list1 As New List(Of Double)
    Public list2 As New List(Of Double)
    Public list3 As New List(Of Double)
    Public list4 As New List(Of Double)
    Public list5 As New List(Of Double)
    Public list6 As New List(Of Double)
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        Call initForm()
    End Sub
    Private Sub initForm()

    End Sub
    Public Sub Registra()
        Modificato = False
    End Sub
    Public Sub New_Load()
        ' If a line fails, execution continues with the next one, so later charts still load and
        ' Modificato is still reset.
        On Error Resume Next

        ' Clearing first makes a repeated New_Load replace the points rather than append to them.
        MicroChart1.DataPoints.Clear()
        MicroChart1.DataPoints.AddRange(list1.ToArray)

        MicroChart2.DataPoints.Clear()
        MicroChart2.DataPoints.AddRange(list2.ToArray)

        MicroChart3.DataPoints.Clear()
        MicroChart3.DataPoints.AddRange(list3.ToArray)

        MicroChart4.DataPoints.Clear()
        MicroChart4.DataPoints.AddRange(list4.ToArray)

        MicroChart5.DataPoints.Clear()
        MicroChart5.DataPoints.AddRange(list5.ToArray)

        MicroChart6.DataPoints.Clear()
        MicroChart6.DataPoints.AddRange(list6.ToArray)

        Modificato = False
    End Sub

    Private Sub MicroChart1_Click(sender As Object, e As EventArgs) Handles MicroChart1.Click

    End Sub
End Class
End Namespace
