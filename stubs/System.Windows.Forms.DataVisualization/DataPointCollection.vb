' Stands in for Charting.DataPointCollection: the points of a series (Add, AddXY, AddY, DataBindXY, Clear).
Imports System.Collections.ObjectModel
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Friend Series As Series

        ' X values that are not numbers (text, dates) become 1, 2, 3 ... with the text as the axis label.
        Private Function NewPoint(xValue As Object, yValues As Object()) As DataPoint
            Dim p As New DataPoint()
            p.YValues = yValues.Select(Function(v) If(v Is Nothing OrElse IsDBNull(v), 0.0, Convert.ToDouble(v))).ToArray()
            If p.YValues.Length = 0 Then p.YValues = {0.0}
            If xValue Is Nothing Then
                p.XValue = 0
            ElseIf TypeOf xValue Is DateTime Then
                p.XValue = CDate(xValue).ToOADate()
            ElseIf TypeOf xValue Is String Then
                Dim d As Double
                If Double.TryParse(CStr(xValue), d) Then
                    p.XValue = d
                Else
                    p.XValue = Count + 1
                    p.AxisLabel = CStr(xValue)
                End If
            Else
                p.XValue = Convert.ToDouble(xValue)
            End If
            Return p
        End Function

        Public Function AddXY(xValue As Object, ParamArray yValue As Object()) As Integer
            Add(NewPoint(xValue, yValue))
            Return Count - 1
        End Function

        Public Function AddY(ParamArray yValue As Object()) As Integer
            Dim p = NewPoint(Nothing, yValue)
            p.XValue = Count + 1
            Add(p)
            Return Count - 1
        End Function

        Public Sub DataBindXY(xValue As IEnumerable, ParamArray yValues As IEnumerable())
            Clear()
            Dim xs = xValue.Cast(Of Object)().ToList()
            Dim ys = yValues.Select(Function(y) y.Cast(Of Object)().ToList()).ToList()
            For i = 0 To xs.Count - 1
                Dim k = i
                Add(NewPoint(xs(i), ys.Select(Function(y) If(k < y.Count, y(k), Nothing)).ToArray()))
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            If Series IsNot Nothing AndAlso Series.Owner IsNot Nothing Then Series.Owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If Series IsNot Nothing AndAlso Series.Owner IsNot Nothing Then Series.Owner.Invalidate()
        End Sub
    End Class
End Namespace
