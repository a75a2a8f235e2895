' Stand-in for devDept.Eyeshot.Translators.WriteAutodesk: writes the lines among the entities as an ASCII DXF file
' (whatever format is asked: no DWG writer here).
Imports devDept.Eyeshot.Entities

Namespace devDept.Eyeshot.Translators
    Public Class WriteAutodesk
        Inherits WorkUnit

        Public Enum formatType
            Dxf
            Dwg
        End Enum

        Public Enum versionType
            R2000
            R2004
            R2007
            R2010
            R2013
            R2018
        End Enum

        Private ReadOnly _params As WriteAutodeskParams
        Private ReadOnly _fileName As String

        Public Sub New(params As WriteAutodeskParams, fileName As String)
            _params = params
            _fileName = fileName
        End Sub

        Public Overrides Sub DoWork()
            Dim inv = Globalization.CultureInfo.InvariantCulture
            Using w As New IO.StreamWriter(_fileName)
                w.WriteLine("0" & vbLf & "SECTION" & vbLf & "2" & vbLf & "ENTITIES")
                For Each l In _params.Entities.OfType(Of Line)()
                    w.WriteLine(String.Format(inv, "0{0}LINE{0}8{0}0{0}10{0}{1}{0}20{0}{2}{0}30{0}{3}{0}11{0}{4}{0}21{0}{5}{0}31{0}{6}", vbLf,
                        l.StartPoint.X, l.StartPoint.Y, l.StartPoint.Z, l.EndPoint.X, l.EndPoint.Y, l.EndPoint.Z))
                Next
                w.WriteLine("0" & vbLf & "ENDSEC" & vbLf & "0" & vbLf & "EOF")
            End Using
        End Sub
    End Class
End Namespace
