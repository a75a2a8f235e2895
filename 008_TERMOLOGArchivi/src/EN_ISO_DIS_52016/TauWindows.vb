Namespace EN_ISO_DIS_52016
Public Structure TauWindows

    ''' <summary>
    ''' id has no declared type, so it holds an Object.
    ''' </summary>
    Public Property id
    Public Property da As Integer
    Public Property a As Integer

    Public Property Tau() As Double()
    Public Property TauOFF As Double
    Public Property TauON As Double

    Public Property DeltaR() As Double()

    Public Property ControlloI As Boolean

    Public Property IThreshold_min As Double
    Public Property IThreshold_max As Double

    Public Property IThreshold_TimeShift As Double


End Structure
End Namespace
