' Stand-in for the DocIO save options of a WordDocument (WordDocument.SaveOptions).
Namespace Syncfusion.DocIO.DLS
    Public Class SaveOptions
        ''' <summary>When set, the .docx written keeps Word's compatibility mode setting (kept, has no other effect here).</summary>
        Public Property MaintainCompatibilityMode As Boolean
    End Class
End Namespace
