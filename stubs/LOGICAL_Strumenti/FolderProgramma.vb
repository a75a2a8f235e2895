' Stand-in for LOGICAL_Strumenti.clGlobal.Folder (the object it gives): the user's folders.
Public NotInheritable Class FolderProgramma
    Public ReadOnly Property PercorsoMy As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End Get
    End Property
End Class
