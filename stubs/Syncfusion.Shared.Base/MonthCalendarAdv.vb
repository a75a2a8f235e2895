' Stand-in for Syncfusion.Windows.Forms.Tools.MonthCalendarAdv: a Windows Forms MonthCalendar with its Today/None buttons and the look settings kept.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class MonthCalendarAdv
        Inherits System.Windows.Forms.MonthCalendar

        Public ReadOnly Property NoneButton As New ButtonAdv With {.Text = "None"}
        Public ReadOnly Property TodayButton As New ButtonAdv With {.Text = "Today"}
        Public Property AllowMultipleSelection As Boolean
        Public Property BorderColor As System.Drawing.Color
        Public Property Culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Public Property DayNamesColor As System.Drawing.Color
        Public Property DaysHeaderInterior As Syncfusion.Drawing.BrushInfo
        Public Property GridBackColor As System.Drawing.Color
        Public Property HeadForeColor As System.Drawing.Color
        Public Property HeaderStartColor As System.Drawing.Color
        Public Property HighlightColor As System.Drawing.Color
        Public Property InactiveMonthColor As System.Drawing.Color
        Public Property Iso8601CalenderFormat As Boolean
        Public Property TodayFontColor As System.Drawing.Color
        Public Property WeekFont As System.Drawing.Font

        ' The dates chosen: the calendar's selection range, day by day.
        Public Property SelectedDates As Date()
            Get
                Dim l As New List(Of Date)
                Dim d As Date = SelectionStart.Date
                While d <= SelectionEnd.Date
                    l.Add(d)
                    d = d.AddDays(1)
                End While
                Return l.ToArray()
            End Get
            Set(value As Date())
                If value IsNot Nothing AndAlso value.Length > 0 Then SetSelectionRange(value.Min(), value.Max())
            End Set
        End Property
    End Class
End Namespace
