' Stand-in for GeometryGym.Ifc.BaseClassIfc: an entity of the model, numbered #n in its database in order of creation.
Namespace GeometryGym.Ifc
    Public MustInherit Class BaseClassIfc
        Private ReadOnly mDatabase As DatabaseIfc
        Friend StepId As Integer

        Protected Sub New(db As DatabaseIfc)
            mDatabase = db
            db.Add(Me)
        End Sub

        Public ReadOnly Property Database As DatabaseIfc
            Get
                Return mDatabase
            End Get
        End Property

        ''' <summary>The keyword of the entity's line: IFCWALL for IfcWall.</summary>
        Friend Overridable ReadOnly Property StepKeyword As String
            Get
                Return [GetType]().Name.ToUpperInvariant()
            End Get
        End Property

        Friend MustOverride Function StepArgs() As String

        ''' <summary>Relationship lines (without #id) the entity implies; WriteFile numbers them after the entities.</summary>
        Friend Overridable Function StepRelations() As IEnumerable(Of String)
            Return Enumerable.Empty(Of String)()
        End Function
    End Class
End Namespace
