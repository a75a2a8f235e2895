' Stand-in for Syncfusion.Windows.Forms.Tools.DateTimePickerAdv: a Windows Forms DateTimePicker, the drop-down and null-date look settings kept.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class DateTimePickerAdv
        Inherits System.Windows.Forms.DateTimePicker

        Public ReadOnly Property Calendar As New MonthCalendarAdv
        Public Property BorderColor As System.Drawing.Color
        Public Property CalendarSize As System.Drawing.Size
        Public Property DropDownImage As System.Drawing.Image
        Public Property DropDownNormalColor As System.Drawing.Color
        Public Property EnableNullDate As Boolean
        Public Property FlatDropButton As Boolean
        Public Property MetroColor As System.Drawing.Color
        Public Property MinValue As Date
        Public Property NoneButtonVisible As Boolean
        Public Property Spacing As Integer
        Public Property UseCurrentCulture As Boolean
        Public Property NullString As String
        Public Property MaxValue As Date
            Get
                Return MaxDate
            End Get
            Set(value As Date)
                MaxDate = value
            End Set
        End Property
    End Class
End Namespace
