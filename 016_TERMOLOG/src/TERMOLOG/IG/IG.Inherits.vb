Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports devDept.Graphics
Imports devDept.Geometry
Imports WW.Cad.Drawing
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model
Imports WW.Cad.Base
Imports WW.Cad.IO
Imports WW.Cad.Model.Tables
Imports WW.Cad.Drawing.GDI

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

End Class
End Namespace
