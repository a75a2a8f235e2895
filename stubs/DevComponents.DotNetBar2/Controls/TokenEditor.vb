' Stand-in for DevComponents.DotNetBar.Controls.TokenEditor: a text box whose text is its selected tokens joined by TextSeparator; Tokens are the offered choices.
Namespace DevComponents.DotNetBar.Controls
    Public Class TokenEditor
        Inherits System.Windows.Forms.TextBox

        Public ReadOnly Property Tokens As New List(Of EditToken)
        Public ReadOnly Property SelectedTokens As New System.Collections.ObjectModel.ObservableCollection(Of EditToken)
        Public ReadOnly Property Separators As New List(Of String)
        Public Property TextSeparator As String = ";"
        Public Property DropDownButtonVisible As Boolean
        Public ReadOnly Property BackgroundStyle As New ElementStyle

        Public Sub New()
            AddHandler SelectedTokens.CollectionChanged, Sub() Text = String.Join(TextSeparator, SelectedTokens.Select(Function(t) t.Value))
        End Sub
    End Class
End Namespace
