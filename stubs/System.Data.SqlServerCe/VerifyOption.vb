' Stand-in for System.Data.SqlServerCe.VerifyOption: how thorough SqlCeEngine.Verify is.
Namespace System.Data.SqlServerCe
    Public Enum VerifyOption
        [Default] = 0
        Enhanced = 1
    End Enum
End Namespace
