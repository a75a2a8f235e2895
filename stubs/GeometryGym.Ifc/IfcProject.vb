' Stand-in for GeometryGym.Ifc.IfcProject: the project, with its units and model context, aggregating the site.
Namespace GeometryGym.Ifc
    Public Class IfcProject
        Inherits IfcObjectDefinition
        Private ReadOnly mSite As IfcSite
        Private ReadOnly mUnits As IfcUnitAssignment
        Private ReadOnly mContext As BaseClassIfc

        Public Sub New(site As IfcSite, name As String, length As IfcUnitAssignment.Length)
            MyBase.New(site.Database)
            Me.Name = name
            mSite = site
            mUnits = New IfcUnitAssignment(site.Database, length)
            mContext = site.Database.Context
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(GlobalId, Nothing, Name, Description, Nothing, Nothing, Nothing, {mContext}, mUnits)
        End Function

        Friend Overrides Function StepRelations() As IEnumerable(Of String)
            Return {[STEP].StepFormat.Relation("IFCRELAGGREGATES", Me, {mSite})}
        End Function
    End Class
End Namespace
