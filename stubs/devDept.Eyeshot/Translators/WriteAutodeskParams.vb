' Stand-in for devDept.Eyeshot.Translators.WriteAutodeskParams: what a DWG/DXF writer writes (entities, unit, format, version).
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Namespace devDept.Eyeshot.Translators
    Public Class WriteAutodeskParams
        Public ReadOnly Property Entities As IList(Of Entity)
        Public ReadOnly Property Units As linearUnitsType
        Public Property Format As WriteAutodesk.formatType
        Public Property Version As WriteAutodesk.versionType

        Public Sub New(entities As IList(Of Entity), layers As Object, blocks As Object, textStyles As Object, lineTypes As Object, materials As Object, units As linearUnitsType, explodeViews As Boolean, colorTable As Object, writeAsDwg As Boolean)
            Me.Entities = entities
            Me.Units = units
        End Sub
    End Class
End Namespace
