' Stand-in for Syncfusion.DocIO.DLS.MailMergeDataTable: a group name and its rows (each row a dictionary of field name to value; a value that is itself a list of such rows fills the nested group of that name).
Namespace Syncfusion.DocIO.DLS
    Public Class MailMergeDataTable
        Public ReadOnly Property GroupName As String
        Public ReadOnly Property SourceData As IEnumerable

        Public Sub New(groupName As String, sourceData As IEnumerable)
            Me.GroupName = groupName
            Me.SourceData = sourceData
        End Sub
    End Class
End Namespace
