' Stand-in for the STR cloud's groupings of a measurement sent in a job.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class CustomProperties
        Public Property LOTTO As CustomProperty
        Public Property OPERA As CustomProperty
        Public Property MAPPALE As CustomProperty
    End Class
End Namespace
