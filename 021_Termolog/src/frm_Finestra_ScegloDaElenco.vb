Imports TERMOLOG.Archivi

''' <summary>
''' The window dialog's "copy to other windows" choice: the project's windows listed with a tick each;
''' Attive gives the ids of the ticked ones.
''' </summary>
Public Class frm_Finestra_ScegloDaElenco
    Inherits RensaTra.LogicalForm

    Private ReadOnly lista As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Private ReadOnly ids As New List(Of Integer)

    Public Sub New()
        Me.Text = "Seleziona i serramenti"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(380, 420)
        Dim pulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        pulsanti.Controls.Add(annulla)
        pulsanti.Controls.Add(ok)
        Me.Controls.Add(lista)
        Me.Controls.Add(pulsanti)
        Me.AcceptButton = ok
        Me.CancelButton = annulla

        If ClGlobal.prog Is Nothing OrElse ClGlobal.prog.IstanzaProprieta Is Nothing Then Exit Sub
        For s As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(s)
                If .Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then Continue For
                ids.Add(CInt(.id))
                lista.Items.Add(.Nome)
            End With
        Next
    End Sub

    ''' <summary>The ids of the ticked windows (none when the dialog was cancelled).</summary>
    Public Function Attive() As List(Of Integer)
        Dim ris As New List(Of Integer)
        If Me.DialogResult <> DialogResult.OK Then Return ris
        For Each i As Integer In lista.CheckedIndices
            ris.Add(ids(i))
        Next
        Return ris
    End Function
End Class
