' Stand-in for GeometryGym.Ifc.IfcExtendedMaterialProperties: named properties of a material (written as the IFC4 IFCMATERIALPROPERTIES).
Namespace GeometryGym.Ifc
    Public Class IfcExtendedMaterialProperties
        Inherits BaseClassIfc
        Private ReadOnly mName As String
        Private ReadOnly mProperties As List(Of IfcPropertySingleValue)
        Private ReadOnly mMaterial As IfcMaterial

        Public Sub New(name As String, properties As List(Of IfcPropertySingleValue), material As IfcMaterial)
            MyBase.New(material.Database)
            mName = name
            mProperties = properties
            mMaterial = material
        End Sub

        Friend Overrides ReadOnly Property StepKeyword As String
            Get
                Return "IFCMATERIALPROPERTIES"
            End Get
        End Property

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mName, Nothing, mProperties, mMaterial)
        End Function
    End Class
End Namespace
