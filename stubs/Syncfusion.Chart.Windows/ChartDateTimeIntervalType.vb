' Stands in for Syncfusion.Windows.Forms.Chart.ChartDateTimeIntervalType: the unit of a date axis's interval.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartDateTimeIntervalType
        Auto
        Years
        Months
        Weeks
        Days
        Hours
        Minutes
        Seconds
    End Enum
End Namespace
