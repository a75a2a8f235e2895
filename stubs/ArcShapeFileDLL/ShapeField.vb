' Stand-in for ArcShapeFileDLL.ShapeField: an attribute column of a shapefile and the value of the shape being written.
Namespace ArcShapeFileDLL
    Public Class ShapeField
        Public ReadOnly Property Name As String
        Public ReadOnly Property FieldType As ShapeFiles.eFieldType
        Public ReadOnly Property Size As Integer
        Public Property Value As Object

        Public Sub New(name As String, type As ShapeFiles.eFieldType, size As Integer)
            Me.Name = name
            FieldType = type
            Me.Size = size
        End Sub

        ''' <summary>The dBASE type letter, width and decimals of the column.</summary>
        Friend Function Descrittore() As Tuple(Of Char, Integer, Integer)
            Select Case FieldType
                Case ShapeFiles.eFieldType.StringType : Return Tuple.Create("C"c, Math.Max(1, Math.Min(254, Size)), 0)
                Case ShapeFiles.eFieldType.Number_Flt : Return Tuple.Create("F"c, 19, 6)
                Case ShapeFiles.eFieldType.Boolean_OneChar : Return Tuple.Create("L"c, 1, 0)
            End Select
            Return Tuple.Create("N"c, 10, 0)
        End Function

        ''' <summary>The value as the fixed-width text of a dBASE record.</summary>
        Friend Function Testo() As String
            Dim d = Descrittore()
            Dim s As String
            Select Case d.Item1
                Case "C"c : s = If(Value, "").ToString.PadRight(d.Item2)
                Case "L"c : s = If(Value IsNot Nothing AndAlso CBool(Value), "T", "F")
                Case "F"c : s = CDbl(If(Value, 0)).ToString("0.000000", Globalization.CultureInfo.InvariantCulture).PadLeft(d.Item2)
                Case Else : s = CLng(If(Value, 0)).ToString(Globalization.CultureInfo.InvariantCulture).PadLeft(d.Item2)
            End Select
            Return s.Substring(0, d.Item2)
        End Function
    End Class
End Namespace
