' Stand-in for LOGICAL_Strumenti.clGlobal.Folder: the user's folders.
Partial Public Module clGlobal
    Public ReadOnly Property Folder As New FolderProgramma
End Module
