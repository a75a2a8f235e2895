Namespace TERMOLOG.IG
Public Class cl_faccia
    Public Property area As Double
    Public Property normale As pvettore3D
    Public Property vertici As List(Of pvettore3D) ' coordinate globali dei vertici della faccia
    Public Property indicemax As Integer ' contiene il tipo di piano 1=piano X-Y; 2=piano X-Z; 3=piano Y-Z; punto coordinata più grande sugli assi X, Y o Z
    Public Property PuntoPiano As pvettore3D ' contiene il punto di partenza per la proiezione della superficie su un piano X-Y, X-Z o Y-Z
    Public Property spessore As Double
End Class

''' <summary>
''' This is a reference type with public fields, so assigning an instance shares it and a change to
''' x, y or z is seen by every holder.
''' </summary>
Public Class pvettore3D
    Public x As Double
    Public y As Double
    Public z As Double
    Public Sub New(_x As Double, _y As Double, _z As Double)
        x = _x
        y = _y
        z = _z
    End Sub
End Class

End Namespace
