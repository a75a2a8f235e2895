' Stands in for Charting.DateTimeIntervalType: the unit of an axis interval.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum DateTimeIntervalType
        Auto
        Number
        Years
        Months
        Weeks
        Days
        Hours
        Minutes
        Seconds
        Milliseconds
        NotSet
    End Enum
End Namespace
