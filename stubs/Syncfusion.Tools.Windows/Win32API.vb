' Stand-in for Syncfusion.Windows.Forms.Tools.Win32API: the Win32 POINT structure, usable where a Drawing.Point is asked.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class Win32API
        Public Structure POINT
            Public x As Integer
            Public y As Integer
            Public Sub New(x As Integer, y As Integer)
                Me.x = x
                Me.y = y
            End Sub
            Public Shared Widening Operator CType(p As POINT) As System.Drawing.Point
                Return New System.Drawing.Point(p.x, p.y)
            End Operator
        End Structure
    End Class
End Namespace
