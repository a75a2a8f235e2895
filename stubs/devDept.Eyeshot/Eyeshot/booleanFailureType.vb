' Stand-in for devDept.Eyeshot's booleanFailureType: how a solid boolean or cut ended.
Namespace devDept.Eyeshot
    Public Enum booleanFailureType
        Success
        Failure
        FaceIntersection
        EdgeIntersection
        NoIntersections
    End Enum
End Namespace
