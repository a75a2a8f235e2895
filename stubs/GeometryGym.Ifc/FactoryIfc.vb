' Stand-in for GeometryGym.Ifc.FactoryIfc: the application names a database writes into the file header.
Namespace GeometryGym.Ifc
    Public Class FactoryIfc
        Public Property ApplicationDeveloper As String
        Public Property ApplicationFullName As String
    End Class
End Namespace
