' Stand-in for GeometryGym.STEP: how values are spelt in an ISO 10303-21 (STEP) physical file: 'text', reals with a point, .ENUM., #ref, (lists), $ for unset.
Namespace GeometryGym.STEP
    Friend NotInheritable Class StepFormat
        Private Const Chars64 As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz_$"

        ''' <summary>The attributes of one entity, comma separated.</summary>
        Friend Shared Function Args(ParamArray values As Object()) As String
            Return String.Join(",", values.Select(Function(v) Value(v)))
        End Function

        Friend Shared Function Value(v As Object) As String
            If v Is Nothing Then Return "$"
            If TypeOf v Is Ifc.BaseClassIfc Then Return "#" & DirectCast(v, Ifc.BaseClassIfc).StepId
            If TypeOf v Is Ifc.IfcValue Then Return DirectCast(v, Ifc.IfcValue).ToStep()
            If TypeOf v Is String Then Return Text(CStr(v))
            If TypeOf v Is Boolean Then Return If(CBool(v), ".T.", ".F.")
            If TypeOf v Is [Enum] Then Return "." & v.ToString() & "."
            If TypeOf v Is Double OrElse TypeOf v Is Single Then Return Real(CDbl(v))
            If TypeOf v Is IEnumerable Then Return "(" & String.Join(",", DirectCast(v, IEnumerable).Cast(Of Object)().Select(Function(o) Value(o))) & ")"
            Return Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>A quoted string: ' doubled, \ doubled, characters outside printable ASCII as \X2\hhhh\X0\.</summary>
        Friend Shared Function Text(s As String) As String
            Dim sb As New System.Text.StringBuilder("'")
            For Each c As Char In s
                Select Case c
                    Case "'"c : sb.Append("''")
                    Case "\"c : sb.Append("\\")
                    Case " "c To "~"c : sb.Append(c)
                    Case Else : sb.Append("\X2\").Append(Convert.ToInt32(c).ToString("X4")).Append("\X0\")
                End Select
            Next
            Return sb.Append("'").ToString()
        End Function

        ''' <summary>A real always carries its point: 3 is written 3., 1E-05 is written 1.E-05.</summary>
        Friend Shared Function Real(d As Double) As String
            Dim s As String = d.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
            If s.Contains("E") Then
                If Not s.Contains(".") Then s = s.Replace("E", ".E")
            ElseIf Not s.Contains(".") Then
                s &= "."
            End If
            Return s
        End Function

        ''' <summary>A new IFC GlobalId: the 128 bits of a Guid as 22 characters of 6 bits each.</summary>
        Friend Shared Function NewGlobalId() As String
            Dim bits As New System.Text.StringBuilder("0000")
            For Each b As Byte In Guid.NewGuid().ToByteArray()
                bits.Append(Convert.ToString(b, 2).PadLeft(8, "0"c))
            Next
            Dim id As New System.Text.StringBuilder()
            For i As Integer = 0 To 131 Step 6
                id.Append(Chars64(Convert.ToInt32(bits.ToString(i, 6), 2)))
            Next
            Return id.ToString()
        End Function

        ''' <summary>A relationship line implied by the model (no #id yet): new GlobalId, no owner history, name or description, then the values.</summary>
        Friend Shared Function Relation(keyword As String, ParamArray values As Object()) As String
            Return keyword & "(" & Args(New Object() {NewGlobalId(), Nothing, Nothing, Nothing}.Concat(values).ToArray()) & ")"
        End Function
    End Class
End Namespace
