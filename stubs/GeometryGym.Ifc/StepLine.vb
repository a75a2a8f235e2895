' Part of the GeometryGym.Ifc stand-in: an entity line the callers never name (representation context, dimensional exponents), kept as keyword and attribute text.
Namespace GeometryGym.Ifc
    Friend Class StepLine
        Inherits BaseClassIfc
        Private ReadOnly mKeyword As String
        Private ReadOnly mArgs As String

        Friend Sub New(db As DatabaseIfc, keyword As String, args As String)
            MyBase.New(db)
            mKeyword = keyword
            mArgs = args
        End Sub

        Friend Overrides ReadOnly Property StepKeyword As String
            Get
                Return mKeyword
            End Get
        End Property

        Friend Overrides Function StepArgs() As String
            Return mArgs
        End Function
    End Class
End Namespace
