' Wraps the CtrAlberoProduttore1 tree and passes its element commands (new, edit, delete,
' duplicate, print, favorite) up as this control's own events. The host handles these events
' without touching the tree. The host sets Tabella first and then calls New_Load. New_Load
' collapses the second split panel and hands the table to the tree before loading it.
Namespace TERMOLOG.Impianti
Public Class ctrTabellaArchivio
    ''' <summary>
    ''' Each event is raised with this control as sender and an empty EventArgs, so the arguments
    ''' don't say which tree item triggered it.
    ''' </summary>
    Public Event NewElement(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event EditElement(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DeleteElement(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DuplicateElement(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event PrintElement(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event FavoriteElement(ByVal sender As Object, ByVal e As System.EventArgs)


    ''' <summary>
    ''' Chooses the archive table; set it before calling New_Load, which hands it to the tree.
    ''' </summary>
    Property Tabella As e_TABELLA

    ''' <summary>
    ''' Collapsing Panel2 leaves only the tree panel showing; the tree gets Tabella before its own
    ''' New_Load(False) runs.
    ''' </summary>
    Public Sub New_Load()
        SplitContainer1.Panel2Collapsed = True

        CtrAlberoProduttore1.Tabella = Me.Tabella
        CtrAlberoProduttore1.New_Load(False)
    End Sub

    ''' <summary>
    ''' Maps Tabella to the archive table name.
    ''' </summary>
    Private Function Tabellone() As String
        Select Case Tabella
            Case e_TABELLA.tubi : Return "TubiIdro"

            ' Every other table uses its enum member name unchanged, so only tubi needs an
            ' explicit mapping.
            Case Else : Return Tabella.ToString
        End Select

    End Function

    Private Sub CtrAlberoProduttore1_Selected(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrAlberoProduttore1.Selected
        ' The sender text is split on "|", and any "Generico" part becomes an empty string; text
        ' without "|" makes str(1) raise an index error, which On Error Resume Next skips.
        On Error Resume Next
        Dim str() = sender.ToString.Split("|")
        If str(0) = "Generico" Then str(0) = ""
        If str(1) = "Generico" Then str(1) = ""

    End Sub

    Private Sub CtrAlberoProduttore1_NewElement(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrAlberoProduttore1.NewElement
        RaiseEvent NewElement(Me, New System.EventArgs)

    End Sub

    Private Sub CtrAlberoProduttore1_EditElement(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrAlberoProduttore1.EditElement
        RaiseEvent EditElement(Me, New System.EventArgs)

    End Sub

    Private Sub CtrAlberoProduttore1_FavoriteElement(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrAlberoProduttore1.FavoriteElement
        RaiseEvent FavoriteElement(Me, New System.EventArgs)
    End Sub

    Private Sub CtrAlberoProduttore1_DeleteElement(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrAlberoProduttore1.DeleteElement
        RaiseEvent DeleteElement(Me, New System.EventArgs)

    End Sub
    Private Sub CtrAlberoProduttore1_PrintElement(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrAlberoProduttore1.PrintElement
        RaiseEvent PrintElement(Me, New System.EventArgs)

    End Sub


    Private Sub CtrAlberoProduttore1_DuplicateElement(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrAlberoProduttore1.DuplicateElement
        RaiseEvent DuplicateElement(Me, New System.EventArgs)

    End Sub
End Class
End Namespace
