Namespace TERMOLOG.IG
''' <summary>
''' The structure list ctrSelettore stacks, one per element kind (written here: ctrSelettore names
''' it and the files do not hold it). It is ctrSelettoreStrutture with the skylight flag, a search
''' by name and the choice of the structure added last.
''' </summary>
Public Class ctrSelettoreStruttureVerticale
    Inherits ctrSelettoreStrutture

    Public Lucernari As Boolean

    ''' <summary>Selects the first listed structure whose text is nome.</summary>
    Public Sub Trova(nome As String)
        For Each it As ListViewItem In listaStru.Items
            If it.Text = nome Then
                it.Selected = True
                it.EnsureVisible()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>Lists the structures again (the archive has changed).</summary>
    Public Sub Reset()
        New_Load()
    End Sub

    ''' <summary>Selects the structure with the highest index, the one added last.</summary>
    Public Sub SelezionaPiùRecente()
        Dim ultimo As ListViewItem = Nothing
        For Each it As ListViewItem In listaStru.Items
            If ultimo Is Nothing OrElse Val(it.Tag) > Val(ultimo.Tag) Then ultimo = it
        Next
        If ultimo Is Nothing Then Exit Sub
        ultimo.Selected = True
        ultimo.EnsureVisible()
    End Sub
End Class
End Namespace
