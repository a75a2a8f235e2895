Namespace EN_ISO_DIS_52016
    ' Members part 001's engine (and its callers) read for each hour: hot-water hour flag and the
    ' heating/cooling power available in that hour.
    Partial Public Class clEN_ISO_DIS_52016_Schedule
        Public Property ACS As Boolean
        Public Property FIH As Single
        Public Property FIC As Single
    End Class
End Namespace
