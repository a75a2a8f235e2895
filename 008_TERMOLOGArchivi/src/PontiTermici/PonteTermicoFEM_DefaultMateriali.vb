' Holds one named set of integer defaults, one per material role in the FEM thermal-bridge model,
' keyed by a LiteDB ObjectId. The constructor gives each role a fixed code and names the set
' "default", and Clone returns a shallow copy.
Imports LiteDB
Imports LOGICAL.ArchivioBase
Namespace PontiTermici

Public Class PonteTermicoFEM_DefaultMateriali
    Implements ICloneable
    ''' <summary>
    ''' Left unset by the constructor.
    ''' </summary>
    Public Property _id As ObjectId
    Public Property Nome As String
    Public Property DefaultCls As Integer
    Public Property DefaultClsMagro As Integer
    Public Property DefaultIsolante As Integer
    Public Property DefaultIsolanteTaglio As Integer
    Public Property DefaultIntonacoInterno As Integer
    Public Property DefaultIntonacoEsterno As Integer
    Public Property DefaultLegno As Integer
    Public Property DefaultAria As Integer
    Public Property DefaultAriaVespaio As Integer
    Public Property DefaultMarmo As Integer
    Public Property DefaultTerreno As Integer

    Public Sub New()
        Me.DefaultAria = 2130
        Me.DefaultCls = 1442
        Me.DefaultIntonacoEsterno = 2068
        Me.DefaultIntonacoInterno = 2067
        Me.DefaultIsolante = 1369
        ' Starts equal to DefaultIsolante, but is a separate property that can be changed on its
        ' own.
        Me.DefaultIsolanteTaglio = 1369
        Me.DefaultLegno = 299
        Me.DefaultMarmo = 235
        Me.DefaultTerreno = 1454
        Me.DefaultAriaVespaio = 1339
        Me.DefaultClsMagro = 1453
        Me.Nome = "default"
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        ' Memberwise copy, so the clone keeps the same _id value as the source.
        Dim retObj As PonteTermicoFEM_DefaultMateriali = CType(Me.MemberwiseClone(), PonteTermicoFEM_DefaultMateriali)
        Return retObj
    End Function
End Class
End Namespace
