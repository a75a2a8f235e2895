' Stand-in for LOGICAL_Controlli.STR.ctrListini: chooses one of the user's price lists on the STR cloud.
Imports LOGICAL_STR_TeamSystem.CPM
Imports LOGICAL_STR_TeamSystem.CPM.Classi

Namespace STR
    Public Class ctrListini
        Inherits ListBox

        Public Sub New()
            Dock = DockStyle.Fill
            DisplayMember = "Descrizione"
            Dim l As Cataloghi = clCPM.Listini()
            If l IsNot Nothing Then Items.AddRange(l.ToArray)
        End Sub

        ''' <summary>Shows the lists in a dialog; with OK, cat is the list chosen.</summary>
        Public Shared Function MostraInForm(ByRef cat As Catalogo) As DialogResult
            Using f As New Form With {.Text = "Listini", .ClientSize = New Size(400, 300), .StartPosition = FormStartPosition.CenterScreen}
                Dim c As New ctrListini
                Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
                f.Controls.AddRange({c, ok})
                f.AcceptButton = ok
                c.SelectedItem = cat
                Dim r As DialogResult = f.ShowDialog()
                If r = DialogResult.OK AndAlso c.SelectedItem IsNot Nothing Then cat = CType(c.SelectedItem, Catalogo)
                Return r
            End Using
        End Function
    End Class
End Namespace
