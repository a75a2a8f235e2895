' Stands in for Charting.DataPointCollection: the points of a series (AddXY, AddY, DataBindXY, DataBindY ...).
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

        Public Function AddXY(xValue As Double, yValue As Double) As Integer
            Add(New DataPoint(xValue, yValue))
            Return Count - 1
        End Function

        Public Function AddY(ParamArray yValue As Object()) As Integer
            Dim p = NewPoint(Nothing, yValue)
            p.XValue = Count + 1
            Add(p)
            Return Count - 1
        End Function

        Public Function AddY(yValue As Double) As Integer
            Add(New DataPoint(Count + 1, yValue))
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

        Public Sub DataBindY(ParamArray yValue As IEnumerable())
            Clear()
            Dim ys = yValue.Select(Function(y) y.Cast(Of Object)().ToList()).ToList()
            Dim n = If(ys.Count = 0, 0, ys.Max(Function(y) y.Count))
            For i = 0 To n - 1
                Dim k = i
                Dim p = NewPoint(Nothing, ys.Select(Function(y) If(k < y.Count, y(k), Nothing)).ToArray())
                p.XValue = i + 1
                Add(p)
            Next
        End Sub

        Public Function InsertXY(index As Integer, xValue As Object, ParamArray yValue As Object()) As Integer
            Insert(index, NewPoint(xValue, yValue))
            Return index
        End Function

        Public Function FindMaxByValue(Optional valueToFind As String = "Y", Optional startIndex As Integer = 0) As DataPoint
            Return Me.Skip(startIndex).OrderByDescending(Function(p) PointValue(p, valueToFind)).FirstOrDefault()
        End Function

        Public Function FindMinByValue(Optional valueToFind As String = "Y", Optional startIndex As Integer = 0) As DataPoint
            Return Me.Skip(startIndex).OrderBy(Function(p) PointValue(p, valueToFind)).FirstOrDefault()
        End Function

        Private Shared Function PointValue(p As DataPoint, name As String) As Double
            If String.Equals(name, "X", StringComparison.OrdinalIgnoreCase) Then Return p.XValue
            Dim i = 0
            If name.Length > 1 Then Integer.TryParse(name.Substring(1), i) : i -= 1
            Return If(i >= 0 AndAlso i < p.YValues.Length, p.YValues(Math.Max(i, 0)), 0.0)
        End Function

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
